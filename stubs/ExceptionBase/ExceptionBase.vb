' Stand-in for the ExceptionBase error-report tracker, which no package registry serves: it gathers
' an exception with custom data, and Send writes the report as a text file into a local folder
' instead of sending it to the service. Only the members that kobra uses.
Imports System.IO
Imports System.Text

Namespace ExceptionBase

    Public Enum DataType
        Text
    End Enum

    ''' <summary>The exception of a report, with the custom data that goes with it.</summary>
    Public Class TrackedException
        Public ReadOnly Property Source As System.Exception
        Public Property CustomData As Byte()
        Public Property CustomDataType As DataType

        Public Sub New(source As System.Exception)
            _Source = source
        End Sub
    End Class

    Public Class ExceptionTracker
        Public ReadOnly Property ReportFolder As String
        Public Property Exception As TrackedException

        Public Sub New(reportFolder As String)
            _ReportFolder = reportFolder
        End Sub

        Public Sub GatherInformation(ex As System.Exception)
            Exception = New TrackedException(ex)
        End Sub

        ''' <summary>Writes the gathered report to a new file in ReportFolder.</summary>
        Public Sub Send()
            Directory.CreateDirectory(ReportFolder)
            Dim report As New StringBuilder()
            report.AppendLine(Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            report.AppendLine(Exception.Source.ToString())
            If Exception.CustomData IsNot Nothing Then report.AppendLine(Encoding.UTF8.GetString(Exception.CustomData))
            File.WriteAllText(Path.Combine(ReportFolder, "report-" & Guid.NewGuid().ToString("N") & ".txt"), report.ToString())
        End Sub
    End Class

End Namespace
