<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainConfig
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainConfig))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabUebersicht = New System.Windows.Forms.TabPage()
        Me.lblcobraVersionNummer = New System.Windows.Forms.Label()
        Me.lblnfoTextvonHttp = New System.Windows.Forms.Label()
        Me.PicHelp = New System.Windows.Forms.PictureBox()
        Me.llHelpDesk = New System.Windows.Forms.LinkLabel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblProviderVersion = New System.Windows.Forms.Label()
        Me.lblVelbenorVersions = New System.Windows.Forms.Label()
        Me.lblCobraVersion = New System.Windows.Forms.Label()
        Me.lblProvider = New System.Windows.Forms.Label()
        Me.lblVelbenorName = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TabDokfelder = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btDokConBearbeiten = New System.Windows.Forms.Button()
        Me.btDokWizard = New System.Windows.Forms.Button()
        Me.lblDokumentfeldTitle = New System.Windows.Forms.Label()
        Me.lstBoxCobraTabellen = New System.Windows.Forms.ListBox()
        Me.grpConfigDetails = New System.Windows.Forms.GroupBox()
        Me.txtFeldInfos = New System.Windows.Forms.TextBox()
        Me.TabStatistiken = New System.Windows.Forms.TabPage()
        Me.lblStatistikListbox = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GrpStatistikConfig = New System.Windows.Forms.GroupBox()
        Me.txtStatistikInfo = New System.Windows.Forms.TextBox()
        Me.btStatistikLoeschen = New System.Windows.Forms.Button()
        Me.btStatitikBearbeiten = New System.Windows.Forms.Button()
        Me.btStatitikNeu = New System.Windows.Forms.Button()
        Me.LstKonfigurierteStatistiken = New System.Windows.Forms.ListBox()
        Me.TabUser = New System.Windows.Forms.TabPage()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblcobraLongname = New System.Windows.Forms.Label()
        Me.txtInxPasswort = New System.Windows.Forms.TextBox()
        Me.txtInxUser = New System.Windows.Forms.TextBox()
        Me.btBenutzerspeichern = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpvelbenorSchlagwoerter = New System.Windows.Forms.GroupBox()
        Me.LstBoxcobraUser = New System.Windows.Forms.ListBox()
        Me.TabUeber = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.FormInfo = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.PicBoxVelbenor = New System.Windows.Forms.PictureBox()
        Me.PicZALBEFENLogo = New System.Windows.Forms.PictureBox()
        Me.btSchliessen = New System.Windows.Forms.Button()
        Me.oHelp = New System.Windows.Forms.HelpProvider()
        Me.TabControl1.SuspendLayout()
        Me.TabUebersicht.SuspendLayout()
        CType(Me.PicHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDokfelder.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConfigDetails.SuspendLayout()
        Me.TabStatistiken.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpStatistikConfig.SuspendLayout()
        Me.TabUser.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.grpvelbenorSchlagwoerter.SuspendLayout()
        Me.TabUeber.SuspendLayout()
        Me.TableLayoutPanel.SuspendLayout()
        CType(Me.PicBoxVelbenor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicZALBEFENLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabUebersicht)
        Me.TabControl1.Controls.Add(Me.TabDokfelder)
        Me.TabControl1.Controls.Add(Me.TabStatistiken)
        Me.TabControl1.Controls.Add(Me.TabUser)
        Me.TabControl1.Controls.Add(Me.TabUeber)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(686, 431)
        Me.TabControl1.TabIndex = 5
        '
        'TabUebersicht
        '
        Me.TabUebersicht.Controls.Add(Me.lblcobraVersionNummer)
        Me.TabUebersicht.Controls.Add(Me.lblnfoTextvonHttp)
        Me.TabUebersicht.Controls.Add(Me.PicHelp)
        Me.TabUebersicht.Controls.Add(Me.llHelpDesk)
        Me.TabUebersicht.Controls.Add(Me.PictureBox4)
        Me.TabUebersicht.Controls.Add(Me.lblProviderVersion)
        Me.TabUebersicht.Controls.Add(Me.lblVelbenorVersions)
        Me.TabUebersicht.Controls.Add(Me.lblCobraVersion)
        Me.TabUebersicht.Controls.Add(Me.lblProvider)
        Me.TabUebersicht.Controls.Add(Me.lblVelbenorName)
        Me.TabUebersicht.Controls.Add(Me.PictureBox3)
        Me.TabUebersicht.Location = New System.Drawing.Point(4, 22)
        Me.TabUebersicht.Name = "TabUebersicht"
        Me.TabUebersicht.Size = New System.Drawing.Size(678, 405)
        Me.TabUebersicht.TabIndex = 4
        Me.TabUebersicht.Text = "Übersicht"
        Me.TabUebersicht.UseVisualStyleBackColor = True
        '
        'lblcobraVersionNummer
        '
        Me.lblcobraVersionNummer.AutoSize = True
        Me.lblcobraVersionNummer.Location = New System.Drawing.Point(45, 164)
        Me.lblcobraVersionNummer.Name = "lblcobraVersionNummer"
        Me.lblcobraVersionNummer.Size = New System.Drawing.Size(118, 13)
        Me.lblcobraVersionNummer.TabIndex = 26
        Me.lblcobraVersionNummer.Text = "lblcobraVersionNummer"
        '
        'lblnfoTextvonHttp
        '
        Me.lblnfoTextvonHttp.Location = New System.Drawing.Point(26, 356)
        Me.lblnfoTextvonHttp.Name = "lblnfoTextvonHttp"
        Me.lblnfoTextvonHttp.Size = New System.Drawing.Size(360, 46)
        Me.lblnfoTextvonHttp.TabIndex = 25
        '
        'PicHelp
        '
        Me.PicHelp.Image = Global.ProjectResources.AppResources.Logo_Bold()
        Me.PicHelp.Location = New System.Drawing.Point(640, 3)
        Me.PicHelp.Name = "PicHelp"
        Me.PicHelp.Size = New System.Drawing.Size(18, 20)
        Me.PicHelp.TabIndex = 23
        Me.PicHelp.TabStop = False
        '
        'llHelpDesk
        '
        Me.llHelpDesk.AutoSize = True
        Me.llHelpDesk.Location = New System.Drawing.Point(26, 200)
        Me.llHelpDesk.Name = "llHelpDesk"
        Me.llHelpDesk.Size = New System.Drawing.Size(56, 13)
        Me.llHelpDesk.TabIndex = 22
        Me.llHelpDesk.TabStop = True
        Me.llHelpDesk.Text = "Helpdesk"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Global.ProjectResources.AppResources.Logo_ArrowUp()
        Me.PictureBox4.Location = New System.Drawing.Point(275, 39)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(380, 265)
        Me.PictureBox4.TabIndex = 21
        Me.PictureBox4.TabStop = False
        '
        'lblProviderVersion
        '
        Me.lblProviderVersion.AutoSize = True
        Me.lblProviderVersion.Location = New System.Drawing.Point(45, 58)
        Me.lblProviderVersion.Name = "lblProviderVersion"
        Me.lblProviderVersion.Size = New System.Drawing.Size(91, 13)
        Me.lblProviderVersion.TabIndex = 20
        Me.lblProviderVersion.Text = "lblProviderVersion"
        '
        'lblVelbenorVersions
        '
        Me.lblVelbenorVersions.AutoSize = True
        Me.lblVelbenorVersions.Location = New System.Drawing.Point(45, 111)
        Me.lblVelbenorVersions.Name = "lblVelbenorVersions"
        Me.lblVelbenorVersions.Size = New System.Drawing.Size(98, 13)
        Me.lblVelbenorVersions.TabIndex = 18
        Me.lblVelbenorVersions.Text = "lblVelbenorVersions"
        '
        'lblCobraVersion
        '
        Me.lblCobraVersion.AutoSize = True
        Me.lblCobraVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCobraVersion.Location = New System.Drawing.Point(26, 139)
        Me.lblCobraVersion.Name = "lblCobraVersion"
        Me.lblCobraVersion.Size = New System.Drawing.Size(99, 13)
        Me.lblCobraVersion.TabIndex = 16
        Me.lblCobraVersion.Text = "lblCobraVersion"
        '
        'lblProvider
        '
        Me.lblProvider.AutoSize = True
        Me.lblProvider.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvider.Location = New System.Drawing.Point(26, 39)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.Size(67, 13)
        Me.lblProvider.TabIndex = 15
        Me.lblProvider.Text = "lblProvider"
        '
        'lblVelbenorName
        '
        Me.lblVelbenorName.AutoSize = True
        Me.lblVelbenorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVelbenorName.Location = New System.Drawing.Point(26, 89)
        Me.lblVelbenorName.Name = "lblVelbenorName"
        Me.lblVelbenorName.Size = New System.Drawing.Size(102, 13)
        Me.lblVelbenorName.TabIndex = 14
        Me.lblVelbenorName.Text = "lblVelbenorName"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PictureBox3.Location = New System.Drawing.Point(422, 325)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(236, 64)
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'TabDokfelder
        '
        Me.TabDokfelder.Controls.Add(Me.PictureBox1)
        Me.TabDokfelder.Controls.Add(Me.btDokConBearbeiten)
        Me.TabDokfelder.Controls.Add(Me.btDokWizard)
        Me.TabDokfelder.Controls.Add(Me.lblDokumentfeldTitle)
        Me.TabDokfelder.Controls.Add(Me.lstBoxCobraTabellen)
        Me.TabDokfelder.Controls.Add(Me.grpConfigDetails)
        Me.TabDokfelder.Location = New System.Drawing.Point(4, 22)
        Me.TabDokfelder.Name = "TabDokfelder"
        Me.TabDokfelder.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDokfelder.Size = New System.Drawing.Size(678, 405)
        Me.TabDokfelder.TabIndex = 0
        Me.TabDokfelder.Text = "Dokumentfelder"
        Me.TabDokfelder.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PictureBox1.Location = New System.Drawing.Point(422, 325)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(236, 64)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'btDokConBearbeiten
        '
        Me.btDokConBearbeiten.Location = New System.Drawing.Point(23, 357)
        Me.btDokConBearbeiten.Name = "btDokConBearbeiten"
        Me.btDokConBearbeiten.Size = New System.Drawing.Size(193, 23)
        Me.btDokConBearbeiten.TabIndex = 19
        Me.btDokConBearbeiten.Text = "Feld bearbeiten"
        Me.btDokConBearbeiten.UseVisualStyleBackColor = True
        '
        'btDokWizard
        '
        Me.btDokWizard.Location = New System.Drawing.Point(23, 325)
        Me.btDokWizard.Name = "btDokWizard"
        Me.btDokWizard.Size = New System.Drawing.Size(193, 23)
        Me.btDokWizard.TabIndex = 8
        Me.btDokWizard.Text = "Feld konfigurieren"
        Me.btDokWizard.UseVisualStyleBackColor = True
        '
        'lblDokumentfeldTitle
        '
        Me.lblDokumentfeldTitle.AutoSize = True
        Me.lblDokumentfeldTitle.Location = New System.Drawing.Point(20, 22)
        Me.lblDokumentfeldTitle.Name = "lblDokumentfeldTitle"
        Me.lblDokumentfeldTitle.Size = New System.Drawing.Size(94, 13)
        Me.lblDokumentfeldTitle.TabIndex = 18
        Me.lblDokumentfeldTitle.Text = "Dokumentfelder: "
        '
        'lstBoxCobraTabellen
        '
        Me.lstBoxCobraTabellen.FormattingEnabled = True
        Me.lstBoxCobraTabellen.Location = New System.Drawing.Point(23, 39)
        Me.lstBoxCobraTabellen.Name = "lstBoxCobraTabellen"
        Me.lstBoxCobraTabellen.Size = New System.Drawing.Size(193, 277)
        Me.lstBoxCobraTabellen.TabIndex = 17
        '
        'grpConfigDetails
        '
        Me.grpConfigDetails.Controls.Add(Me.txtFeldInfos)
        Me.grpConfigDetails.Location = New System.Drawing.Point(255, 22)
        Me.grpConfigDetails.Name = "grpConfigDetails"
        Me.grpConfigDetails.Size = New System.Drawing.Size(403, 294)
        Me.grpConfigDetails.TabIndex = 16
        Me.grpConfigDetails.TabStop = False
        Me.grpConfigDetails.Text = "Konfiguration"
        '
        'txtFeldInfos
        '
        Me.txtFeldInfos.Location = New System.Drawing.Point(7, 19)
        Me.txtFeldInfos.Multiline = True
        Me.txtFeldInfos.Name = "txtFeldInfos"
        Me.txtFeldInfos.ReadOnly = True
        Me.txtFeldInfos.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtFeldInfos.Size = New System.Drawing.Size(390, 259)
        Me.txtFeldInfos.TabIndex = 0
        '
        'TabStatistiken
        '
        Me.TabStatistiken.Controls.Add(Me.lblStatistikListbox)
        Me.TabStatistiken.Controls.Add(Me.PictureBox2)
        Me.TabStatistiken.Controls.Add(Me.GrpStatistikConfig)
        Me.TabStatistiken.Controls.Add(Me.btStatistikLoeschen)
        Me.TabStatistiken.Controls.Add(Me.btStatitikBearbeiten)
        Me.TabStatistiken.Controls.Add(Me.btStatitikNeu)
        Me.TabStatistiken.Controls.Add(Me.LstKonfigurierteStatistiken)
        Me.TabStatistiken.Location = New System.Drawing.Point(4, 22)
        Me.TabStatistiken.Name = "TabStatistiken"
        Me.TabStatistiken.Padding = New System.Windows.Forms.Padding(3)
        Me.TabStatistiken.Size = New System.Drawing.Size(678, 405)
        Me.TabStatistiken.TabIndex = 1
        Me.TabStatistiken.Text = "Statistiken"
        Me.TabStatistiken.UseVisualStyleBackColor = True
        '
        'lblStatistikListbox
        '
        Me.lblStatistikListbox.AutoSize = True
        Me.lblStatistikListbox.Location = New System.Drawing.Point(20, 24)
        Me.lblStatistikListbox.Name = "lblStatistikListbox"
        Me.lblStatistikListbox.Size = New System.Drawing.Size(132, 13)
        Me.lblStatistikListbox.TabIndex = 27
        Me.lblStatistikListbox.Text = "lblStatistikListbox: Version"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PictureBox2.Location = New System.Drawing.Point(422, 325)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(236, 64)
        Me.PictureBox2.TabIndex = 25
        Me.PictureBox2.TabStop = False
        '
        'GrpStatistikConfig
        '
        Me.GrpStatistikConfig.Controls.Add(Me.txtStatistikInfo)
        Me.GrpStatistikConfig.Location = New System.Drawing.Point(255, 22)
        Me.GrpStatistikConfig.Name = "GrpStatistikConfig"
        Me.GrpStatistikConfig.Size = New System.Drawing.Size(403, 261)
        Me.GrpStatistikConfig.TabIndex = 23
        Me.GrpStatistikConfig.TabStop = False
        Me.GrpStatistikConfig.Text = "Konfiguration"
        '
        'txtStatistikInfo
        '
        Me.txtStatistikInfo.Location = New System.Drawing.Point(7, 22)
        Me.txtStatistikInfo.Multiline = True
        Me.txtStatistikInfo.Name = "txtStatistikInfo"
        Me.txtStatistikInfo.ReadOnly = True
        Me.txtStatistikInfo.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtStatistikInfo.Size = New System.Drawing.Size(390, 226)
        Me.txtStatistikInfo.TabIndex = 0
        '
        'btStatistikLoeschen
        '
        Me.btStatistikLoeschen.Location = New System.Drawing.Point(23, 370)
        Me.btStatistikLoeschen.Name = "btStatistikLoeschen"
        Me.btStatistikLoeschen.Size = New System.Drawing.Size(193, 23)
        Me.btStatistikLoeschen.TabIndex = 22
        Me.btStatistikLoeschen.Text = "Statistik löschen"
        Me.btStatistikLoeschen.UseVisualStyleBackColor = True
        '
        'btStatitikBearbeiten
        '
        Me.btStatitikBearbeiten.Location = New System.Drawing.Point(23, 341)
        Me.btStatitikBearbeiten.Name = "btStatitikBearbeiten"
        Me.btStatitikBearbeiten.Size = New System.Drawing.Size(193, 23)
        Me.btStatitikBearbeiten.TabIndex = 21
        Me.btStatitikBearbeiten.Text = "Suche bearbeiten"
        Me.btStatitikBearbeiten.UseVisualStyleBackColor = True
        '
        'btStatitikNeu
        '
        Me.btStatitikNeu.Location = New System.Drawing.Point(23, 312)
        Me.btStatitikNeu.Name = "btStatitikNeu"
        Me.btStatitikNeu.Size = New System.Drawing.Size(193, 23)
        Me.btStatitikNeu.TabIndex = 20
        Me.btStatitikNeu.Text = "Neue Suche"
        Me.btStatitikNeu.UseVisualStyleBackColor = True
        '
        'LstKonfigurierteStatistiken
        '
        Me.LstKonfigurierteStatistiken.FormattingEnabled = True
        Me.LstKonfigurierteStatistiken.Location = New System.Drawing.Point(23, 41)
        Me.LstKonfigurierteStatistiken.Name = "LstKonfigurierteStatistiken"
        Me.LstKonfigurierteStatistiken.Size = New System.Drawing.Size(193, 264)
        Me.LstKonfigurierteStatistiken.TabIndex = 18
        '
        'TabUser
        '
        Me.TabUser.Controls.Add(Me.PictureBox6)
        Me.TabUser.Controls.Add(Me.GroupBox1)
        Me.TabUser.Location = New System.Drawing.Point(4, 22)
        Me.TabUser.Name = "TabUser"
        Me.TabUser.Size = New System.Drawing.Size(678, 405)
        Me.TabUser.TabIndex = 6
        Me.TabUser.Text = "Benutzer"
        Me.TabUser.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PictureBox6.Location = New System.Drawing.Point(423, 325)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(236, 64)
        Me.PictureBox6.TabIndex = 27
        Me.PictureBox6.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblcobraLongname)
        Me.GroupBox1.Controls.Add(Me.txtInxPasswort)
        Me.GroupBox1.Controls.Add(Me.txtInxUser)
        Me.GroupBox1.Controls.Add(Me.btBenutzerspeichern)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.grpvelbenorSchlagwoerter)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(617, 259)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cobra und Velbenor Zugangsdaten"
        '
        'lblcobraLongname
        '
        Me.lblcobraLongname.AutoSize = True
        Me.lblcobraLongname.Location = New System.Drawing.Point(229, 57)
        Me.lblcobraLongname.Name = "lblcobraLongname"
        Me.lblcobraLongname.Size = New System.Drawing.Size(122, 13)
        Me.lblcobraLongname.TabIndex = 27
        Me.lblcobraLongname.Text = "User: "
        '
        'txtInxPasswort
        '
        Me.txtInxPasswort.Location = New System.Drawing.Point(329, 159)
        Me.txtInxPasswort.Name = "txtInxPasswort"
        Me.txtInxPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtInxPasswort.Size = New System.Drawing.Size(193, 20)
        Me.txtInxPasswort.TabIndex = 26
        '
        'txtInxUser
        '
        Me.txtInxUser.Location = New System.Drawing.Point(330, 109)
        Me.txtInxUser.Name = "txtInxUser"
        Me.txtInxUser.Size = New System.Drawing.Size(193, 20)
        Me.txtInxUser.TabIndex = 25
        '
        'btBenutzerspeichern
        '
        Me.btBenutzerspeichern.Location = New System.Drawing.Point(330, 196)
        Me.btBenutzerspeichern.Name = "btBenutzerspeichern"
        Me.btBenutzerspeichern.Size = New System.Drawing.Size(193, 22)
        Me.btBenutzerspeichern.TabIndex = 24
        Me.btBenutzerspeichern.Text = "Zugangsdaten speichern"
        Me.btBenutzerspeichern.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(229, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Velbenor Passwort"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(229, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Velbenor User"
        '
        'grpvelbenorSchlagwoerter
        '
        Me.grpvelbenorSchlagwoerter.Controls.Add(Me.LstBoxcobraUser)
        Me.grpvelbenorSchlagwoerter.Location = New System.Drawing.Point(33, 41)
        Me.grpvelbenorSchlagwoerter.Name = "grpvelbenorSchlagwoerter"
        Me.grpvelbenorSchlagwoerter.Size = New System.Drawing.Size(180, 177)
        Me.grpvelbenorSchlagwoerter.TabIndex = 21
        Me.grpvelbenorSchlagwoerter.TabStop = False
        Me.grpvelbenorSchlagwoerter.Text = "Cobra User"
        '
        'LstBoxcobraUser
        '
        Me.LstBoxcobraUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstBoxcobraUser.FormattingEnabled = True
        Me.LstBoxcobraUser.Location = New System.Drawing.Point(3, 16)
        Me.LstBoxcobraUser.Name = "LstBoxcobraUser"
        Me.LstBoxcobraUser.Size = New System.Drawing.Size(174, 158)
        Me.LstBoxcobraUser.TabIndex = 0
        '
        'TabUeber
        '
        Me.TabUeber.Controls.Add(Me.TableLayoutPanel)
        Me.TabUeber.Location = New System.Drawing.Point(4, 22)
        Me.TabUeber.Name = "TabUeber"
        Me.TabUeber.Size = New System.Drawing.Size(678, 405)
        Me.TabUeber.TabIndex = 5
        Me.TabUeber.Text = "Über"
        Me.TabUeber.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel.ColumnCount = 3
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.51648!))
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.48351!))
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel.Controls.Add(Me.lblProductName, 1, 0)
        Me.TableLayoutPanel.Controls.Add(Me.FormInfo, 1, 1)
        Me.TableLayoutPanel.Controls.Add(Me.lblInfo, 0, 1)
        Me.TableLayoutPanel.Controls.Add(Me.PicBoxVelbenor, 1, 2)
        Me.TableLayoutPanel.Controls.Add(Me.PicZALBEFENLogo, 0, 2)
        Me.TableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.TableLayoutPanel.RowCount = 3
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.85183!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 61.97531!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.23457!))
        Me.TableLayoutPanel.Size = New System.Drawing.Size(678, 405)
        Me.TableLayoutPanel.TabIndex = 28
        '
        'lblProductName
        '
        Me.lblProductName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(189, 0)
        Me.lblProductName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblProductName.MaximumSize = New System.Drawing.Size(0, 20)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(355, 20)
        Me.lblProductName.TabIndex = 9
        Me.lblProductName.Text = "lblProductName :"
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormInfo
        '
        Me.FormInfo.BackColor = System.Drawing.SystemColors.Window
        Me.FormInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormInfo.Location = New System.Drawing.Point(189, 71)
        Me.FormInfo.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.FormInfo.Multiline = True
        Me.FormInfo.Name = "FormInfo"
        Me.FormInfo.ReadOnly = True
        Me.FormInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.FormInfo.Size = New System.Drawing.Size(355, 244)
        Me.FormInfo.TabIndex = 8
        Me.FormInfo.TabStop = False
        Me.FormInfo.Text = resources.GetString("FormInfo.Text")
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(3, 68)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(35, 14)
        Me.lblInfo.TabIndex = 10
        Me.lblInfo.Text = "Label1"
        '
        'PicBoxVelbenor
        '
        Me.PicBoxVelbenor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBoxVelbenor.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PicBoxVelbenor.Location = New System.Drawing.Point(186, 321)
        Me.PicBoxVelbenor.Name = "PicBoxVelbenor"
        Me.PicBoxVelbenor.Size = New System.Drawing.Size(358, 81)
        Me.PicBoxVelbenor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBoxVelbenor.TabIndex = 30
        Me.PicBoxVelbenor.TabStop = False
        '
        'PicZALBEFENLogo
        '
        Me.PicZALBEFENLogo.ErrorImage = Nothing
        Me.PicZALBEFENLogo.Image = Global.ProjectResources.AppResources.MultipageTiffSplitter_Logo()
        Me.PicZALBEFENLogo.InitialImage = Global.ProjectResources.AppResources.MultipageTiffSplitter_Logo()
        Me.PicZALBEFENLogo.Location = New System.Drawing.Point(3, 321)
        Me.PicZALBEFENLogo.Name = "PicZALBEFENLogo"
        Me.PicZALBEFENLogo.Size = New System.Drawing.Size(177, 81)
        Me.PicZALBEFENLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicZALBEFENLogo.TabIndex = 2
        Me.PicZALBEFENLogo.TabStop = False
        '
        'btSchliessen
        '
        Me.btSchliessen.Location = New System.Drawing.Point(599, 436)
        Me.btSchliessen.Name = "btSchliessen"
        Me.btSchliessen.Size = New System.Drawing.Size(75, 23)
        Me.btSchliessen.TabIndex = 7
        Me.btSchliessen.Text = "Schliessen"
        Me.btSchliessen.UseVisualStyleBackColor = True
        '
        'oHelp
        '
        Me.oHelp.HelpNamespace = "help\VelbenorProviderHelp.chm"
        Me.oHelp.Tag = ""
        '
        'MainConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 472)
        Me.Controls.Add(Me.btSchliessen)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.oHelp.SetHelpKeyword(Me, "HelpKeyword")
        Me.oHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "MainConfig"
        Me.oHelp.SetShowHelp(Me, True)
        Me.Text = "MainConfig"
        Me.TabControl1.ResumeLayout(False)
        Me.TabUebersicht.ResumeLayout(False)
        Me.TabUebersicht.PerformLayout()
        CType(Me.PicHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDokfelder.ResumeLayout(False)
        Me.TabDokfelder.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConfigDetails.ResumeLayout(False)
        Me.grpConfigDetails.PerformLayout()
        Me.TabStatistiken.ResumeLayout(False)
        Me.TabStatistiken.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpStatistikConfig.ResumeLayout(False)
        Me.GrpStatistikConfig.PerformLayout()
        Me.TabUser.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpvelbenorSchlagwoerter.ResumeLayout(False)
        Me.TabUeber.ResumeLayout(False)
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.TableLayoutPanel.PerformLayout()
        CType(Me.PicBoxVelbenor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicZALBEFENLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabDokfelder As System.Windows.Forms.TabPage
    Friend WithEvents TabStatistiken As System.Windows.Forms.TabPage
    Friend WithEvents btSchliessen As System.Windows.Forms.Button
    Friend WithEvents btDokWizard As System.Windows.Forms.Button
    Friend WithEvents grpConfigDetails As System.Windows.Forms.GroupBox
    Friend WithEvents txtFeldInfos As System.Windows.Forms.TextBox
    Friend WithEvents lblDokumentfeldTitle As System.Windows.Forms.Label
    Friend WithEvents lstBoxCobraTabellen As System.Windows.Forms.ListBox
    Friend WithEvents btDokConBearbeiten As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LstKonfigurierteStatistiken As System.Windows.Forms.ListBox
    Friend WithEvents btStatitikBearbeiten As System.Windows.Forms.Button
    Friend WithEvents btStatitikNeu As System.Windows.Forms.Button
    Friend WithEvents btStatistikLoeschen As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GrpStatistikConfig As System.Windows.Forms.GroupBox
    Friend WithEvents txtStatistikInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblStatistikListbox As System.Windows.Forms.Label
    Friend WithEvents TabUebersicht As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblCobraVersion As System.Windows.Forms.Label
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents lblVelbenorName As System.Windows.Forms.Label
    Friend WithEvents lblVelbenorVersions As System.Windows.Forms.Label
    Friend WithEvents lblProviderVersion As System.Windows.Forms.Label
    Friend WithEvents oHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents llHelpDesk As System.Windows.Forms.LinkLabel
    Friend WithEvents PicHelp As System.Windows.Forms.PictureBox
    Friend WithEvents lblnfoTextvonHttp As System.Windows.Forms.Label
    Friend WithEvents TabUeber As System.Windows.Forms.TabPage
    Friend WithEvents TabUser As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblcobraLongname As Label
    Friend WithEvents txtInxPasswort As TextBox
    Friend WithEvents txtInxUser As TextBox
    Friend WithEvents btBenutzerspeichern As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents grpvelbenorSchlagwoerter As GroupBox
    Friend WithEvents LstBoxcobraUser As ListBox
    Friend WithEvents lblcobraVersionNummer As Label
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents TableLayoutPanel As TableLayoutPanel
    Friend WithEvents lblProductName As Label
    Friend WithEvents FormInfo As TextBox
    Friend WithEvents PicZALBEFENLogo As PictureBox
    Friend WithEvents lblInfo As Label
    Friend WithEvents PicBoxVelbenor As PictureBox
End Class
