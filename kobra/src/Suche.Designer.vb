<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Suche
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
        Me.lvAuftraege = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.cmdOeffnen = New System.Windows.Forms.Button()
        Me.txtSuche = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtSuche
        '
        Me.txtSuche.Location = New System.Drawing.Point(12, 12)
        Me.txtSuche.Name = "txtSuche"
        Me.txtSuche.Size = New System.Drawing.Size(300, 20)
        Me.txtSuche.TabIndex = 0
        '
        'lvAuftraege
        '
        Me.lvAuftraege.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAuftraege.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvAuftraege.FullRowSelect = True
        Me.lvAuftraege.HideSelection = False
        Me.lvAuftraege.Location = New System.Drawing.Point(12, 38)
        Me.lvAuftraege.MultiSelect = False
        Me.lvAuftraege.Name = "lvAuftraege"
        Me.lvAuftraege.Size = New System.Drawing.Size(876, 415)
        Me.lvAuftraege.TabIndex = 1
        Me.lvAuftraege.UseCompatibleStateImageBehavior = False
        Me.lvAuftraege.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Auftrag"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Datum"
        Me.ColumnHeader2.Width = 140
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Gerät"
        Me.ColumnHeader3.Width = 200
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Fehler"
        Me.ColumnHeader4.Width = 400
        '
        'cmdOeffnen
        '
        Me.cmdOeffnen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOeffnen.Location = New System.Drawing.Point(788, 465)
        Me.cmdOeffnen.Name = "cmdOeffnen"
        Me.cmdOeffnen.Size = New System.Drawing.Size(100, 23)
        Me.cmdOeffnen.TabIndex = 2
        Me.cmdOeffnen.Text = "Öffnen"
        Me.cmdOeffnen.UseVisualStyleBackColor = True
        '
        'Suche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.cmdOeffnen)
        Me.Controls.Add(Me.lvAuftraege)
        Me.Controls.Add(Me.txtSuche)
        Me.Name = "Suche"
        Me.Text = "Aufträge suchen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents txtSuche As System.Windows.Forms.TextBox
    Friend WithEvents lvAuftraege As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOeffnen As System.Windows.Forms.Button
End Class
