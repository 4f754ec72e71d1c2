' Partial designer half of an order form: it declares the form's controls and public fields
' holding the current order's data. The controls are declared WithEvents, so event handlers
' elsewhere in the class can attach to them with Handles clauses. ConnectionString is filled from
' Form1 when the form is created.
Imports PrintableListView


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAuftrag
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope lets other code in the same assembly reach these controls directly, not only
    ''' through the form's own methods.
    ''' </summary>
    Friend WithEvents Label37 As Label
    Friend WithEvents txtArtikelpreis As TextBox
    Friend WithEvents MenuREP As ContextMenuStrip
    Friend WithEvents PositionLöschenToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents tpDateien As TabPage
    Friend WithEvents lvDateien As ListView
    Friend WithEvents imgList As ImageList
    Friend WithEvents MenuDatei As ContextMenuStrip
    Friend WithEvents LöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label31 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents txtMenge As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents chMenge As ColumnHeader
    Friend WithEvents txtMengeRep As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents chMengeRep As ColumnHeader
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents chkZub6 As CheckBox
    Friend WithEvents chkZub7 As CheckBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpRGAdresse As TabPage
    Friend WithEvents tpLSAdresse As TabPage
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents tpGeraet As TabPage
    Friend WithEvents tpSonstiges As TabPage
    Friend WithEvents txtLSFirma As TextBox
    Friend WithEvents lblLSEmail As LinkLabel
    Friend WithEvents txtLSOrt As TextBox
    Friend WithEvents txtLSPLZ As TextBox
    Friend WithEvents txtLSFax As TextBox
    Friend WithEvents txtLSStrasse As TextBox
    Friend WithEvents txtLSMobil As TextBox
    Friend WithEvents txtLSVorname As TextBox
    Friend WithEvents txtLSTelefon As TextBox
    Friend WithEvents txtLSMail As TextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    ''' <summary>
    ''' The type is written fully qualified because the class has the same name as the imported
    ''' PrintableListView namespace.
    ''' </summary>
    Friend WithEvents lvEintraege2 As PrintableListView.PrintableListView
    Friend WithEvents ColumnHeader13 As ColumnHeader
    Friend WithEvents ColumnHeader14 As ColumnHeader
    Friend WithEvents ColumnHeader15 As ColumnHeader
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button

    'Daten des Auftrags
    Public kKundennummer As String
    Public mitarbeiter As String
    Public kKunde As String
    Public kAuftragsnummer As String
    Public Anrede As String
    Public Land As String
    Public kkauftrag As String
    Public AuftragsDatum As Date
    Public kBestellung As String
    Public kLieferadresse As String
    Public kLieferadresse2 As String
    Public Kundenummer As String

    Public status As String
    ''' <summary>
    ''' The field initializer reads Form1.DatenbankString once, when this form instance is
    ''' constructed. Reassigning that value later does not change the string already stored in this
    ''' field.
    ''' </summary>
    Public ConnectionString As String = Form1.DatenbankString
    Public DateiAblage As String

End Class
