<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWizBerichtCobraSuche
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang der Basisklasse und reinigt die Komponentenliste.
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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWizBerichtCobraSuche))
		Me.WizardStatistikenErstellen = New GNWizardFrameWork.WizardTemplate()
		Me.WizPageWillkommen = New GNWizardFrameWork.WizardPage()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.lblwillKommen = New System.Windows.Forms.Label()
		Me.PicBoxWillkommen = New System.Windows.Forms.PictureBox()
		Me.WizPageDbWaehlen = New GNWizardFrameWork.WizardPage()
		Me.PictureBox2 = New System.Windows.Forms.PictureBox()
		Me.lblArchivDbWaehlen = New System.Windows.Forms.Label()
		Me.PicBezeichnung = New System.Windows.Forms.PictureBox()
		Me.cmbArchiveDb = New System.Windows.Forms.ComboBox()
		Me.PicArchivDb = New System.Windows.Forms.PictureBox()
		Me.lblBezeichnung = New System.Windows.Forms.Label()
		Me.txtBezeichnung = New System.Windows.Forms.TextBox()
		Me.WizPageSchlagwoerterWaehlen = New GNWizardFrameWork.WizardPage()
		Me.btRunter = New System.Windows.Forms.Button()
		Me.btHoch = New System.Windows.Forms.Button()
		Me.btRechtsLinks = New System.Windows.Forms.Button()
		Me.btLinksRechts = New System.Windows.Forms.Button()
		Me.lstgewaehlteSchlagwoerter = New System.Windows.Forms.ListBox()
		Me.lstAlleSchlagwoerter = New System.Windows.Forms.ListBox()
		Me.lblDokklassewaehlen = New System.Windows.Forms.Label()
		Me.PicDokKlasse = New System.Windows.Forms.PictureBox()
		Me.cmbDokumentenklasse = New System.Windows.Forms.ComboBox()
		Me.lblSchlagwortHinweis = New System.Windows.Forms.Label()
		Me.WizPageFilter = New GNWizardFrameWork.WizardPage()
		Me.GrpDatagridview = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmbDokumentenfeld = New System.Windows.Forms.ComboBox()
		Me.WizPageOptionen = New GNWizardFrameWork.WizardPage()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.chkBoxSuchStatistikAktiv = New System.Windows.Forms.CheckBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.lblSchlagwortDatum = New System.Windows.Forms.Label()
		Me.cmbDatumsfeld = New System.Windows.Forms.ComboBox()
		Me.ChkDatumsFilter = New System.Windows.Forms.CheckBox()
		Me.WizPageSpaltenTyp = New GNWizardFrameWork.WizardPage()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.DgvSpaltenTyp = New System.Windows.Forms.DataGridView()
		Me.lblSpaltenTypHinweis = New System.Windows.Forms.Label()
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.WizardStatistikenErstellen.SuspendLayout()
		Me.WizPageWillkommen.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PicBoxWillkommen, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.WizPageDbWaehlen.SuspendLayout()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PicBezeichnung, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PicArchivDb, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.WizPageSchlagwoerterWaehlen.SuspendLayout()
		CType(Me.PicDokKlasse, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.WizPageFilter.SuspendLayout()
		Me.GrpDatagridview.SuspendLayout()
		Me.WizPageOptionen.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.WizPageSpaltenTyp.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		CType(Me.DgvSpaltenTyp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'WizardStatistikenErstellen
		'
		Me.WizardStatistikenErstellen.BannerImage = Nothing
		Me.WizardStatistikenErstellen.Controls.Add(Me.WizPageWillkommen)
		Me.WizardStatistikenErstellen.Controls.Add(Me.WizPageDbWaehlen)
		Me.WizardStatistikenErstellen.Controls.Add(Me.WizPageSchlagwoerterWaehlen)
		Me.WizardStatistikenErstellen.Controls.Add(Me.WizPageFilter)
		Me.WizardStatistikenErstellen.Controls.Add(Me.WizPageOptionen)
		Me.WizardStatistikenErstellen.Controls.Add(Me.WizPageSpaltenTyp)
		Me.WizardStatistikenErstellen.Dock = System.Windows.Forms.DockStyle.Fill
		Me.WizardStatistikenErstellen.Location = New System.Drawing.Point(0, 0)
		Me.WizardStatistikenErstellen.Name = "WizardStatistikenErstellen"
		Me.WizardStatistikenErstellen.Pages.Add(Me.WizPageWillkommen)
		Me.WizardStatistikenErstellen.Pages.Add(Me.WizPageDbWaehlen)
		Me.WizardStatistikenErstellen.Pages.Add(Me.WizPageSchlagwoerterWaehlen)
		Me.WizardStatistikenErstellen.Pages.Add(Me.WizPageSpaltenTyp)
		Me.WizardStatistikenErstellen.Pages.Add(Me.WizPageFilter)
		Me.WizardStatistikenErstellen.Pages.Add(Me.WizPageOptionen)
		Me.WizardStatistikenErstellen.Size = New System.Drawing.Size(543, 478)
		Me.WizardStatistikenErstellen.StartItemIndex = 0
		Me.WizardStatistikenErstellen.TabIndex = 0
		'
		'WizPageWillkommen
		'
		Me.WizPageWillkommen.BackColor = System.Drawing.SystemColors.Window
		Me.WizPageWillkommen.Controls.Add(Me.PictureBox1)
		Me.WizPageWillkommen.Controls.Add(Me.lblwillKommen)
		Me.WizPageWillkommen.Controls.Add(Me.PicBoxWillkommen)
		Me.WizPageWillkommen.HasCancelButton = True
		Me.WizPageWillkommen.HasFinishButton = False
		Me.WizPageWillkommen.HasNextButton = False
		Me.WizPageWillkommen.HasPreviousButton = False
		Me.WizPageWillkommen.HeaderCaption = "Neue Berichte für Cobra SUCHE Menü anlegen"
		Me.WizPageWillkommen.Location = New System.Drawing.Point(0, 56)
		Me.WizPageWillkommen.Name = "WizPageWillkommen"
		Me.WizPageWillkommen.PageStyle = GNWizardFrameWork.PageStyle.Standard
		Me.WizPageWillkommen.Size = New System.Drawing.Size(543, 382)
		Me.WizPageWillkommen.SubHeaderCaption = "Schritt Eins"
		Me.WizPageWillkommen.TabIndex = 4
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(-4, -2)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(201, 386)
		Me.PictureBox1.TabIndex = 4
		Me.PictureBox1.TabStop = False
		'
		'lblwillKommen
		'
		Me.lblwillKommen.Location = New System.Drawing.Point(220, 63)
		Me.lblwillKommen.Name = "lblwillKommen"
		Me.lblwillKommen.Size = New System.Drawing.Size(324, 193)
		Me.lblwillKommen.TabIndex = 3
		Me.lblwillKommen.Text = "Label1"
		'
		'PicBoxWillkommen
		'
		Me.PicBoxWillkommen.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
		Me.PicBoxWillkommen.Location = New System.Drawing.Point(309, 310)
		Me.PicBoxWillkommen.Name = "PicBoxWillkommen"
		Me.PicBoxWillkommen.Size = New System.Drawing.Size(233, 60)
		Me.PicBoxWillkommen.TabIndex = 2
		Me.PicBoxWillkommen.TabStop = False
		'
		'WizPageDbWaehlen
		'
		Me.WizPageDbWaehlen.BackColor = System.Drawing.SystemColors.Window
		Me.WizPageDbWaehlen.Controls.Add(Me.PictureBox2)
		Me.WizPageDbWaehlen.Controls.Add(Me.lblArchivDbWaehlen)
		Me.WizPageDbWaehlen.Controls.Add(Me.PicBezeichnung)
		Me.WizPageDbWaehlen.Controls.Add(Me.cmbArchiveDb)
		Me.WizPageDbWaehlen.Controls.Add(Me.PicArchivDb)
		Me.WizPageDbWaehlen.Controls.Add(Me.lblBezeichnung)
		Me.WizPageDbWaehlen.Controls.Add(Me.txtBezeichnung)
		Me.WizPageDbWaehlen.HasCancelButton = True
		Me.WizPageDbWaehlen.HasFinishButton = False
		Me.WizPageDbWaehlen.HasNextButton = False
		Me.WizPageDbWaehlen.HasPreviousButton = False
		Me.WizPageDbWaehlen.HeaderCaption = "Bezeichnung, Bibliothek und Dokumentenklasse wählen"
		Me.WizPageDbWaehlen.Location = New System.Drawing.Point(0, 56)
		Me.WizPageDbWaehlen.Name = "WizPageDbWaehlen"
		Me.WizPageDbWaehlen.PageStyle = GNWizardFrameWork.PageStyle.Standard
		Me.WizPageDbWaehlen.Size = New System.Drawing.Size(543, 382)
		Me.WizPageDbWaehlen.SubHeaderCaption = "Schritt Eins"
		Me.WizPageDbWaehlen.TabIndex = 5
		'
		'PictureBox2
		'
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(-1, 0)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(196, 381)
		Me.PictureBox2.TabIndex = 8
		Me.PictureBox2.TabStop = False
		'
		'lblArchivDbWaehlen
		'
		Me.lblArchivDbWaehlen.AutoSize = True
		Me.lblArchivDbWaehlen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblArchivDbWaehlen.Location = New System.Drawing.Point(215, 164)
		Me.lblArchivDbWaehlen.Name = "lblArchivDbWaehlen"
		Me.lblArchivDbWaehlen.Size = New System.Drawing.Size(87, 13)
		Me.lblArchivDbWaehlen.TabIndex = 7
		Me.lblArchivDbWaehlen.Text = "Bibliothek wählen"
		'
		'PicBezeichnung
		'
		Me.PicBezeichnung.Location = New System.Drawing.Point(526, 91)
		Me.PicBezeichnung.Name = "PicBezeichnung"
		Me.PicBezeichnung.Size = New System.Drawing.Size(20, 20)
		Me.PicBezeichnung.TabIndex = 5
		Me.PicBezeichnung.TabStop = False
		'
		'cmbArchiveDb
		'
		Me.cmbArchiveDb.FormattingEnabled = True
		Me.cmbArchiveDb.Location = New System.Drawing.Point(218, 192)
		Me.cmbArchiveDb.Name = "cmbArchiveDb"
		Me.cmbArchiveDb.Size = New System.Drawing.Size(302, 21)
		Me.cmbArchiveDb.TabIndex = 4
		'
		'PicArchivDb
		'
		Me.PicArchivDb.Location = New System.Drawing.Point(526, 192)
		Me.PicArchivDb.Name = "PicArchivDb"
		Me.PicArchivDb.Size = New System.Drawing.Size(20, 20)
		Me.PicArchivDb.TabIndex = 3
		Me.PicArchivDb.TabStop = False
		'
		'lblBezeichnung
		'
		Me.lblBezeichnung.AutoSize = True
		Me.lblBezeichnung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBezeichnung.Location = New System.Drawing.Point(215, 66)
		Me.lblBezeichnung.Name = "lblBezeichnung"
		Me.lblBezeichnung.Size = New System.Drawing.Size(172, 13)
		Me.lblBezeichnung.TabIndex = 2
		Me.lblBezeichnung.Text = "Geben Sie einen Namen ein"
		'
		'txtBezeichnung
		'
		Me.txtBezeichnung.Location = New System.Drawing.Point(218, 91)
		Me.txtBezeichnung.MaxLength = 25
		Me.txtBezeichnung.Name = "txtBezeichnung"
		Me.txtBezeichnung.Size = New System.Drawing.Size(302, 20)
		Me.txtBezeichnung.TabIndex = 0
		'
		'WizPageSchlagwoerterWaehlen
		'
		Me.WizPageSchlagwoerterWaehlen.BackColor = System.Drawing.SystemColors.Window
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.btRunter)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.btHoch)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.btRechtsLinks)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.btLinksRechts)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.lstgewaehlteSchlagwoerter)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.lstAlleSchlagwoerter)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.lblDokklassewaehlen)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.PicDokKlasse)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.cmbDokumentenklasse)
		Me.WizPageSchlagwoerterWaehlen.Controls.Add(Me.lblSchlagwortHinweis)
		Me.WizPageSchlagwoerterWaehlen.HasCancelButton = True
		Me.WizPageSchlagwoerterWaehlen.HasFinishButton = False
		Me.WizPageSchlagwoerterWaehlen.HasNextButton = False
		Me.WizPageSchlagwoerterWaehlen.HasPreviousButton = False
		Me.WizPageSchlagwoerterWaehlen.HeaderCaption = "Listenfelder auswählen"
		Me.WizPageSchlagwoerterWaehlen.Location = New System.Drawing.Point(0, 56)
		Me.WizPageSchlagwoerterWaehlen.Name = "WizPageSchlagwoerterWaehlen"
		Me.WizPageSchlagwoerterWaehlen.PageStyle = GNWizardFrameWork.PageStyle.Standard
		Me.WizPageSchlagwoerterWaehlen.Size = New System.Drawing.Size(543, 382)
		Me.WizPageSchlagwoerterWaehlen.SubHeaderCaption = "Schritt Eins"
		Me.WizPageSchlagwoerterWaehlen.TabIndex = 6
		'
		'btRunter
		'
		Me.btRunter.Image = Global.ProjectResources.AppResources.Logo_ClearCache()
		Me.btRunter.Location = New System.Drawing.Point(476, 172)
		Me.btRunter.Name = "btRunter"
		Me.btRunter.Size = New System.Drawing.Size(36, 28)
		Me.btRunter.TabIndex = 12
		Me.btRunter.UseVisualStyleBackColor = True
		'
		'btHoch
		'
		Me.btHoch.Image = Global.ProjectResources.AppResources.Logo_Info()
		Me.btHoch.Location = New System.Drawing.Point(477, 138)
		Me.btHoch.Name = "btHoch"
		Me.btHoch.Size = New System.Drawing.Size(36, 28)
		Me.btHoch.TabIndex = 11
		Me.btHoch.Text = "<"
		Me.btHoch.UseVisualStyleBackColor = True
		'
		'btRechtsLinks
		'
		Me.btRechtsLinks.Image = CType(resources.GetObject("btRechtsLinks.Image"), System.Drawing.Image)
		Me.btRechtsLinks.Location = New System.Drawing.Point(213, 172)
		Me.btRechtsLinks.Name = "btRechtsLinks"
		Me.btRechtsLinks.Size = New System.Drawing.Size(36, 28)
		Me.btRechtsLinks.TabIndex = 10
		Me.btRechtsLinks.Text = "<<"
		Me.btRechtsLinks.UseVisualStyleBackColor = True
		'
		'btLinksRechts
		'
		Me.btLinksRechts.Image = Global.ProjectResources.AppResources.Logo_Gruppen_Bearbeiten()
		Me.btLinksRechts.Location = New System.Drawing.Point(213, 138)
		Me.btLinksRechts.Name = "btLinksRechts"
		Me.btLinksRechts.Size = New System.Drawing.Size(36, 28)
		Me.btLinksRechts.TabIndex = 9
		Me.btLinksRechts.Text = "<"
		Me.btLinksRechts.UseVisualStyleBackColor = True
		'
		'lstgewaehlteSchlagwoerter
		'
		Me.lstgewaehlteSchlagwoerter.FormattingEnabled = True
		Me.lstgewaehlteSchlagwoerter.Location = New System.Drawing.Point(263, 87)
		Me.lstgewaehlteSchlagwoerter.Name = "lstgewaehlteSchlagwoerter"
		Me.lstgewaehlteSchlagwoerter.Size = New System.Drawing.Size(205, 186)
		Me.lstgewaehlteSchlagwoerter.TabIndex = 8
		'
		'lstAlleSchlagwoerter
		'
		Me.lstAlleSchlagwoerter.FormattingEnabled = True
		Me.lstAlleSchlagwoerter.Location = New System.Drawing.Point(18, 87)
		Me.lstAlleSchlagwoerter.Name = "lstAlleSchlagwoerter"
		Me.lstAlleSchlagwoerter.Size = New System.Drawing.Size(190, 186)
		Me.lstAlleSchlagwoerter.TabIndex = 7
		'
		'lblDokklassewaehlen
		'
		Me.lblDokklassewaehlen.AutoSize = True
		Me.lblDokklassewaehlen.Location = New System.Drawing.Point(18, 19)
		Me.lblDokklassewaehlen.Name = "lblDokklassewaehlen"
		Me.lblDokklassewaehlen.Size = New System.Drawing.Size(135, 13)
		Me.lblDokklassewaehlen.TabIndex = 6
		Me.lblDokklassewaehlen.Text = "Dokumentenklasse wählen"
		'
		'PicDokKlasse
		'
		Me.PicDokKlasse.Location = New System.Drawing.Point(220, 37)
		Me.PicDokKlasse.Name = "PicDokKlasse"
		Me.PicDokKlasse.Size = New System.Drawing.Size(20, 20)
		Me.PicDokKlasse.TabIndex = 5
		Me.PicDokKlasse.TabStop = False
		'
		'cmbDokumentenklasse
		'
		Me.cmbDokumentenklasse.FormattingEnabled = True
		Me.cmbDokumentenklasse.Location = New System.Drawing.Point(18, 37)
		Me.cmbDokumentenklasse.Name = "cmbDokumentenklasse"
		Me.cmbDokumentenklasse.Size = New System.Drawing.Size(190, 21)
		Me.cmbDokumentenklasse.TabIndex = 4
		'
		'lblSchlagwortHinweis
		'
		Me.lblSchlagwortHinweis.Location = New System.Drawing.Point(10, 295)
		Me.lblSchlagwortHinweis.Name = "lblSchlagwortHinweis"
		Me.lblSchlagwortHinweis.Size = New System.Drawing.Size(494, 32)
		Me.lblSchlagwortHinweis.TabIndex = 0
		Me.lblSchlagwortHinweis.Text = "Label1"
		'
		'WizPageFilter
		'
		Me.WizPageFilter.BackColor = System.Drawing.SystemColors.Window
		Me.WizPageFilter.Controls.Add(Me.GrpDatagridview)
		Me.WizPageFilter.HasCancelButton = True
		Me.WizPageFilter.HasFinishButton = False
		Me.WizPageFilter.HasNextButton = False
		Me.WizPageFilter.HasPreviousButton = False
		Me.WizPageFilter.HeaderCaption = "Datenbankfeldnamen für Berichtssuchfeld festlegen"
		Me.WizPageFilter.Location = New System.Drawing.Point(0, 56)
		Me.WizPageFilter.Name = "WizPageFilter"
		Me.WizPageFilter.PageStyle = GNWizardFrameWork.PageStyle.Standard
		Me.WizPageFilter.Size = New System.Drawing.Size(543, 382)
		Me.WizPageFilter.SubHeaderCaption = "Schritt Eins"
		Me.WizPageFilter.TabIndex = 7
		'
		'GrpDatagridview
		'
		Me.GrpDatagridview.Controls.Add(Me.Label1)
		Me.GrpDatagridview.Controls.Add(Me.cmbDokumentenfeld)
		Me.GrpDatagridview.Dock = System.Windows.Forms.DockStyle.Top
		Me.GrpDatagridview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GrpDatagridview.Location = New System.Drawing.Point(0, 0)
		Me.GrpDatagridview.Name = "GrpDatagridview"
		Me.GrpDatagridview.Size = New System.Drawing.Size(543, 379)
		Me.GrpDatagridview.TabIndex = 5
		Me.GrpDatagridview.TabStop = False
		Me.GrpDatagridview.Text = "Dokumentenfeldname für Berichtssuchfeld festlegen"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(37, 67)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(85, 13)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Datenbankfeld:"
		'
		'cmbDokumentenfeld
		'
		Me.cmbDokumentenfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbDokumentenfeld.FormattingEnabled = True
		Me.cmbDokumentenfeld.Location = New System.Drawing.Point(174, 64)
		Me.cmbDokumentenfeld.Name = "cmbDokumentenfeld"
		Me.cmbDokumentenfeld.Size = New System.Drawing.Size(256, 21)
		Me.cmbDokumentenfeld.TabIndex = 0
		'
		'WizPageOptionen
		'
		Me.WizPageOptionen.BackColor = System.Drawing.SystemColors.Window
		Me.WizPageOptionen.Controls.Add(Me.GroupBox3)
		Me.WizPageOptionen.Controls.Add(Me.GroupBox1)
		Me.WizPageOptionen.HasCancelButton = True
		Me.WizPageOptionen.HasFinishButton = False
		Me.WizPageOptionen.HasNextButton = False
		Me.WizPageOptionen.HasPreviousButton = False
		Me.WizPageOptionen.HeaderCaption = "Top Container für Search-Ini festlegen"
		Me.WizPageOptionen.Location = New System.Drawing.Point(0, 56)
		Me.WizPageOptionen.Name = "WizPageOptionen"
		Me.WizPageOptionen.PageStyle = GNWizardFrameWork.PageStyle.Standard
		Me.WizPageOptionen.Size = New System.Drawing.Size(543, 382)
		Me.WizPageOptionen.SubHeaderCaption = "Schritt Eins"
		Me.WizPageOptionen.TabIndex = 8
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.chkBoxSuchStatistikAktiv)
		Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox3.Location = New System.Drawing.Point(26, 155)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(508, 100)
		Me.GroupBox3.TabIndex = 1
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Suchstatistik aktivieren"
		'
		'chkBoxSuchStatistikAktiv
		'
		Me.chkBoxSuchStatistikAktiv.AutoSize = True
		Me.chkBoxSuchStatistikAktiv.Checked = True
		Me.chkBoxSuchStatistikAktiv.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkBoxSuchStatistikAktiv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBoxSuchStatistikAktiv.Location = New System.Drawing.Point(75, 39)
		Me.chkBoxSuchStatistikAktiv.Name = "chkBoxSuchStatistikAktiv"
		Me.chkBoxSuchStatistikAktiv.Size = New System.Drawing.Size(108, 17)
		Me.chkBoxSuchStatistikAktiv.TabIndex = 0
		Me.chkBoxSuchStatistikAktiv.Text = "suche aktivieren"
		Me.chkBoxSuchStatistikAktiv.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.lblSchlagwortDatum)
		Me.GroupBox1.Controls.Add(Me.cmbDatumsfeld)
		Me.GroupBox1.Controls.Add(Me.ChkDatumsFilter)
		Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(26, 29)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(508, 84)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Datumsfeldfilter"
		'
		'lblSchlagwortDatum
		'
		Me.lblSchlagwortDatum.AutoSize = True
		Me.lblSchlagwortDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSchlagwortDatum.Location = New System.Drawing.Point(77, 55)
		Me.lblSchlagwortDatum.Name = "lblSchlagwortDatum"
		Me.lblSchlagwortDatum.Size = New System.Drawing.Size(97, 13)
		Me.lblSchlagwortDatum.TabIndex = 2
		Me.lblSchlagwortDatum.Text = "Datumsschlagwort:"
		'
		'cmbDatumsfeld
		'
		Me.cmbDatumsfeld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbDatumsfeld.Enabled = False
		Me.cmbDatumsfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbDatumsfeld.FormattingEnabled = True
		Me.cmbDatumsfeld.Location = New System.Drawing.Point(189, 47)
		Me.cmbDatumsfeld.Name = "cmbDatumsfeld"
		Me.cmbDatumsfeld.Size = New System.Drawing.Size(293, 21)
		Me.cmbDatumsfeld.TabIndex = 1
		'
		'ChkDatumsFilter
		'
		Me.ChkDatumsFilter.AutoSize = True
		Me.ChkDatumsFilter.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ChkDatumsFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ChkDatumsFilter.Location = New System.Drawing.Point(75, 26)
		Me.ChkDatumsFilter.Name = "ChkDatumsFilter"
		Me.ChkDatumsFilter.Size = New System.Drawing.Size(130, 17)
		Me.ChkDatumsFilter.TabIndex = 0
		Me.ChkDatumsFilter.Text = "Datumsbereich filtern:"
		Me.ChkDatumsFilter.TextAlign = System.Drawing.ContentAlignment.BottomRight
		Me.ChkDatumsFilter.UseVisualStyleBackColor = True
		'
		'WizPageSpaltenTyp
		'
		Me.WizPageSpaltenTyp.BackColor = System.Drawing.SystemColors.Window
		Me.WizPageSpaltenTyp.Controls.Add(Me.GroupBox2)
		Me.WizPageSpaltenTyp.Controls.Add(Me.lblSpaltenTypHinweis)
		Me.WizPageSpaltenTyp.HasCancelButton = True
		Me.WizPageSpaltenTyp.HasFinishButton = False
		Me.WizPageSpaltenTyp.HasNextButton = False
		Me.WizPageSpaltenTyp.HasPreviousButton = False
		Me.WizPageSpaltenTyp.HeaderCaption = "Datentyp zuweisen"
		Me.WizPageSpaltenTyp.Location = New System.Drawing.Point(0, 56)
		Me.WizPageSpaltenTyp.Name = "WizPageSpaltenTyp"
		Me.WizPageSpaltenTyp.PageStyle = GNWizardFrameWork.PageStyle.Standard
		Me.WizPageSpaltenTyp.Size = New System.Drawing.Size(543, 382)
		Me.WizPageSpaltenTyp.SubHeaderCaption = "Schritt Eins"
		Me.WizPageSpaltenTyp.TabIndex = 10
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.DgvSpaltenTyp)
		Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
		Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(543, 205)
		Me.GroupBox2.TabIndex = 4
		Me.GroupBox2.TabStop = False
		'
		'DgvSpaltenTyp
		'
		Me.DgvSpaltenTyp.BackgroundColor = System.Drawing.SystemColors.Window
		Me.DgvSpaltenTyp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DgvSpaltenTyp.Location = New System.Drawing.Point(13, 18)
		Me.DgvSpaltenTyp.Name = "DgvSpaltenTyp"
		Me.DgvSpaltenTyp.Size = New System.Drawing.Size(515, 181)
		Me.DgvSpaltenTyp.TabIndex = 3
		'
		'lblSpaltenTypHinweis
		'
		Me.lblSpaltenTypHinweis.Location = New System.Drawing.Point(16, 240)
		Me.lblSpaltenTypHinweis.Name = "lblSpaltenTypHinweis"
		Me.lblSpaltenTypHinweis.Size = New System.Drawing.Size(512, 102)
		Me.lblSpaltenTypHinweis.TabIndex = 3
		Me.lblSpaltenTypHinweis.Text = "Label1"
		'
		'ErrorProvider1
		'
		Me.ErrorProvider1.ContainerControl = Me
		'
		'HelpProvider1
		'
		Me.HelpProvider1.HelpNamespace = "Cobra_server.chm"
		'
		'FrmWizBerichtCobraSuche
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(543, 478)
		Me.Controls.Add(Me.WizardStatistikenErstellen)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Name = "FrmWizBerichtCobraSuche"
		Me.Text = "Berichtstellung SuchMenü erstellen"
		Me.WizardStatistikenErstellen.ResumeLayout(False)
		Me.WizPageWillkommen.ResumeLayout(False)
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PicBoxWillkommen, System.ComponentModel.ISupportInitialize).EndInit()
		Me.WizPageDbWaehlen.ResumeLayout(False)
		Me.WizPageDbWaehlen.PerformLayout()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PicBezeichnung, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PicArchivDb, System.ComponentModel.ISupportInitialize).EndInit()
		Me.WizPageSchlagwoerterWaehlen.ResumeLayout(False)
		Me.WizPageSchlagwoerterWaehlen.PerformLayout()
		CType(Me.PicDokKlasse, System.ComponentModel.ISupportInitialize).EndInit()
		Me.WizPageFilter.ResumeLayout(False)
		Me.GrpDatagridview.ResumeLayout(False)
		Me.GrpDatagridview.PerformLayout()
		Me.WizPageOptionen.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.WizPageSpaltenTyp.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		CType(Me.DgvSpaltenTyp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents WizardStatistikenErstellen As GNWizardFrameWork.WizardTemplate
    Friend WithEvents WizPageWillkommen As GNWizardFrameWork.WizardPage
    Friend WithEvents WizPageDbWaehlen As GNWizardFrameWork.WizardPage
    Friend WithEvents WizPageSchlagwoerterWaehlen As GNWizardFrameWork.WizardPage
    Friend WithEvents WizPageFilter As GNWizardFrameWork.WizardPage
    Friend WithEvents WizPageOptionen As GNWizardFrameWork.WizardPage
    Friend WithEvents lblBezeichnung As System.Windows.Forms.Label
    Friend WithEvents txtBezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents PicArchivDb As System.Windows.Forms.PictureBox
    Friend WithEvents lblArchivDbWaehlen As System.Windows.Forms.Label
    Friend WithEvents PicBezeichnung As System.Windows.Forms.PictureBox
    Friend WithEvents cmbArchiveDb As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btRechtsLinks As System.Windows.Forms.Button
    Friend WithEvents btLinksRechts As System.Windows.Forms.Button
    Friend WithEvents lstgewaehlteSchlagwoerter As System.Windows.Forms.ListBox
    Friend WithEvents lstAlleSchlagwoerter As System.Windows.Forms.ListBox
    Friend WithEvents lblDokklassewaehlen As System.Windows.Forms.Label
    Friend WithEvents PicDokKlasse As System.Windows.Forms.PictureBox
    Friend WithEvents cmbDokumentenklasse As System.Windows.Forms.ComboBox
    Friend WithEvents lblSchlagwortHinweis As System.Windows.Forms.Label
    Friend WithEvents btRunter As System.Windows.Forms.Button
    Friend WithEvents btHoch As System.Windows.Forms.Button
    Friend WithEvents GrpDatagridview As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSchlagwortDatum As System.Windows.Forms.Label
    Friend WithEvents cmbDatumsfeld As System.Windows.Forms.ComboBox
    Friend WithEvents ChkDatumsFilter As System.Windows.Forms.CheckBox
    Friend WithEvents PicBoxWillkommen As System.Windows.Forms.PictureBox
    Friend WithEvents WizPageSpaltenTyp As GNWizardFrameWork.WizardPage
    Friend WithEvents lblSpaltenTypHinweis As System.Windows.Forms.Label
    Friend WithEvents lblwillKommen As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DgvSpaltenTyp As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBoxSuchStatistikAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDokumentenfeld As System.Windows.Forms.ComboBox
End Class
