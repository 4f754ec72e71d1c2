Partial Class frmAuftrag
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftrag))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblKundenname = New System.Windows.Forms.Label()
        Me.txtOrt = New System.Windows.Forms.TextBox()
        Me.txtPLZ = New System.Windows.Forms.TextBox()
        Me.txtStrasse = New System.Windows.Forms.TextBox()
        Me.txtRefNr = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtMobil = New System.Windows.Forms.TextBox()
        Me.txtTelefon = New System.Windows.Forms.TextBox()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.txtFirma = New System.Windows.Forms.TextBox()
        Me.txtVorname = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblKundennummer = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblEmailSenden = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.txtArtikelName = New System.Windows.Forms.TextBox()
        Me.txtArtikelNr = New System.Windows.Forms.TextBox()
        Me.txtArtikelPreisRep = New System.Windows.Forms.TextBox()
        Me.txtArtikelNameRep = New System.Windows.Forms.TextBox()
        Me.txtArtikelNrRep = New System.Windows.Forms.TextBox()
        Me.txtArtikelpreis = New System.Windows.Forms.TextBox()
        Me.txtMenge = New System.Windows.Forms.TextBox()
        Me.txtMengeRep = New System.Windows.Forms.TextBox()
        Me.cmdGeraete = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.cmdAbbruch = New System.Windows.Forms.Button()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.txtPaketcode = New System.Windows.Forms.TextBox()
        Me.txtEingangDurch = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.txtModell = New System.Windows.Forms.TextBox()
        Me.txtTyp = New System.Windows.Forms.TextBox()
        Me.txtHersteller = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblAuftragsnummer = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tpStatus = New System.Windows.Forms.TabPage()
        Me.lvEintraege2 = New PrintableListView.PrintableListView()
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.cmbMitarbeiter = New System.Windows.Forms.ComboBox()
        Me.cmdEintrag = New System.Windows.Forms.Button()
        Me.txtEintrag = New System.Windows.Forms.TextBox()
        Me.tpAuftrag = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkZub7 = New System.Windows.Forms.CheckBox()
        Me.chkZub6 = New System.Windows.Forms.CheckBox()
        Me.chkZub1 = New System.Windows.Forms.CheckBox()
        Me.chkZub2 = New System.Windows.Forms.CheckBox()
        Me.chkZub3 = New System.Windows.Forms.CheckBox()
        Me.chkZub4 = New System.Windows.Forms.CheckBox()
        Me.chkZub5 = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkReparatur = New System.Windows.Forms.CheckBox()
        Me.KvaCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbMitarbeiterAnnahme = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbAuftragsart = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtIntern = New System.Windows.Forms.TextBox()
        Me.txtFehler = New System.Windows.Forms.TextBox()
        Me.txtAnmerkung = New System.Windows.Forms.TextBox()
        Me.txtZustand = New System.Windows.Forms.TextBox()
        Me.txtZubehoer = New System.Windows.Forms.TextBox()
        Me.txtReklamation = New System.Windows.Forms.TextBox()
        Me.tcAuftrag = New System.Windows.Forms.TabControl()
        Me.TabKva = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblKVANett = New System.Windows.Forms.Label()
        Me.lblKVANetto = New System.Windows.Forms.Label()
        Me.lblBrutto = New System.Windows.Forms.Label()
        Me.lblKVAPreis = New System.Windows.Forms.Label()
        Me.lblKVA = New System.Windows.Forms.Label()
        Me.cmdHinzu = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbKVAMitarbeiter = New System.Windows.Forms.ComboBox()
        Me.cmdFreigabe = New System.Windows.Forms.Button()
        Me.KvaNotOkCheckBox = New System.Windows.Forms.CheckBox()
        Me.KvaOkCheckBox = New System.Windows.Forms.CheckBox()
        Me.txtKVAInfo = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lvErsatzteileKVA = New System.Windows.Forms.ListView()
        Me.ColumnArticleNo = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chName = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chBestand = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.lvPositionen = New System.Windows.Forms.ListView()
        Me.kPosition = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chArtikelNr = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chArtikelName = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chMenge = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chVKNetto = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chVKBrutto = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chVerfügbar = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.tpReparatur = New System.Windows.Forms.TabPage()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmbRepMitarbeiter = New System.Windows.Forms.ComboBox()
        Me.cmdRepStatus = New System.Windows.Forms.Button()
        Me.txtRepStatus = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmdHinzuRep = New System.Windows.Forms.Button()
        Me.lblRepNetto = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblRepBrutto = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lvErsatzteileREP = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lvPosisReparatur = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.chMengeRep = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.tpDateien = New System.Windows.Forms.TabPage()
        Me.lvDateien = New System.Windows.Forms.ListView()
        Me.imgList = New System.Windows.Forms.ImageList(Me._components)
        Me.MenuKVA = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.PositionLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuREP = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.PositionLöschenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDatei = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpRGAdresse = New System.Windows.Forms.TabPage()
        Me.tpLSAdresse = New System.Windows.Forms.TabPage()
        Me.txtLSFirma = New System.Windows.Forms.TextBox()
        Me.lblLSEmail = New System.Windows.Forms.LinkLabel()
        Me.txtLSOrt = New System.Windows.Forms.TextBox()
        Me.txtLSPLZ = New System.Windows.Forms.TextBox()
        Me.txtLSFax = New System.Windows.Forms.TextBox()
        Me.txtLSStrasse = New System.Windows.Forms.TextBox()
        Me.txtLSMobil = New System.Windows.Forms.TextBox()
        Me.txtLSVorname = New System.Windows.Forms.TextBox()
        Me.txtLSTelefon = New System.Windows.Forms.TextBox()
        Me.txtLSName = New System.Windows.Forms.TextBox()
        Me.txtLSMail = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpGeraet = New System.Windows.Forms.TabPage()
        Me.tpSonstiges = New System.Windows.Forms.TabPage()
        Me.GroupBox3.SuspendLayout
        Me.tpStatus.SuspendLayout
        Me.tpAuftrag.SuspendLayout
        Me.GroupBox7.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.tcAuftrag.SuspendLayout
        Me.TabKva.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.tpReparatur.SuspendLayout
        Me.GroupBox6.SuspendLayout
        Me.tpDateien.SuspendLayout
        Me.MenuKVA.SuspendLayout
        Me.MenuREP.SuspendLayout
        Me.MenuDatei.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.tpRGAdresse.SuspendLayout
        Me.tpLSAdresse.SuspendLayout
        Me.TabControl2.SuspendLayout
        Me.tpGeraet.SuspendLayout
        Me.tpSonstiges.SuspendLayout
        Me.SuspendLayout
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kunde:"
        '
        'lblKundenname
        '
        Me.lblKundenname.AutoSize = true
        Me.lblKundenname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblKundenname.Location = New System.Drawing.Point(55, 12)
        Me.lblKundenname.Name = "lblKundenname"
        Me.lblKundenname.Size = New System.Drawing.Size(89, 15)
        Me.lblKundenname.TabIndex = 1
        Me.lblKundenname.Text = "Kundenname"
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(62, 124)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(119, 20)
        Me.txtOrt.TabIndex = 2
        '
        'txtPLZ
        '
        Me.txtPLZ.Location = New System.Drawing.Point(6, 124)
        Me.txtPLZ.Name = "txtPLZ"
        Me.txtPLZ.Size = New System.Drawing.Size(50, 20)
        Me.txtPLZ.TabIndex = 3
        '
        'txtStrasse
        '
        Me.txtStrasse.Location = New System.Drawing.Point(6, 101)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(175, 20)
        Me.txtStrasse.TabIndex = 4
        '
        'txtRefNr
        '
        Me.txtRefNr.Location = New System.Drawing.Point(95, 84)
        Me.txtRefNr.Name = "txtRefNr"
        Me.txtRefNr.Size = New System.Drawing.Size(175, 20)
        Me.txtRefNr.TabIndex = 5
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(251, 78)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(175, 20)
        Me.txtFax.TabIndex = 6
        '
        'txtMobil
        '
        Me.txtMobil.Location = New System.Drawing.Point(251, 55)
        Me.txtMobil.Name = "txtMobil"
        Me.txtMobil.Size = New System.Drawing.Size(175, 20)
        Me.txtMobil.TabIndex = 7
        '
        'txtTelefon
        '
        Me.txtTelefon.Location = New System.Drawing.Point(251, 32)
        Me.txtTelefon.Name = "txtTelefon"
        Me.txtTelefon.Size = New System.Drawing.Size(175, 20)
        Me.txtTelefon.TabIndex = 9
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(251, 124)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(175, 20)
        Me.txtMail.TabIndex = 10
        '
        'txtFirma
        '
        Me.txtFirma.Location = New System.Drawing.Point(6, 32)
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.Size = New System.Drawing.Size(175, 20)
        Me.txtFirma.TabIndex = 11
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(6, 55)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(175, 20)
        Me.txtVorname.TabIndex = 12
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtName.Location = New System.Drawing.Point(6, 78)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(175, 20)
        Me.txtName.TabIndex = 13
        '
        'lblKundennummer
        '
        Me.lblKundennummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblKundennummer.Location = New System.Drawing.Point(108, 15)
        Me.lblKundennummer.Name = "lblKundennummer"
        Me.lblKundennummer.Size = New System.Drawing.Size(105, 15)
        Me.lblKundennummer.TabIndex = 15
        Me.lblKundennummer.Text = "Kundennummer"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Kundennummer:"
        '
        'lblEmailSenden
        '
        Me.lblEmailSenden.AutoSize = true
        Me.lblEmailSenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblEmailSenden.Location = New System.Drawing.Point(187, 127)
        Me.lblEmailSenden.Name = "lblEmailSenden"
        Me.lblEmailSenden.Size = New System.Drawing.Size(34, 13)
        Me.lblEmailSenden.TabIndex = 21
        Me.lblEmailSenden.TabStop = true
        Me.lblEmailSenden.Text = "Email:"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Referenz-Nr:"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(187, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Fax:"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(187, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Mobil:"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label8.Location = New System.Drawing.Point(187, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Telefon:"
        '
        'txtArtikelName
        '
        Me.txtArtikelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtArtikelName.Location = New System.Drawing.Point(112, 257)
        Me.txtArtikelName.Name = "txtArtikelName"
        Me.txtArtikelName.Size = New System.Drawing.Size(448, 22)
        Me.txtArtikelName.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtArtikelName, "Bitte geben Sie den Bezeichnung ein, des erstzusetzenden Bauteils")
        '
        'txtArtikelNr
        '
        Me.txtArtikelNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtArtikelNr.Location = New System.Drawing.Point(6, 257)
        Me.txtArtikelNr.Name = "txtArtikelNr"
        Me.txtArtikelNr.Size = New System.Drawing.Size(100, 22)
        Me.txtArtikelNr.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtArtikelNr, "Bitte geben Sie die Artikelnummer des erstzusetzenden Bauteils ein")
        '
        'txtArtikelPreisRep
        '
        Me.txtArtikelPreisRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtArtikelPreisRep.Location = New System.Drawing.Point(614, 256)
        Me.txtArtikelPreisRep.Name = "txtArtikelPreisRep"
        Me.txtArtikelPreisRep.Size = New System.Drawing.Size(74, 22)
        Me.txtArtikelPreisRep.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.txtArtikelPreisRep, "Bitte geben Sie den Verkaufspreis des erstzusetzenden Artikels ein")
        '
        'txtArtikelNameRep
        '
        Me.txtArtikelNameRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtArtikelNameRep.Location = New System.Drawing.Point(112, 257)
        Me.txtArtikelNameRep.Name = "txtArtikelNameRep"
        Me.txtArtikelNameRep.Size = New System.Drawing.Size(448, 22)
        Me.txtArtikelNameRep.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.txtArtikelNameRep, "Bitte geben Sie den Bezeichnung ein, des erstzusetzenden Bauteils")
        '
        'txtArtikelNrRep
        '
        Me.txtArtikelNrRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtArtikelNrRep.Location = New System.Drawing.Point(6, 257)
        Me.txtArtikelNrRep.Name = "txtArtikelNrRep"
        Me.txtArtikelNrRep.Size = New System.Drawing.Size(100, 22)
        Me.txtArtikelNrRep.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.txtArtikelNrRep, "Bitte geben Sie die Artikelnummer des erstzusetzenden Bauteils ein")
        '
        'txtArtikelpreis
        '
        Me.txtArtikelpreis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtArtikelpreis.Location = New System.Drawing.Point(617, 257)
        Me.txtArtikelpreis.Name = "txtArtikelpreis"
        Me.txtArtikelpreis.Size = New System.Drawing.Size(74, 22)
        Me.txtArtikelpreis.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtArtikelpreis, "Bitte geben Sie den Verkaufspreis des erstzusetzenden Artikels ein")
        '
        'txtMenge
        '
        Me.txtMenge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMenge.Location = New System.Drawing.Point(566, 257)
        Me.txtMenge.Name = "txtMenge"
        Me.txtMenge.Size = New System.Drawing.Size(45, 22)
        Me.txtMenge.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtMenge, "Bitte geben Sie den Verkaufspreis des erstzusetzenden Artikels ein")
        '
        'txtMengeRep
        '
        Me.txtMengeRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMengeRep.Location = New System.Drawing.Point(564, 256)
        Me.txtMengeRep.Name = "txtMengeRep"
        Me.txtMengeRep.Size = New System.Drawing.Size(44, 22)
        Me.txtMengeRep.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.txtMengeRep, "Bitte geben Sie den Verkaufspreis des erstzusetzenden Artikels ein")
        '
        'cmdGeraete
        '
        Me.cmdGeraete.Image = My.Resources.Resources.lists
        Me.cmdGeraete.Location = New System.Drawing.Point(11, 97)
        Me.cmdGeraete.Name = "cmdGeraete"
        Me.cmdGeraete.Size = New System.Drawing.Size(30, 30)
        Me.cmdGeraete.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.cmdGeraete, "Lieferant suchen")
        Me.cmdGeraete.UseVisualStyleBackColor = true
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"),System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button1.Location = New System.Drawing.Point(431, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 30)
        Me.Button1.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button1, "Bankverbindung")
        Me.Button1.UseVisualStyleBackColor = true
        '
        'Label22
        '
        Me.Label22.Image = My.Resources.Resources.Fragezeichen
        Me.Label22.Location = New System.Drawing.Point(271, 5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 23)
        Me.Label22.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.Label22, "Bitte geben Sie hier Fragen des Kunden ein.")
        '
        'Label26
        '
        Me.Label26.Image = My.Resources.Resources.Fragezeichen
        Me.Label26.Location = New System.Drawing.Point(725, 10)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 23)
        Me.Label26.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Label26, resources.GetString("Label26.ToolTip"))
        '
        'Label36
        '
        Me.Label36.Image = My.Resources.Resources.Fragezeichen
        Me.Label36.Location = New System.Drawing.Point(725, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 23)
        Me.Label36.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Label36, resources.GetString("Label36.ToolTip"))
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"),System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(1058, 242)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 40)
        Me.Button3.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.Button3, "Eintrag documentieren")
        Me.Button3.UseVisualStyleBackColor = true
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.printer
        Me.Button2.Location = New System.Drawing.Point(1058, 288)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 40)
        Me.Button2.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.Button2, "Eintrag Ausdrucken")
        Me.Button2.UseVisualStyleBackColor = true
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Image = My.Resources.Resources.printer
        Me.cmdDrucken.Location = New System.Drawing.Point(293, 111)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(40, 40)
        Me.cmdDrucken.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.cmdDrucken, "Auftrag ausdrucken")
        Me.cmdDrucken.UseVisualStyleBackColor = true
        '
        'cmdAbbruch
        '
        Me.cmdAbbruch.Image = My.Resources.Resources._Stop
        Me.cmdAbbruch.Location = New System.Drawing.Point(293, 65)
        Me.cmdAbbruch.Name = "cmdAbbruch"
        Me.cmdAbbruch.Size = New System.Drawing.Size(40, 40)
        Me.cmdAbbruch.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.cmdAbbruch, "Aktion abbrechen")
        Me.cmdAbbruch.UseVisualStyleBackColor = true
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.Image = My.Resources.Resources.OkIcon
        Me.cmdSpeichern.Location = New System.Drawing.Point(293, 19)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(40, 40)
        Me.cmdSpeichern.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.cmdSpeichern, "Änderungen Speichern")
        Me.cmdSpeichern.UseVisualStyleBackColor = true
        '
        'txtPaketcode
        '
        Me.txtPaketcode.Location = New System.Drawing.Point(95, 58)
        Me.txtPaketcode.Name = "txtPaketcode"
        Me.txtPaketcode.Size = New System.Drawing.Size(175, 20)
        Me.txtPaketcode.TabIndex = 29
        '
        'txtEingangDurch
        '
        Me.txtEingangDurch.Location = New System.Drawing.Point(95, 32)
        Me.txtEingangDurch.Name = "txtEingangDurch"
        Me.txtEingangDurch.Size = New System.Drawing.Size(175, 20)
        Me.txtEingangDurch.TabIndex = 30
        '
        'Label16
        '
        Me.Label16.AutoSize = true
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Paketcode:"
        '
        'Label17
        '
        Me.Label17.AutoSize = true
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 13)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "eingeliefert von:"
        '
        'txtSN
        '
        Me.txtSN.Location = New System.Drawing.Point(95, 78)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.ReadOnly = true
        Me.txtSN.Size = New System.Drawing.Size(175, 20)
        Me.txtSN.TabIndex = 21
        '
        'txtModell
        '
        Me.txtModell.Location = New System.Drawing.Point(95, 55)
        Me.txtModell.Name = "txtModell"
        Me.txtModell.ReadOnly = true
        Me.txtModell.Size = New System.Drawing.Size(175, 20)
        Me.txtModell.TabIndex = 22
        '
        'txtTyp
        '
        Me.txtTyp.Location = New System.Drawing.Point(95, 32)
        Me.txtTyp.Name = "txtTyp"
        Me.txtTyp.ReadOnly = true
        Me.txtTyp.Size = New System.Drawing.Size(175, 20)
        Me.txtTyp.TabIndex = 23
        '
        'txtHersteller
        '
        Me.txtHersteller.Location = New System.Drawing.Point(95, 9)
        Me.txtHersteller.Name = "txtHersteller"
        Me.txtHersteller.ReadOnly = true
        Me.txtHersteller.Size = New System.Drawing.Size(175, 20)
        Me.txtHersteller.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(81, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Serial-Nummer:"
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 58)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Modell:"
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 35)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Typ:"
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Hersteller:"
        '
        'lblAuftragsnummer
        '
        Me.lblAuftragsnummer.AutoSize = true
        Me.lblAuftragsnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblAuftragsnummer.Location = New System.Drawing.Point(108, 32)
        Me.lblAuftragsnummer.Name = "lblAuftragsnummer"
        Me.lblAuftragsnummer.Size = New System.Drawing.Size(111, 15)
        Me.lblAuftragsnummer.TabIndex = 3
        Me.lblAuftragsnummer.Text = "Auftragsnummer"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Auftragsnummer:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblKundennummer)
        Me.GroupBox3.Controls.Add(Me.cmdDrucken)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.lblStatus)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.cmdAbbruch)
        Me.GroupBox3.Controls.Add(Me.cmdSpeichern)
        Me.GroupBox3.Controls.Add(Me.lblAuftragsnummer)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Location = New System.Drawing.Point(776, -3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(341, 184)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = false
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = true
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblStatus.Location = New System.Drawing.Point(6, 101)
        Me.lblStatus.MinimumSize = New System.Drawing.Size(100, 30)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(100, 30)
        Me.lblStatus.TabIndex = 37
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = true
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 79)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 13)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Auftragsstatus:"
        '
        'tpStatus
        '
        Me.tpStatus.Controls.Add(Me.Button3)
        Me.tpStatus.Controls.Add(Me.Button2)
        Me.tpStatus.Controls.Add(Me.lvEintraege2)
        Me.tpStatus.Controls.Add(Me.cmbStatus)
        Me.tpStatus.Controls.Add(Me.cmbMitarbeiter)
        Me.tpStatus.Controls.Add(Me.cmdEintrag)
        Me.tpStatus.Controls.Add(Me.txtEintrag)
        Me.tpStatus.Location = New System.Drawing.Point(4, 22)
        Me.tpStatus.Name = "tpStatus"
        Me.tpStatus.Padding = New System.Windows.Forms.Padding(3)
        Me.tpStatus.Size = New System.Drawing.Size(1104, 361)
        Me.tpStatus.TabIndex = 2
        Me.tpStatus.Text = "Status"
        Me.tpStatus.UseVisualStyleBackColor = true
        '
        'lvEintraege2
        '
        Me.lvEintraege2.Alignment = System.Windows.Forms.ListViewAlignment.Default
        Me.lvEintraege2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.lvEintraege2.FitToPage = true
        Me.lvEintraege2.FullRowSelect = true
        Me.lvEintraege2.GridLines = true
        Me.lvEintraege2.HideSelection = false
        Me.lvEintraege2.Location = New System.Drawing.Point(3, 3)
        Me.lvEintraege2.Name = "lvEintraege2"
        Me.lvEintraege2.Size = New System.Drawing.Size(1049, 325)
        Me.lvEintraege2.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lvEintraege2.TabIndex = 7
        Me.lvEintraege2.Title = ""
        Me.lvEintraege2.UseCompatibleStateImageBehavior = false
        Me.lvEintraege2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Wann"
        Me.ColumnHeader13.Width = 200
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Eintrag"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader14.Width = 600
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "von"
        Me.ColumnHeader15.Width = 250
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = true
        Me.cmbStatus.Location = New System.Drawing.Point(849, 334)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(250, 21)
        Me.cmbStatus.TabIndex = 6
        '
        'cmbMitarbeiter
        '
        Me.cmbMitarbeiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMitarbeiter.FormattingEnabled = true
        Me.cmbMitarbeiter.Location = New System.Drawing.Point(6, 334)
        Me.cmbMitarbeiter.Name = "cmbMitarbeiter"
        Me.cmbMitarbeiter.Size = New System.Drawing.Size(121, 21)
        Me.cmbMitarbeiter.TabIndex = 5
        '
        'cmdEintrag
        '
        Me.cmdEintrag.Location = New System.Drawing.Point(423, 332)
        Me.cmdEintrag.Name = "cmdEintrag"
        Me.cmdEintrag.Size = New System.Drawing.Size(75, 23)
        Me.cmdEintrag.TabIndex = 4
        Me.cmdEintrag.Text = "Eintragen"
        Me.cmdEintrag.UseVisualStyleBackColor = true
        '
        'txtEintrag
        '
        Me.txtEintrag.Location = New System.Drawing.Point(133, 334)
        Me.txtEintrag.Name = "txtEintrag"
        Me.txtEintrag.Size = New System.Drawing.Size(284, 20)
        Me.txtEintrag.TabIndex = 3
        '
        'tpAuftrag
        '
        Me.tpAuftrag.Controls.Add(Me.GroupBox7)
        Me.tpAuftrag.Controls.Add(Me.GroupBox4)
        Me.tpAuftrag.Controls.Add(Me.Label20)
        Me.tpAuftrag.Controls.Add(Me.cmbMitarbeiterAnnahme)
        Me.tpAuftrag.Controls.Add(Me.Label18)
        Me.tpAuftrag.Controls.Add(Me.cmbAuftragsart)
        Me.tpAuftrag.Controls.Add(Me.Label41)
        Me.tpAuftrag.Controls.Add(Me.Label40)
        Me.tpAuftrag.Controls.Add(Me.Label10)
        Me.tpAuftrag.Controls.Add(Me.Label9)
        Me.tpAuftrag.Controls.Add(Me.Label7)
        Me.tpAuftrag.Controls.Add(Me.Label2)
        Me.tpAuftrag.Controls.Add(Me.txtIntern)
        Me.tpAuftrag.Controls.Add(Me.txtFehler)
        Me.tpAuftrag.Controls.Add(Me.txtAnmerkung)
        Me.tpAuftrag.Controls.Add(Me.txtZustand)
        Me.tpAuftrag.Controls.Add(Me.txtZubehoer)
        Me.tpAuftrag.Controls.Add(Me.txtReklamation)
        Me.tpAuftrag.Location = New System.Drawing.Point(4, 22)
        Me.tpAuftrag.Name = "tpAuftrag"
        Me.tpAuftrag.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAuftrag.Size = New System.Drawing.Size(1104, 361)
        Me.tpAuftrag.TabIndex = 0
        Me.tpAuftrag.Text = "Auftrag"
        Me.tpAuftrag.ToolTipText = "Auftrag"
        Me.tpAuftrag.UseVisualStyleBackColor = true
        '
        'GroupBox7
        '
        Me.GroupBox7.AutoSize = true
        Me.GroupBox7.Controls.Add(Me.chkZub7)
        Me.GroupBox7.Controls.Add(Me.chkZub6)
        Me.GroupBox7.Controls.Add(Me.chkZub1)
        Me.GroupBox7.Controls.Add(Me.chkZub2)
        Me.GroupBox7.Controls.Add(Me.chkZub3)
        Me.GroupBox7.Controls.Add(Me.chkZub4)
        Me.GroupBox7.Controls.Add(Me.chkZub5)
        Me.GroupBox7.Location = New System.Drawing.Point(806, 45)
        Me.GroupBox7.MaximumSize = New System.Drawing.Size(292, 193)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(292, 193)
        Me.GroupBox7.TabIndex = 23
        Me.GroupBox7.TabStop = false
        Me.GroupBox7.Text = "Zubehör"
        '
        'chkZub7
        '
        Me.chkZub7.AutoSize = true
        Me.chkZub7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkZub7.Location = New System.Drawing.Point(6, 156)
        Me.chkZub7.Name = "chkZub7"
        Me.chkZub7.Size = New System.Drawing.Size(79, 17)
        Me.chkZub7.TabIndex = 21
        Me.chkZub7.Text = "CheckBox3"
        Me.chkZub7.UseVisualStyleBackColor = true
        '
        'chkZub6
        '
        Me.chkZub6.AutoSize = true
        Me.chkZub6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkZub6.Location = New System.Drawing.Point(6, 133)
        Me.chkZub6.Name = "chkZub6"
        Me.chkZub6.Size = New System.Drawing.Size(79, 17)
        Me.chkZub6.TabIndex = 20
        Me.chkZub6.Text = "CheckBox3"
        Me.chkZub6.UseVisualStyleBackColor = true
        '
        'chkZub1
        '
        Me.chkZub1.AutoSize = true
        Me.chkZub1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkZub1.Location = New System.Drawing.Point(6, 19)
        Me.chkZub1.Name = "chkZub1"
        Me.chkZub1.Size = New System.Drawing.Size(79, 17)
        Me.chkZub1.TabIndex = 13
        Me.chkZub1.Text = "CheckBox3"
        Me.chkZub1.UseVisualStyleBackColor = true
        '
        'chkZub2
        '
        Me.chkZub2.AutoSize = true
        Me.chkZub2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkZub2.Location = New System.Drawing.Point(6, 42)
        Me.chkZub2.Name = "chkZub2"
        Me.chkZub2.Size = New System.Drawing.Size(79, 17)
        Me.chkZub2.TabIndex = 17
        Me.chkZub2.Text = "CheckBox3"
        Me.chkZub2.UseVisualStyleBackColor = true
        '
        'chkZub3
        '
        Me.chkZub3.AutoSize = true
        Me.chkZub3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkZub3.Location = New System.Drawing.Point(6, 65)
        Me.chkZub3.Name = "chkZub3"
        Me.chkZub3.Size = New System.Drawing.Size(79, 17)
        Me.chkZub3.TabIndex = 19
        Me.chkZub3.Text = "CheckBox3"
        Me.chkZub3.UseVisualStyleBackColor = true
        '
        'chkZub4
        '
        Me.chkZub4.AutoSize = true
        Me.chkZub4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkZub4.Location = New System.Drawing.Point(6, 88)
        Me.chkZub4.Name = "chkZub4"
        Me.chkZub4.Size = New System.Drawing.Size(79, 17)
        Me.chkZub4.TabIndex = 15
        Me.chkZub4.Text = "CheckBox3"
        Me.chkZub4.UseVisualStyleBackColor = true
        '
        'chkZub5
        '
        Me.chkZub5.AutoSize = true
        Me.chkZub5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkZub5.Location = New System.Drawing.Point(6, 111)
        Me.chkZub5.Name = "chkZub5"
        Me.chkZub5.Size = New System.Drawing.Size(79, 17)
        Me.chkZub5.TabIndex = 14
        Me.chkZub5.Text = "CheckBox3"
        Me.chkZub5.UseVisualStyleBackColor = true
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.chkReparatur)
        Me.GroupBox4.Controls.Add(Me.KvaCheckBox)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(500, 40)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(300, 61)
        Me.GroupBox4.TabIndex = 22
        Me.GroupBox4.TabStop = false
        '
        'Label21
        '
        Me.Label21.AutoSize = true
        Me.Label21.Location = New System.Drawing.Point(7, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 13)
        Me.Label21.TabIndex = 20
        Me.Label21.Text = "Auftragsrichtung:"
        '
        'chkReparatur
        '
        Me.chkReparatur.AutoSize = true
        Me.chkReparatur.Location = New System.Drawing.Point(152, 38)
        Me.chkReparatur.Name = "chkReparatur"
        Me.chkReparatur.Size = New System.Drawing.Size(116, 17)
        Me.chkReparatur.TabIndex = 19
        Me.chkReparatur.Text = "Reparaturauftrag"
        Me.chkReparatur.UseVisualStyleBackColor = true
        '
        'KvaCheckBox
        '
        Me.KvaCheckBox.AutoSize = true
        Me.KvaCheckBox.Location = New System.Drawing.Point(152, 15)
        Me.KvaCheckBox.Name = "chkKVA"
        Me.KvaCheckBox.Size = New System.Drawing.Size(123, 17)
        Me.KvaCheckBox.TabIndex = 18
        Me.KvaCheckBox.Text = "Kostenvoranschlag"
        Me.KvaCheckBox.UseVisualStyleBackColor = true
        '
        'Label20
        '
        Me.Label20.AutoSize = true
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label20.Location = New System.Drawing.Point(497, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(137, 13)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Auftragsannahme durch:"
        '
        'cmbMitarbeiterAnnahme
        '
        Me.cmbMitarbeiterAnnahme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMitarbeiterAnnahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmbMitarbeiterAnnahme.FormattingEnabled = true
        Me.cmbMitarbeiterAnnahme.Location = New System.Drawing.Point(640, 13)
        Me.cmbMitarbeiterAnnahme.Name = "cmbMitarbeiterAnnahme"
        Me.cmbMitarbeiterAnnahme.Size = New System.Drawing.Size(160, 21)
        Me.cmbMitarbeiterAnnahme.TabIndex = 18
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label18.Location = New System.Drawing.Point(3, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(91, 52)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Auftragsart  (Garantie, Kulanz, Gutachten, Bearbeitung)"
        '
        'cmbAuftragsart
        '
        Me.cmbAuftragsart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuftragsart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmbAuftragsart.FormattingEnabled = true
        Me.cmbAuftragsart.Location = New System.Drawing.Point(97, 13)
        Me.cmbAuftragsart.Name = "cmbAuftragsart"
        Me.cmbAuftragsart.Size = New System.Drawing.Size(181, 21)
        Me.cmbAuftragsart.TabIndex = 12
        '
        'Label41
        '
        Me.Label41.AutoSize = true
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label41.Location = New System.Drawing.Point(32, 262)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(38, 13)
        Me.Label41.TabIndex = 11
        Me.Label41.Text = "Intern:"
        '
        'Label40
        '
        Me.Label40.AutoSize = true
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label40.Location = New System.Drawing.Point(32, 176)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(39, 13)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Fehler:"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label10.Location = New System.Drawing.Point(32, 150)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Zustand:"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.Location = New System.Drawing.Point(421, 147)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 26)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Zubehör:"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.Location = New System.Drawing.Point(421, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Reklamation:"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Auftragsart:"
        '
        'txtIntern
        '
        Me.txtIntern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtIntern.Location = New System.Drawing.Point(97, 262)
        Me.txtIntern.Multiline = true
        Me.txtIntern.Name = "txtIntern"
        Me.txtIntern.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtIntern.Size = New System.Drawing.Size(300, 80)
        Me.txtIntern.TabIndex = 5
        '
        'txtFehler
        '
        Me.txtFehler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtFehler.Location = New System.Drawing.Point(97, 176)
        Me.txtFehler.Multiline = true
        Me.txtFehler.Name = "txtFehler"
        Me.txtFehler.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFehler.Size = New System.Drawing.Size(300, 80)
        Me.txtFehler.TabIndex = 4
        '
        'txtAnmerkung
        '
        Me.txtAnmerkung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtAnmerkung.Location = New System.Drawing.Point(97, 37)
        Me.txtAnmerkung.Multiline = true
        Me.txtAnmerkung.Name = "txtAnmerkung"
        Me.txtAnmerkung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAnmerkung.Size = New System.Drawing.Size(300, 80)
        Me.txtAnmerkung.TabIndex = 3
        '
        'txtZustand
        '
        Me.txtZustand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtZustand.Location = New System.Drawing.Point(97, 150)
        Me.txtZustand.Name = "txtZustand"
        Me.txtZustand.Size = New System.Drawing.Size(300, 22)
        Me.txtZustand.TabIndex = 2
        '
        'txtZubehoer
        '
        Me.txtZubehoer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtZubehoer.Location = New System.Drawing.Point(500, 150)
        Me.txtZubehoer.Multiline = true
        Me.txtZubehoer.Name = "txtZubehoer"
        Me.txtZubehoer.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtZubehoer.Size = New System.Drawing.Size(300, 106)
        Me.txtZubehoer.TabIndex = 1
        '
        'txtReklamation
        '
        Me.txtReklamation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtReklamation.Location = New System.Drawing.Point(500, 262)
        Me.txtReklamation.Multiline = true
        Me.txtReklamation.Name = "txtReklamation"
        Me.txtReklamation.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtReklamation.Size = New System.Drawing.Size(300, 80)
        Me.txtReklamation.TabIndex = 0
        '
        'tcAuftrag
        '
        Me.tcAuftrag.Controls.Add(Me.tpAuftrag)
        Me.tcAuftrag.Controls.Add(Me.TabKva)
        Me.tcAuftrag.Controls.Add(Me.tpReparatur)
        Me.tcAuftrag.Controls.Add(Me.tpStatus)
        Me.tcAuftrag.Controls.Add(Me.tpDateien)
        Me.tcAuftrag.Location = New System.Drawing.Point(5, 182)
        Me.tcAuftrag.Name = "tcAuftrag"
        Me.tcAuftrag.SelectedIndex = 0
        Me.tcAuftrag.Size = New System.Drawing.Size(1112, 387)
        Me.tcAuftrag.TabIndex = 17
        '
        'TabKva
        '
        Me.TabKva.Controls.Add(Me.Label38)
        Me.TabKva.Controls.Add(Me.txtMenge)
        Me.TabKva.Controls.Add(Me.Label33)
        Me.TabKva.Controls.Add(Me.Label31)
        Me.TabKva.Controls.Add(Me.Label29)
        Me.TabKva.Controls.Add(Me.Label28)
        Me.TabKva.Controls.Add(Me.lblKVANett)
        Me.TabKva.Controls.Add(Me.lblKVANetto)
        Me.TabKva.Controls.Add(Me.lblBrutto)
        Me.TabKva.Controls.Add(Me.lblKVAPreis)
        Me.TabKva.Controls.Add(Me.lblKVA)
        Me.TabKva.Controls.Add(Me.cmdHinzu)
        Me.TabKva.Controls.Add(Me.txtArtikelpreis)
        Me.TabKva.Controls.Add(Me.txtArtikelName)
        Me.TabKva.Controls.Add(Me.txtArtikelNr)
        Me.TabKva.Controls.Add(Me.GroupBox5)
        Me.TabKva.Controls.Add(Me.Label24)
        Me.TabKva.Controls.Add(Me.Label23)
        Me.TabKva.Controls.Add(Me.lvErsatzteileKVA)
        Me.TabKva.Controls.Add(Me.lvPositionen)
        Me.TabKva.Location = New System.Drawing.Point(4, 22)
        Me.TabKva.Name = "tpKVA"
        Me.TabKva.Padding = New System.Windows.Forms.Padding(3)
        Me.TabKva.Size = New System.Drawing.Size(1104, 361)
        Me.TabKva.TabIndex = 3
        Me.TabKva.Text = "Kostenvoranschlag"
        Me.TabKva.UseVisualStyleBackColor = true
        '
        'Label38
        '
        Me.Label38.AutoSize = true
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label38.Location = New System.Drawing.Point(565, 241)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(43, 13)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Menge"
        '
        'Label33
        '
        Me.Label33.AutoSize = true
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label33.Location = New System.Drawing.Point(614, 241)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(56, 13)
        Me.Label33.TabIndex = 21
        Me.Label33.Text = "VK Brutto"
        '
        'Label31
        '
        Me.Label31.AutoSize = true
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label31.Location = New System.Drawing.Point(611, 241)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(31, 13)
        Me.Label31.TabIndex = 20
        Me.Label31.Text = "Preis"
        '
        'Label29
        '
        Me.Label29.AutoSize = true
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label29.Location = New System.Drawing.Point(109, 241)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(73, 13)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "Bezeichnung"
        '
        'Label28
        '
        Me.Label28.AutoSize = true
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 241)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(82, 13)
        Me.Label28.TabIndex = 18
        Me.Label28.Text = "Artikel-Nummer"
        '
        'lblKVANett
        '
        Me.lblKVANett.AutoSize = true
        Me.lblKVANett.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblKVANett.Location = New System.Drawing.Point(966, 283)
        Me.lblKVANett.Name = "lblKVANett"
        Me.lblKVANett.Size = New System.Drawing.Size(55, 13)
        Me.lblKVANett.TabIndex = 17
        Me.lblKVANett.Text = "lblKVANett"
        '
        'lblKVANetto
        '
        Me.lblKVANetto.AutoSize = true
        Me.lblKVANetto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblKVANetto.Location = New System.Drawing.Point(875, 283)
        Me.lblKVANetto.Name = "lblKVANetto"
        Me.lblKVANetto.Size = New System.Drawing.Size(39, 13)
        Me.lblKVANetto.TabIndex = 15
        Me.lblKVANetto.Text = "Netto:"
        '
        'lblBrutto
        '
        Me.lblBrutto.AutoSize = true
        Me.lblBrutto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblBrutto.Location = New System.Drawing.Point(875, 303)
        Me.lblBrutto.Name = "lblBrutto"
        Me.lblBrutto.Size = New System.Drawing.Size(42, 13)
        Me.lblBrutto.TabIndex = 13
        Me.lblBrutto.Text = "Brutto:"
        '
        'lblKVAPreis
        '
        Me.lblKVAPreis.AutoSize = true
        Me.lblKVAPreis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblKVAPreis.Location = New System.Drawing.Point(966, 303)
        Me.lblKVAPreis.Name = "lblKVAPreis"
        Me.lblKVAPreis.Size = New System.Drawing.Size(55, 13)
        Me.lblKVAPreis.TabIndex = 12
        Me.lblKVAPreis.Text = "lblKVANett"
        '
        'lblKVA
        '
        Me.lblKVA.AutoSize = true
        Me.lblKVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblKVA.Location = New System.Drawing.Point(766, 283)
        Me.lblKVA.Name = "lblKVA"
        Me.lblKVA.Size = New System.Drawing.Size(107, 13)
        Me.lblKVA.TabIndex = 11
        Me.lblKVA.Text = "Kostenvoranschlag"
        '
        'cmdHinzu
        '
        Me.cmdHinzu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdHinzu.Location = New System.Drawing.Point(697, 256)
        Me.cmdHinzu.Name = "cmdHinzu"
        Me.cmdHinzu.Size = New System.Drawing.Size(66, 23)
        Me.cmdHinzu.TabIndex = 10
        Me.cmdHinzu.Text = "&Hinzu"
        Me.cmdHinzu.UseVisualStyleBackColor = true
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbKVAMitarbeiter)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.cmdFreigabe)
        Me.GroupBox5.Controls.Add(Me.KvaNotOkCheckBox)
        Me.GroupBox5.Controls.Add(Me.KvaOkCheckBox)
        Me.GroupBox5.Controls.Add(Me.txtKVAInfo)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(6, 283)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(754, 72)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = false
        Me.GroupBox5.Text = "Freigabe"
        '
        'cmbKVAMitarbeiter
        '
        Me.cmbKVAMitarbeiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKVAMitarbeiter.FormattingEnabled = true
        Me.cmbKVAMitarbeiter.Location = New System.Drawing.Point(561, 17)
        Me.cmbKVAMitarbeiter.Name = "cmbKVAMitarbeiter"
        Me.cmbKVAMitarbeiter.Size = New System.Drawing.Size(126, 21)
        Me.cmbKVAMitarbeiter.TabIndex = 23
        '
        'cmdFreigabe
        '
        Me.cmdFreigabe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdFreigabe.Location = New System.Drawing.Point(561, 49)
        Me.cmdFreigabe.Name = "cmdFreigabe"
        Me.cmdFreigabe.Size = New System.Drawing.Size(126, 23)
        Me.cmdFreigabe.TabIndex = 4
        Me.cmdFreigabe.Text = "Reparaturfreigabe"
        Me.cmdFreigabe.UseVisualStyleBackColor = true
        '
        'KvaNotOkCheckBox
        '
        Me.KvaNotOkCheckBox.AutoSize = true
        Me.KvaNotOkCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.KvaNotOkCheckBox.Location = New System.Drawing.Point(162, 44)
        Me.KvaNotOkCheckBox.Name = "chkKVANiO"
        Me.KvaNotOkCheckBox.Size = New System.Drawing.Size(101, 17)
        Me.KvaNotOkCheckBox.TabIndex = 3
        Me.KvaNotOkCheckBox.Text = "KVA erstellen"
        Me.KvaNotOkCheckBox.UseVisualStyleBackColor = true
        '
        'KvaOkCheckBox
        '
        Me.KvaOkCheckBox.AutoSize = true
        Me.KvaOkCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.KvaOkCheckBox.Location = New System.Drawing.Point(62, 44)
        Me.KvaOkCheckBox.Name = "chkKVAOK"
        Me.KvaOkCheckBox.Size = New System.Drawing.Size(99, 17)
        Me.KvaOkCheckBox.TabIndex = 2
        Me.KvaOkCheckBox.Text = "KVA-Stopp"
        Me.KvaOkCheckBox.UseVisualStyleBackColor = true
        '
        'txtKVAInfo
        '
        Me.txtKVAInfo.Location = New System.Drawing.Point(62, 17)
        Me.txtKVAInfo.Name = "txtKVAInfo"
        Me.txtKVAInfo.Size = New System.Drawing.Size(492, 22)
        Me.txtKVAInfo.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = true
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label25.Location = New System.Drawing.Point(7, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(28, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Info"
        '
        'Label24
        '
        Me.Label24.AutoSize = true
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(155, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Positionen Kostenvoranschlag"
        '
        'Label23
        '
        Me.Label23.AutoSize = true
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label23.Location = New System.Drawing.Point(764, 3)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(119, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Ersatzteilvorschläge"
        '
        'lvErsatzteileKVA
        '
        Me.lvErsatzteileKVA.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnArticleNo, Me.chName, Me.chBestand})
        Me.lvErsatzteileKVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lvErsatzteileKVA.FullRowSelect = true
        Me.lvErsatzteileKVA.GridLines = true
        Me.lvErsatzteileKVA.HideSelection = false
        Me.lvErsatzteileKVA.Location = New System.Drawing.Point(767, 19)
        Me.lvErsatzteileKVA.MultiSelect = false
        Me.lvErsatzteileKVA.Name = "lvErsatzteileKVA"
        Me.lvErsatzteileKVA.Size = New System.Drawing.Size(331, 258)
        Me.lvErsatzteileKVA.TabIndex = 1
        Me.lvErsatzteileKVA.UseCompatibleStateImageBehavior = false
        Me.lvErsatzteileKVA.View = System.Windows.Forms.View.Details
        '
        'ColumnArticleNo
        '
        Me.ColumnArticleNo.Text = "Artikel-Nr"
        '
        'chName
        '
        Me.chName.Text = "Name"
        Me.chName.Width = 200
        '
        'chBestand
        '
        Me.chBestand.Text = "Bestand"
        '
        'lvPositionen
        '
        Me.lvPositionen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.kPosition, Me.chArtikelNr, Me.chArtikelName, Me.chMenge, Me.chVKNetto, Me.chVKBrutto, Me.chVerfügbar})
        Me.lvPositionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lvPositionen.FullRowSelect = true
        Me.lvPositionen.GridLines = true
        Me.lvPositionen.HideSelection = false
        Me.lvPositionen.Location = New System.Drawing.Point(6, 19)
        Me.lvPositionen.ContextMenuStrip = Me.MenuKVA
        Me.lvPositionen.Name = "lvPositionen"
        Me.lvPositionen.Size = New System.Drawing.Size(754, 213)
        Me.lvPositionen.TabIndex = 0
        Me.lvPositionen.UseCompatibleStateImageBehavior = false
        Me.lvPositionen.View = System.Windows.Forms.View.Details
        '
        'kPosition
        '
        Me.kPosition.Text = "Position"
        Me.kPosition.Width = 0
        '
        'chArtikelNr
        '
        Me.chArtikelNr.Text = "Artikel-Nr"
        '
        'chArtikelName
        '
        Me.chArtikelName.Text = "Artikelname"
        Me.chArtikelName.Width = 440
        '
        'chMenge
        '
        Me.chMenge.Text = "Menge"
        '
        'chVKNetto
        '
        Me.chVKNetto.Text = "VK Netto"
        '
        'chVKBrutto
        '
        Me.chVKBrutto.Text = "VK Brutto"
        '
        'chVerfügbar
        '
        Me.chVerfügbar.Text = "Verfügbar"
        '
        'tpReparatur
        '
        Me.tpReparatur.Controls.Add(Me.txtMengeRep)
        Me.tpReparatur.Controls.Add(Me.Label39)
        Me.tpReparatur.Controls.Add(Me.Label42)
        Me.tpReparatur.Controls.Add(Me.Label43)
        Me.tpReparatur.Controls.Add(Me.Label44)
        Me.tpReparatur.Controls.Add(Me.GroupBox6)
        Me.tpReparatur.Controls.Add(Me.cmdHinzuRep)
        Me.tpReparatur.Controls.Add(Me.txtArtikelPreisRep)
        Me.tpReparatur.Controls.Add(Me.txtArtikelNameRep)
        Me.tpReparatur.Controls.Add(Me.txtArtikelNrRep)
        Me.tpReparatur.Controls.Add(Me.lblRepNetto)
        Me.tpReparatur.Controls.Add(Me.Label30)
        Me.tpReparatur.Controls.Add(Me.Label32)
        Me.tpReparatur.Controls.Add(Me.lblRepBrutto)
        Me.tpReparatur.Controls.Add(Me.Label34)
        Me.tpReparatur.Controls.Add(Me.Label35)
        Me.tpReparatur.Controls.Add(Me.lvErsatzteileREP)
        Me.tpReparatur.Controls.Add(Me.Label27)
        Me.tpReparatur.Controls.Add(Me.lvPosisReparatur)
        Me.tpReparatur.Location = New System.Drawing.Point(4, 22)
        Me.tpReparatur.Name = "tpReparatur"
        Me.tpReparatur.Padding = New System.Windows.Forms.Padding(3)
        Me.tpReparatur.Size = New System.Drawing.Size(1104, 361)
        Me.tpReparatur.TabIndex = 4
        Me.tpReparatur.Text = "Reparatur"
        Me.tpReparatur.UseVisualStyleBackColor = true
        '
        'Label39
        '
        Me.Label39.AutoSize = true
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label39.Location = New System.Drawing.Point(562, 241)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(43, 13)
        Me.Label39.TabIndex = 35
        Me.Label39.Text = "Menge"
        '
        'Label42
        '
        Me.Label42.AutoSize = true
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label42.Location = New System.Drawing.Point(611, 241)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(56, 13)
        Me.Label42.TabIndex = 34
        Me.Label42.Text = "VK Brutto"
        '
        'Label43
        '
        Me.Label43.AutoSize = true
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label43.Location = New System.Drawing.Point(109, 241)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(73, 13)
        Me.Label43.TabIndex = 33
        Me.Label43.Text = "Bezeichnung"
        '
        'Label44
        '
        Me.Label44.AutoSize = true
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label44.Location = New System.Drawing.Point(3, 241)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(82, 13)
        Me.Label44.TabIndex = 32
        Me.Label44.Text = "Artikel-Nummer"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbRepMitarbeiter)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.cmdRepStatus)
        Me.GroupBox6.Controls.Add(Me.txtRepStatus)
        Me.GroupBox6.Controls.Add(Me.Label37)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(6, 283)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(754, 72)
        Me.GroupBox6.TabIndex = 23
        Me.GroupBox6.TabStop = false
        Me.GroupBox6.Text = "Freigabe"
        '
        'cmbRepMitarbeiter
        '
        Me.cmbRepMitarbeiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRepMitarbeiter.FormattingEnabled = true
        Me.cmbRepMitarbeiter.Location = New System.Drawing.Point(561, 17)
        Me.cmbRepMitarbeiter.Name = "cmbRepMitarbeiter"
        Me.cmbRepMitarbeiter.Size = New System.Drawing.Size(126, 21)
        Me.cmbRepMitarbeiter.TabIndex = 23
        '
        'cmdRepStatus
        '
        Me.cmdRepStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdRepStatus.Location = New System.Drawing.Point(561, 49)
        Me.cmdRepStatus.Name = "cmdRepStatus"
        Me.cmdRepStatus.Size = New System.Drawing.Size(187, 23)
        Me.cmdRepStatus.TabIndex = 4
        Me.cmdRepStatus.Text = "Reparaturstatus aktualisieren"
        Me.cmdRepStatus.UseVisualStyleBackColor = true
        '
        'txtRepStatus
        '
        Me.txtRepStatus.Location = New System.Drawing.Point(62, 17)
        Me.txtRepStatus.Name = "txtRepStatus"
        Me.txtRepStatus.Size = New System.Drawing.Size(492, 22)
        Me.txtRepStatus.TabIndex = 1
        '
        'Label37
        '
        Me.Label37.AutoSize = true
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label37.Location = New System.Drawing.Point(7, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(28, 13)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Info"
        '
        'cmdHinzuRep
        '
        Me.cmdHinzuRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdHinzuRep.Location = New System.Drawing.Point(694, 256)
        Me.cmdHinzuRep.Name = "cmdHinzuRep"
        Me.cmdHinzuRep.Size = New System.Drawing.Size(66, 23)
        Me.cmdHinzuRep.TabIndex = 31
        Me.cmdHinzuRep.Text = "&Hinzu"
        Me.cmdHinzuRep.UseVisualStyleBackColor = true
        '
        'lblRepNetto
        '
        Me.lblRepNetto.AutoSize = true
        Me.lblRepNetto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRepNetto.Location = New System.Drawing.Point(966, 283)
        Me.lblRepNetto.Name = "lblRepNetto"
        Me.lblRepNetto.Size = New System.Drawing.Size(55, 13)
        Me.lblRepNetto.TabIndex = 26
        Me.lblRepNetto.Text = "lblKVANett"
        '
        'Label30
        '
        Me.Label30.AutoSize = true
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label30.Location = New System.Drawing.Point(875, 283)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 13)
        Me.Label30.TabIndex = 24
        Me.Label30.Text = "Netto:"
        '
        'Label32
        '
        Me.Label32.AutoSize = true
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label32.Location = New System.Drawing.Point(875, 303)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(42, 13)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "Brutto:"
        '
        'lblRepBrutto
        '
        Me.lblRepBrutto.AutoSize = true
        Me.lblRepBrutto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRepBrutto.Location = New System.Drawing.Point(966, 303)
        Me.lblRepBrutto.Name = "lblRepBrutto"
        Me.lblRepBrutto.Size = New System.Drawing.Size(55, 13)
        Me.lblRepBrutto.TabIndex = 21
        Me.lblRepBrutto.Text = "lblKVANett"
        '
        'Label34
        '
        Me.Label34.AutoSize = true
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label34.Location = New System.Drawing.Point(766, 283)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(107, 13)
        Me.Label34.TabIndex = 20
        Me.Label34.Text = "Kostenvoranschlag"
        '
        'Label35
        '
        Me.Label35.AutoSize = true
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label35.Location = New System.Drawing.Point(764, 3)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(119, 13)
        Me.Label35.TabIndex = 19
        Me.Label35.Text = "Ersatzteilvorschläge"
        '
        'lvErsatzteileREP
        '
        Me.lvErsatzteileREP.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.lvErsatzteileREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lvErsatzteileREP.FullRowSelect = true
        Me.lvErsatzteileREP.GridLines = true
        Me.lvErsatzteileREP.HideSelection = false
        Me.lvErsatzteileREP.Location = New System.Drawing.Point(767, 19)
        Me.lvErsatzteileREP.MultiSelect = false
        Me.lvErsatzteileREP.Name = "lvErsatzteileREP"
        Me.lvErsatzteileREP.Size = New System.Drawing.Size(331, 258)
        Me.lvErsatzteileREP.TabIndex = 18
        Me.lvErsatzteileREP.UseCompatibleStateImageBehavior = false
        Me.lvErsatzteileREP.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Artikel-Nr"
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Name"
        Me.ColumnHeader11.Width = 200
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Bestand"
        '
        'Label27
        '
        Me.Label27.AutoSize = true
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 3)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(155, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Positionen Kostenvoranschlag"
        '
        'lvPosisReparatur
        '
        Me.lvPosisReparatur.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.chMengeRep, Me.ColumnHeader4, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lvPosisReparatur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lvPosisReparatur.FullRowSelect = true
        Me.lvPosisReparatur.GridLines = true
        Me.lvPosisReparatur.HideSelection = false
        Me.lvPosisReparatur.Location = New System.Drawing.Point(6, 19)
        Me.lvPosisReparatur.ContextMenuStrip = Me.MenuREP
        Me.lvPosisReparatur.Name = "lvPosisReparatur"
        Me.lvPosisReparatur.Size = New System.Drawing.Size(754, 213)
        Me.lvPosisReparatur.TabIndex = 5
        Me.lvPosisReparatur.UseCompatibleStateImageBehavior = false
        Me.lvPosisReparatur.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Position"
        Me.ColumnHeader1.Width = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Artikel-Nr"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Artikelname"
        Me.ColumnHeader3.Width = 500
        '
        'chMengeRep
        '
        Me.chMengeRep.Text = "Menge"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "VK Netto"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "VK Brutto"
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Verfügbar"
        '
        'tpDateien
        '
        Me.tpDateien.Controls.Add(Me.lvDateien)
        Me.tpDateien.Location = New System.Drawing.Point(4, 22)
        Me.tpDateien.Name = "tpDateien"
        Me.tpDateien.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDateien.Size = New System.Drawing.Size(1104, 361)
        Me.tpDateien.TabIndex = 5
        Me.tpDateien.Text = "Dateien"
        Me.tpDateien.UseVisualStyleBackColor = true
        '
        'lvDateien
        '
        Me.lvDateien.AllowDrop = true
        Me.lvDateien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDateien.HideSelection = false
        Me.lvDateien.LabelEdit = true
        Me.lvDateien.LargeImageList = Me.imgList
        Me.lvDateien.SmallImageList = Me.imgList
        Me.lvDateien.Location = New System.Drawing.Point(3, 3)
        Me.lvDateien.ContextMenuStrip = Me.MenuDatei
        Me.lvDateien.Name = "lvDateien"
        Me.lvDateien.Size = New System.Drawing.Size(1098, 355)
        Me.lvDateien.TabIndex = 0
        Me.lvDateien.UseCompatibleStateImageBehavior = false
        Me.lvDateien.View = System.Windows.Forms.View.Details
        '
        'imgList
        '
        Me.imgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'MenuKVA
        '
        Me.MenuKVA.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PositionLöschenToolStripMenuItem})
        Me.MenuKVA.Name = "MenuKVA"
        Me.MenuKVA.Size = New System.Drawing.Size(165, 26)
        '
        'PositionLöschenToolStripMenuItem
        '
        Me.PositionLöschenToolStripMenuItem.Name = "PositionLöschenToolStripMenuItem"
        Me.PositionLöschenToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PositionLöschenToolStripMenuItem.Text = "Position Löschen"
        '
        'MenuREP
        '
        Me.MenuREP.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PositionLöschenToolStripMenuItem1})
        Me.MenuREP.Name = "MenuREP"
        Me.MenuREP.Size = New System.Drawing.Size(162, 26)
        '
        'PositionLöschenToolStripMenuItem1
        '
        Me.PositionLöschenToolStripMenuItem1.Name = "PositionLöschenToolStripMenuItem1"
        Me.PositionLöschenToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.PositionLöschenToolStripMenuItem1.Text = "Position löschen"
        '
        'MenuDatei
        '
        Me.MenuDatei.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LöschenToolStripMenuItem})
        Me.MenuDatei.Name = "MenuDatei"
        Me.MenuDatei.Size = New System.Drawing.Size(119, 26)
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.LöschenToolStripMenuItem.Text = "löschen"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpRGAdresse)
        Me.TabControl1.Controls.Add(Me.tpLSAdresse)
        Me.TabControl1.Location = New System.Drawing.Point(5, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(475, 179)
        Me.TabControl1.TabIndex = 18
        '
        'tpRGAdresse
        '
        Me.tpRGAdresse.Controls.Add(Me.Button1)
        Me.tpRGAdresse.Controls.Add(Me.txtFirma)
        Me.tpRGAdresse.Controls.Add(Me.lblEmailSenden)
        Me.tpRGAdresse.Controls.Add(Me.txtOrt)
        Me.tpRGAdresse.Controls.Add(Me.lblKundenname)
        Me.tpRGAdresse.Controls.Add(Me.txtPLZ)
        Me.tpRGAdresse.Controls.Add(Me.Label1)
        Me.tpRGAdresse.Controls.Add(Me.txtFax)
        Me.tpRGAdresse.Controls.Add(Me.txtStrasse)
        Me.tpRGAdresse.Controls.Add(Me.txtMobil)
        Me.tpRGAdresse.Controls.Add(Me.txtVorname)
        Me.tpRGAdresse.Controls.Add(Me.txtTelefon)
        Me.tpRGAdresse.Controls.Add(Me.txtName)
        Me.tpRGAdresse.Controls.Add(Me.txtMail)
        Me.tpRGAdresse.Controls.Add(Me.Label8)
        Me.tpRGAdresse.Controls.Add(Me.Label6)
        Me.tpRGAdresse.Controls.Add(Me.Label5)
        Me.tpRGAdresse.Location = New System.Drawing.Point(4, 22)
        Me.tpRGAdresse.Name = "tpRGAdresse"
        Me.tpRGAdresse.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRGAdresse.Size = New System.Drawing.Size(467, 153)
        Me.tpRGAdresse.TabIndex = 0
        Me.tpRGAdresse.Text = "Rechnungsadresse"
        Me.tpRGAdresse.UseVisualStyleBackColor = true
        '
        'tpLSAdresse
        '
        Me.tpLSAdresse.Controls.Add(Me.txtLSFirma)
        Me.tpLSAdresse.Controls.Add(Me.lblLSEmail)
        Me.tpLSAdresse.Controls.Add(Me.txtLSOrt)
        Me.tpLSAdresse.Controls.Add(Me.txtLSPLZ)
        Me.tpLSAdresse.Controls.Add(Me.txtLSFax)
        Me.tpLSAdresse.Controls.Add(Me.txtLSStrasse)
        Me.tpLSAdresse.Controls.Add(Me.txtLSMobil)
        Me.tpLSAdresse.Controls.Add(Me.txtLSVorname)
        Me.tpLSAdresse.Controls.Add(Me.txtLSTelefon)
        Me.tpLSAdresse.Controls.Add(Me.txtLSName)
        Me.tpLSAdresse.Controls.Add(Me.txtLSMail)
        Me.tpLSAdresse.Controls.Add(Me.Label45)
        Me.tpLSAdresse.Controls.Add(Me.Label46)
        Me.tpLSAdresse.Controls.Add(Me.Label47)
        Me.tpLSAdresse.Location = New System.Drawing.Point(4, 22)
        Me.tpLSAdresse.Name = "tpLSAdresse"
        Me.tpLSAdresse.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLSAdresse.Size = New System.Drawing.Size(467, 153)
        Me.tpLSAdresse.TabIndex = 1
        Me.tpLSAdresse.Text = "Lieferadresse"
        Me.tpLSAdresse.UseVisualStyleBackColor = true
        '
        'txtLSFirma
        '
        Me.txtLSFirma.Location = New System.Drawing.Point(6, 12)
        Me.txtLSFirma.Name = "txtLSFirma"
        Me.txtLSFirma.Size = New System.Drawing.Size(175, 20)
        Me.txtLSFirma.TabIndex = 29
        '
        'lblLSEmail
        '
        Me.lblLSEmail.AutoSize = true
        Me.lblLSEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblLSEmail.Location = New System.Drawing.Point(187, 107)
        Me.lblLSEmail.Name = "lblLSEmail"
        Me.lblLSEmail.Size = New System.Drawing.Size(34, 13)
        Me.lblLSEmail.TabIndex = 35
        Me.lblLSEmail.TabStop = true
        Me.lblLSEmail.Text = "Email:"
        '
        'txtLSOrt
        '
        Me.txtLSOrt.Location = New System.Drawing.Point(62, 104)
        Me.txtLSOrt.Name = "txtLSOrt"
        Me.txtLSOrt.Size = New System.Drawing.Size(119, 20)
        Me.txtLSOrt.TabIndex = 22
        '
        'txtLSPLZ
        '
        Me.txtLSPLZ.Location = New System.Drawing.Point(6, 104)
        Me.txtLSPLZ.Name = "txtLSPLZ"
        Me.txtLSPLZ.Size = New System.Drawing.Size(50, 20)
        Me.txtLSPLZ.TabIndex = 23
        '
        'txtLSFax
        '
        Me.txtLSFax.Location = New System.Drawing.Point(251, 58)
        Me.txtLSFax.Name = "txtLSFax"
        Me.txtLSFax.Size = New System.Drawing.Size(175, 20)
        Me.txtLSFax.TabIndex = 25
        '
        'txtLSStrasse
        '
        Me.txtLSStrasse.Location = New System.Drawing.Point(6, 81)
        Me.txtLSStrasse.Name = "txtLSStrasse"
        Me.txtLSStrasse.Size = New System.Drawing.Size(175, 20)
        Me.txtLSStrasse.TabIndex = 24
        '
        'txtLSMobil
        '
        Me.txtLSMobil.Location = New System.Drawing.Point(251, 35)
        Me.txtLSMobil.Name = "txtLSMobil"
        Me.txtLSMobil.Size = New System.Drawing.Size(175, 20)
        Me.txtLSMobil.TabIndex = 26
        '
        'txtLSVorname
        '
        Me.txtLSVorname.Location = New System.Drawing.Point(6, 35)
        Me.txtLSVorname.Name = "txtLSVorname"
        Me.txtLSVorname.Size = New System.Drawing.Size(175, 20)
        Me.txtLSVorname.TabIndex = 30
        '
        'txtLSTelefon
        '
        Me.txtLSTelefon.Location = New System.Drawing.Point(251, 12)
        Me.txtLSTelefon.Name = "txtLSTelefon"
        Me.txtLSTelefon.Size = New System.Drawing.Size(175, 20)
        Me.txtLSTelefon.TabIndex = 27
        '
        'txtLSName
        '
        Me.txtLSName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtLSName.Location = New System.Drawing.Point(6, 58)
        Me.txtLSName.Name = "txtLSName"
        Me.txtLSName.Size = New System.Drawing.Size(175, 20)
        Me.txtLSName.TabIndex = 31
        '
        'txtLSMail
        '
        Me.txtLSMail.Location = New System.Drawing.Point(251, 104)
        Me.txtLSMail.Name = "txtLSMail"
        Me.txtLSMail.Size = New System.Drawing.Size(175, 20)
        Me.txtLSMail.TabIndex = 28
        '
        'Label45
        '
        Me.Label45.AutoSize = true
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label45.Location = New System.Drawing.Point(187, 15)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(45, 13)
        Me.Label45.TabIndex = 34
        Me.Label45.Text = "Telefon:"
        '
        'Label46
        '
        Me.Label46.AutoSize = true
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label46.Location = New System.Drawing.Point(187, 38)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(37, 13)
        Me.Label46.TabIndex = 33
        Me.Label46.Text = "Mobil:"
        '
        'Label47
        '
        Me.Label47.AutoSize = true
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label47.Location = New System.Drawing.Point(187, 61)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(24, 13)
        Me.Label47.TabIndex = 32
        Me.Label47.Text = "Fax:"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpGeraet)
        Me.TabControl2.Controls.Add(Me.tpSonstiges)
        Me.TabControl2.Location = New System.Drawing.Point(486, 2)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(284, 179)
        Me.TabControl2.TabIndex = 19
        '
        'tpGeraet
        '
        Me.tpGeraet.Controls.Add(Me.cmdGeraete)
        Me.tpGeraet.Controls.Add(Me.Label15)
        Me.tpGeraet.Controls.Add(Me.Label14)
        Me.tpGeraet.Controls.Add(Me.Label13)
        Me.tpGeraet.Controls.Add(Me.Label12)
        Me.tpGeraet.Controls.Add(Me.txtHersteller)
        Me.tpGeraet.Controls.Add(Me.txtSN)
        Me.tpGeraet.Controls.Add(Me.txtTyp)
        Me.tpGeraet.Controls.Add(Me.txtModell)
        Me.tpGeraet.Location = New System.Drawing.Point(4, 22)
        Me.tpGeraet.Name = "tpGeraet"
        Me.tpGeraet.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeraet.Size = New System.Drawing.Size(276, 153)
        Me.tpGeraet.TabIndex = 0
        Me.tpGeraet.Text = "Gerätedaten"
        Me.tpGeraet.UseVisualStyleBackColor = true
        '
        'tpSonstiges
        '
        Me.tpSonstiges.Controls.Add(Me.txtRefNr)
        Me.tpSonstiges.Controls.Add(Me.Label4)
        Me.tpSonstiges.Controls.Add(Me.txtPaketcode)
        Me.tpSonstiges.Controls.Add(Me.Label17)
        Me.tpSonstiges.Controls.Add(Me.txtEingangDurch)
        Me.tpSonstiges.Controls.Add(Me.Label16)
        Me.tpSonstiges.Location = New System.Drawing.Point(4, 22)
        Me.tpSonstiges.Name = "tpSonstiges"
        Me.tpSonstiges.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSonstiges.Size = New System.Drawing.Size(276, 153)
        Me.tpSonstiges.TabIndex = 1
        Me.tpSonstiges.Text = "Sonstiges"
        Me.tpSonstiges.UseVisualStyleBackColor = true
        '
        'frmAuftrag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1120, 573)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tcAuftrag)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmAuftrag"
        Me.Text = "Auftrag"
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.tpStatus.ResumeLayout(false)
        Me.tpStatus.PerformLayout
        Me.tpAuftrag.ResumeLayout(false)
        Me.tpAuftrag.PerformLayout
        Me.GroupBox7.ResumeLayout(false)
        Me.GroupBox7.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.tcAuftrag.ResumeLayout(false)
        Me.TabKva.ResumeLayout(false)
        Me.TabKva.PerformLayout
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        Me.tpReparatur.ResumeLayout(false)
        Me.tpReparatur.PerformLayout
        Me.GroupBox6.ResumeLayout(false)
        Me.GroupBox6.PerformLayout
        Me.tpDateien.ResumeLayout(false)
        Me.MenuKVA.ResumeLayout(false)
        Me.MenuREP.ResumeLayout(false)
        Me.MenuDatei.ResumeLayout(false)
        Me.TabControl1.ResumeLayout(false)
        Me.tpRGAdresse.ResumeLayout(false)
        Me.tpRGAdresse.PerformLayout
        Me.tpLSAdresse.ResumeLayout(false)
        Me.tpLSAdresse.PerformLayout
        Me.TabControl2.ResumeLayout(false)
        Me.tpGeraet.ResumeLayout(false)
        Me.tpGeraet.PerformLayout
        Me.tpSonstiges.ResumeLayout(false)
        Me.tpSonstiges.PerformLayout
        Me.ResumeLayout(false)

    End Sub
End Class
