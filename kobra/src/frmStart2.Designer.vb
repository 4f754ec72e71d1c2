<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStart2
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.webFeed = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'webFeed
        '
        Me.webFeed.AllowNavigation = False
        Me.webFeed.AllowWebBrowserDrop = False
        Me.webFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webFeed.IsWebBrowserContextMenuEnabled = False
        Me.webFeed.Location = New System.Drawing.Point(0, 0)
        Me.webFeed.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webFeed.Name = "webFeed"
        Me.webFeed.ScriptErrorsSuppressed = True
        Me.webFeed.ScrollBarsEnabled = False
        Me.webFeed.Size = New System.Drawing.Size(1332, 572)
        Me.webFeed.TabIndex = 3
        Me.webFeed.Url = New System.Uri("http://vendor.example/news/kobra.html", System.UriKind.Absolute)
        Me.webFeed.WebBrowserShortcutsEnabled = False
        '
        'frmStart2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1332, 572)
        Me.Controls.Add(Me.webFeed)
        Me.Name = "frmStart2"
        Me.Text = "kobra"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents webFeed As System.Windows.Forms.WebBrowser
End Class
