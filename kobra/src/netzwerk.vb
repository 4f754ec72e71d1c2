Public Class netzwerk

    ''' <summary>Whether a network connection is available.</summary>
    Public Shared Function hatNetzwerkverbindung() As Boolean
        Return My.Computer.Network.IsAvailable
    End Function

End Class
