<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Auftragsausgabe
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
        Me.panVorschau = New System.Windows.Forms.Panel()
        Me.picSeite = New System.Windows.Forms.PictureBox()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.panVorschau.SuspendLayout()
        CType(Me.picSeite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panVorschau
        '
        Me.panVorschau.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panVorschau.AutoScroll = True
        Me.panVorschau.BackColor = System.Drawing.Color.Gray
        Me.panVorschau.Controls.Add(Me.picSeite)
        Me.panVorschau.Location = New System.Drawing.Point(0, 0)
        Me.panVorschau.Name = "panVorschau"
        Me.panVorschau.Size = New System.Drawing.Size(880, 620)
        Me.panVorschau.TabIndex = 0
        '
        'picSeite
        '
        Me.picSeite.Location = New System.Drawing.Point(20, 20)
        Me.picSeite.Name = "picSeite"
        Me.picSeite.Size = New System.Drawing.Size(827, 1169)
        Me.picSeite.TabIndex = 0
        Me.picSeite.TabStop = False
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrucken.Location = New System.Drawing.Point(768, 630)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(100, 23)
        Me.cmdDrucken.TabIndex = 1
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'Auftragsausgabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 665)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.panVorschau)
        Me.Name = "Auftragsausgabe"
        Me.Text = "Auftrag drucken"
        Me.panVorschau.ResumeLayout(False)
        CType(Me.picSeite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents panVorschau As System.Windows.Forms.Panel
    Friend WithEvents picSeite As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
End Class
