<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNews = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAuftragNeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSuche = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLizenz = New System.Windows.Forms.ToolStripMenuItem()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStart, Me.mnuNews, Me.mnuDashboard, Me.mnuAuftragNeu, Me.mnuSuche, Me.mnuLizenz})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1332, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuStart
        '
        Me.mnuStart.Name = "mnuStart"
        Me.mnuStart.Text = "Start"
        '
        'mnuNews
        '
        Me.mnuNews.Name = "mnuNews"
        Me.mnuNews.Text = "Neuigkeiten"
        '
        'mnuDashboard
        '
        Me.mnuDashboard.Name = "mnuDashboard"
        Me.mnuDashboard.Text = "Dashboard"
        '
        'mnuAuftragNeu
        '
        Me.mnuAuftragNeu.Name = "mnuAuftragNeu"
        Me.mnuAuftragNeu.Text = "Neuer Auftrag"
        '
        'mnuSuche
        '
        Me.mnuSuche.Name = "mnuSuche"
        Me.mnuSuche.Text = "Aufträge suchen"
        '
        'mnuLizenz
        '
        Me.mnuLizenz.Name = "mnuLizenz"
        Me.mnuLizenz.Text = "Lizenz"
        '
        'panMain
        '
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 24)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(1332, 700)
        Me.panMain.TabIndex = 1
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1332, 724)
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "kobra"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNews As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAuftragNeu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSuche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLizenz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panMain As System.Windows.Forms.Panel
End Class
