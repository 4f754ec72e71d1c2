<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKundenWahl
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
        Me.lvKunden = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.cmdWaehlen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvKunden
        '
        Me.lvKunden.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvKunden.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvKunden.FullRowSelect = True
        Me.lvKunden.HideSelection = False
        Me.lvKunden.Location = New System.Drawing.Point(12, 12)
        Me.lvKunden.MultiSelect = False
        Me.lvKunden.Name = "lvKunden"
        Me.lvKunden.Size = New System.Drawing.Size(596, 341)
        Me.lvKunden.TabIndex = 1
        Me.lvKunden.UseCompatibleStateImageBehavior = False
        Me.lvKunden.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kundennr."
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Firma"
        Me.ColumnHeader2.Width = 180
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        Me.ColumnHeader3.Width = 180
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Ort"
        Me.ColumnHeader4.Width = 140
        '
        'cmdWaehlen
        '
        Me.cmdWaehlen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdWaehlen.Location = New System.Drawing.Point(508, 365)
        Me.cmdWaehlen.Name = "cmdWaehlen"
        Me.cmdWaehlen.Size = New System.Drawing.Size(100, 23)
        Me.cmdWaehlen.TabIndex = 2
        Me.cmdWaehlen.Text = "Übernehmen"
        Me.cmdWaehlen.UseVisualStyleBackColor = True
        '
        'frmKundenWahl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 400)
        Me.Controls.Add(Me.cmdWaehlen)
        Me.Controls.Add(Me.lvKunden)
        Me.Name = "frmKundenWahl"
        Me.Text = "Kunden wählen"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lvKunden As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdWaehlen As System.Windows.Forms.Button
End Class
