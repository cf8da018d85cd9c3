' The form is built around two shared objects passed in by the caller: the system info, which
' supplies paths, versions, the list separator and user names, and the settings object, which
' every helper and wizard receives. Load reads the provider settings and fills the document-field
' list, and Shown then uses the user check to decide whether the lists stay enabled and the user
' tab is filled. Switching tabs reloads that tab's list from its source. Selections drive which
' buttons are enabled: for document fields through the CONFIGSTATUS key in the settings, for
' searches only through whether an entry is selected. Closing with btSchliessen stamps the user on
' the settings and writes the provider settings back.
Imports tools
Imports CobraCommon
Imports DrataNo
Imports Configuration2.FileHelpers
''' <summary>
''' Settings window for the connector. It shows licence and version data, lists document fields and
''' saved searches, starts their wizards and stores each CRM user's checked Velbenor login.
''' </summary>
Public Class MainConfig

    Private strVelbenorEmpfangsPfad As String
    Private strSaveVelbenorImPfad As String
    ''' <summary>
    ''' Shared system info from the caller. Its provider settings are read in Load and written in
    ''' EinstellungenSpeichern, so both calls act on this one object.
    ''' </summary>
    Private oSysInfo As ZalbefenSysinfo
    ''' <summary>
    ''' Settings object handed to every helper and wizard. Document-field statuses are read from it,
    ''' and USERCHANGED is set on it before the provider settings are written.
    ''' </summary>
    Private oConfig As IniSettings
    Private oVelbenorHelper As velbenorHelper
    Private oCobraFunctions As cobraFunctions
    ''' <summary>
    ''' Created in Load rather than in the constructor. The info-text lookups in both selection
    ''' handlers therefore rely on Load having run first.
    ''' </summary>
    Private Einstellungen As Einstellungen
    ''' <summary>
    ''' Field instance used when a search is deleted. KonfiguriertenStatistikenuebernehmen creates
    ''' its own local instance of the same name instead of using this one.
    ''' </summary>
    Private ItemIni As SearchItemConf
    ''' <summary>
    ''' Per-user login store opened on the user login file. Entries are addressed by the CRM user
    ''' key taken from the user list rows.
    ''' </summary>
    Private UserIni As IniUser

    ''' <summary>
    ''' Order matters here: controls exist after InitializeComponent, and the DLL and the log path
    ''' are set up before any helper object is created from the system info and settings.
    ''' </summary>
    Public Sub New(ByVal ZalbefenSysInfo As ZalbefenSysinfo, ByVal ini As IniSettings)
        InitializeComponent()
        InitializeDLL("DLL_LICENSE_KEY_PLACEHOLDER")
        oSysInfo = ZalbefenSysInfo
        LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        oConfig = ini
        oVelbenorHelper = New velbenorHelper(ZalbefenSysInfo, ini)
        oCobraFunctions = New cobraFunctions(oSysInfo, oConfig)
        ItemIni = New SearchItemConf(oSysInfo, oConfig)
        UserIni = New IniUser(oSysInfo.InoxsionUserAnmeldeDatei, oSysInfo.SystemLogfad)
    End Sub


    ''' <summary>
    ''' Runs before Shown. Everything set here is in place before the licence check in Shown can
    ''' disable the lists.
    ''' </summary>
    Private Sub MainConfig_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblDokumentfeldTitle.Text = "Dokumentfelder: "
        Me.Text = "VelbenorProvider " & oSysInfo.VelbenorConnectorVersion
        ' Provider settings are read here and written back by EinstellungenSpeichern when the window is
        ' closed with btSchliessen.
        oSysInfo.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.read)
        Me.MaximizeBox = False
        ' Must be created before CobraKonfigurationLesen. That method selects the first list
        ' entry, which fires lstBoxCobraTabellen_changed, and that handler calls
        ' Einstellungen.Dokumentinfos.
        Einstellungen = New Einstellungen(oConfig, oSysInfo)
        CobraKonfigurationLesen()
    End Sub

    Private Sub MainConfig_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Without an Velbenor user, the licence details are replaced by a notice and all
        ' configuration lists and buttons are disabled. The user tab is not filled in this case.
        ' This runs on Shown, so the window is already visible behind the message.
        If oSysInfo.VelbenorUservorhanden = False Then
            lblCobraVersion.Text = oSysInfo.CobraVersion
            lblcobraVersionNummer.Text = "Version: " & oSysInfo.CobraVersionNummer
            lblVelbenorName.Text = "Lizenzdateien nicht vorhanden"
            lblVelbenorVersions.Text = "Lizenzdateien nicht vorhanden"

            lblProviderVersion.Text = "Version: " & oSysInfo.VelbenorConnectorVersion
            lblProvider.Text = "Lizenzdateien nicht vorhanden"
            MessageBox.Show("Cobra ist über das Netzwerk nicht verfügbar." & vbNewLine & "Der User: " & oSysInfo.UserLongname & " kann keine Informationen erstellen." & vbNewLine & "Bitte in die Cobra Datenbank anmelden und die Konfiguration nochmal aktivieren!", "Cobra Datenbank nicht erreichbar", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            LstKonfigurierteStatistiken.Enabled = False
            lstBoxCobraTabellen.Enabled = False
            btDokWizard.Enabled = False
            btStatistikLoeschen.Enabled = False
            btStatitikNeu.Enabled = False
            btStatitikBearbeiten.Enabled = False
            btDokConBearbeiten.Enabled = False
        Else
            ' The licence object is created only when a user exists. It supplies the product name,
            ' product version and connector name shown on the labels.
            Dim lic As Lizenzkontrolle = New Lizenzkontrolle(oSysInfo, oConfig)

            lblCobraVersion.Text = oSysInfo.CobraVersion
            lblcobraVersionNummer.Text = "Version: " & oSysInfo.CobraVersionNummer
            lblVelbenorName.Text = lic.VelbenorVersionsName
            lblVelbenorVersions.Text = "Version: " & lic.VelbenorVersionsNummer
            lblProviderVersion.Text = "Version: " & oSysInfo.VelbenorConnectorVersion
            lblProvider.Text = lic.ConnectorVersionName

            ' If the licence yields an empty connector name, a fixed text is shown in its place so
            ' the label is never blank.
            If lblProvider.Text = String.Empty Then
                lblProvider.Text = "Versionsnummer aus der Lizenz"
            End If
            Me.Enabled = True
            VelbenorBenutzerAnzeigen()
        End If
    End Sub

    ''' <summary>
    ''' Fills the user tab from the CRM user table. With no table or an empty table, no rows are
    ''' added and no handlers are attached, so the tab stays inert.
    ''' </summary>
    Private Sub VelbenorBenutzerAnzeigen()
        Dim CobraHandle As cobraFunctions = New cobraFunctions(Me.oSysInfo, Me.oConfig)
        Dim CobraUserTable As System.Collections.Hashtable = CobraHandle.GetUserHashTable
        Dim entry As String
        If (Not CobraUserTable Is Nothing) Then
            If CobraUserTable.Count > 0 Then
                For Each entry In CobraUserTable.Keys
                    ' Each row is the table value, then 100 spaces, then the separator, then the
                    ' key. For example, value "Anna" with key "AN" gives "Anna", 100 spaces,
                    ' separator, "AN". The padding pushes the key far to the right of the visible
                    ' name, and cobraUserAuslesen trims it away again.
                    LstBoxcobraUser.Items.Add(CobraUserTable.Item(entry) & Space(100) & oSysInfo.Separator & entry)
                Next
                ' Handlers are attached only after the rows exist and only on this path. Shown
                ' calls this method once, so each handler is attached once.
                AddHandler Me.LstBoxcobraUser.SelectedIndexChanged, AddressOf cobraUserAuslesen
                Me.LstBoxcobraUser.Select()
                AddHandler txtInxUser.TextChanged, AddressOf txtZugangsdaten_changed
                AddHandler txtInxPasswort.TextChanged, AddressOf txtZugangsdaten_changed
                ' Stays disabled until one of the two text boxes changes.
                btBenutzerspeichern.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the selected row on the separator: part 0 is the padded display value and part 1 is
    ''' the key used to look up the stored login.
    ''' </summary>
    Private Sub cobraUserAuslesen()
        Dim user As String = LstBoxcobraUser.SelectedItem.ToString
        Dim userstring As String() = user.Split(oSysInfo.Separator)

        lblcobraLongname.Text = "User: " & userstring(0).Trim & " alias " & userstring(1).Trim & vbCrLf

        txtInxUser.Text = UserIni.GetVelbenorUser(userstring(1).Trim, IniEnum.eGetSetMode.GetMode)
        txtInxPasswort.Text = UserIni.GetinxPasswort(userstring(1).Trim, IniEnum.eGetSetMode.GetMode)
        ' Filling the two text boxes above fires txtZugangsdaten_changed, which enables saving. It
        ' is disabled again here so that a merely loaded login does not count as a change.
        btBenutzerspeichern.Enabled = False

    End Sub


    ''' <summary>
    ''' Writes nothing until the typed credentials pass the server check. On failure a message is
    ''' shown and the button stays enabled, so the user can correct the entry and retry.
    ''' </summary>
    Private Sub btBenutzerspeichern_Click(sender As Object, e As EventArgs) Handles btBenutzerspeichern.Click

        Dim user As String = LstBoxcobraUser.SelectedItem.ToString
        Dim userstring As String() = user.Split(oSysInfo.Separator)

        If UserAnmeldungPruefen() = True Then
            ' Both values are written in SetMode under the same CRM user key that
            ' cobraUserAuslesen used to read them.
            UserIni.GetVelbenorUser(userstring(1).Trim, IniEnum.eGetSetMode.SetMode, txtInxUser.Text)
            UserIni.GetinxPasswort(userstring(1).Trim, IniEnum.eGetSetMode.SetMode, txtInxPasswort.Text)
            btBenutzerspeichern.Enabled = False
        Else
            MessageBox.Show("Username oder Passwort falsch" & vbNewLine & "Bitte überprüfen Sie Ihre Zugangsdaten!", "Velbenor Zugangsdaten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Builds a worker from the server, port and log path in the system info plus the typed user
    ''' and password, then returns what UserVorhanden reports for the typed user. Any exception is
    ''' logged together with user, machine, class name and server, and the result is False.
    ''' </summary>
    Public Function UserAnmeldungPruefen() As Boolean
        Dim meinInoxsionWorker As DrataNo.DrataNo.InxWorker
        Dim Ergebnis As Boolean

        Try

            meinInoxsionWorker = New DrataNo.DrataNo.InxWorker(Me.oSysInfo.InoxsionWebServer, Me.oSysInfo.InoxsionWebServerPort, txtInxUser.Text, txtInxPasswort.Text, Me.oSysInfo.SystemLogfad, "YOUR_CLIENT_ID")
            Ergebnis = meinInoxsionWorker.UserVorhanden(txtInxUser.Text, "")
        Catch ex As Exception
            tools.log.Logschreiben(Environment.UserName & vbTab & Environment.MachineName & vbTab & Me.GetType.Name & vbTab & "Error:" & vbTab & ex.Message & vbTab & "Login mit dem Server:" & vbTab & Me.oSysInfo.InoxsionWebServer & vbCrLf)
            Ergebnis = False
        End Try
        Return Ergebnis
    End Function

    Private Sub txtZugangsdaten_changed()
        btBenutzerspeichern.Enabled = True
    End Sub

    ''' <summary>
    ''' Each tab reloads its content on selection, so changes made in the modal wizards appear when
    ''' the user returns to that tab.
    ''' </summary>
    Private Sub TabControl1_Selected(sender As Object, e As EventArgs) Handles TabControl1.Selected

        If TabControl1.SelectedTab Is TabStatistiken Then
            btStatistikLoeschen.Enabled = False
            btStatitikBearbeiten.Enabled = False
            KonfiguriertenStatistikenuebernehmen()
        ElseIf TabControl1.SelectedTab Is TabDokfelder Then
            btDokWizard.Enabled = False
            btDokConBearbeiten.Enabled = False
            btDokWizard.Enabled = False
            CobraKonfigurationLesen()
        ElseIf TabControl1.SelectedTab Is TabUeber Then
            Info()
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the search list from SearchItemsInINISchreiben. Clearing the list drops the
    ''' selection, which is why edit and delete are disabled again afterwards.
    ''' </summary>
    Private Sub KonfiguriertenStatistikenuebernehmen()
        Dim SearchItems As List(Of String)
        Dim Item As String
        Dim ItemIni As SearchItemConf = New SearchItemConf(oSysInfo, oConfig)
        SearchItems = ItemIni.SearchItemsInINISchreiben()
        LstKonfigurierteStatistiken.Items.Clear()
        For Each Item In SearchItems
            LstKonfigurierteStatistiken.Items.Add(Item)
        Next
        btStatitikBearbeiten.Enabled = False
        btStatistikLoeschen.Enabled = False
        LstKonfigurierteStatistiken.Focus()
    End Sub


    ''' <summary>
    ''' Fills the info box and the group title for the selected search from
    ''' Einstellungen.BerichtsinfoAuslesen, keyed by the entry's text.
    ''' </summary>
    Private Sub lstKonfigurierteStatistik_changed(sender As Object, e As EventArgs) Handles LstKonfigurierteStatistiken.SelectedIndexChanged
        Dim StatistikFile As String
        StatistikFile = String.Empty
        Dim Statistik As String
        Try

            If LstKonfigurierteStatistiken.Items.Count > 0 Then
                If LstKonfigurierteStatistiken.SelectedItems.Count > 0 Then
                    Statistik = LstKonfigurierteStatistiken.SelectedItem.ToString
                    StatistikFile = oSysInfo.CobraServerBenutzerPfad & Statistik & ".ini"
                    With txtStatistikInfo
                        .Text = Einstellungen.BerichtsinfoAuslesen(LstKonfigurierteStatistiken.SelectedItem.ToString)
                        ' Shows the info text in a fixed-width font, with scroll bars in both
                        ' directions.
                        .Font = New Drawing.Font("Courier", 10, FontStyle.Regular)
                        .ScrollBars = ScrollBars.Both
                        .Refresh()
                    End With
                    lblStatistikListbox.Text = "Konfiguration Version: " & oSysInfo.CobraVersion
                    GrpStatistikConfig.Text = "Konfiguration: " & LstKonfigurierteStatistiken.SelectedItem.ToString
                    btStatitikNeu.Enabled = True
                    btStatitikBearbeiten.Enabled = True
                    btStatistikLoeschen.Enabled = True
                Else
                    btStatitikBearbeiten.Enabled = False
                    btStatistikLoeschen.Enabled = False
                End If
            End If
            ' Whatever the branch above did, edit and delete end up enabled exactly when an entry
            ' is selected.
            If LstKonfigurierteStatistiken.SelectedItems.Count > 0 Then
                btStatitikBearbeiten.Enabled = True
                btStatistikLoeschen.Enabled = True
            Else
                btStatitikBearbeiten.Enabled = False
                btStatistikLoeschen.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure while filling the info box is only logged, and the form keeps running.
            log.Logschreiben(Environment.UserName & vbTab & Environment.MachineName & vbTab & Me.GetType.Name & vbTab & "Error: " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' The type chooser is modal, and its Berichtstyp selects the wizard: CobraFeldwerte opens
    ''' NeueCobraSuche and FreieEingabe opens NeueSuche. Any other value opens nothing. A new search
    ''' passes an empty file and name.
    ''' </summary>
    Private Sub btStatitikNeu_Click(sender As Object, e As EventArgs) Handles btStatitikNeu.Click
        Dim statistiken As FrmWizStatistikOpener
        statistiken = New FrmWizStatistikOpener
        statistiken.ShowDialog()
        If statistiken.Berichtstyp = IniEnum.AwlInoxSearch.CobraFeldwerte Then
            Me.Cursor = Cursors.WaitCursor
            NeueCobraSuche(IniEnum.ConfigMode.neu, "", "")
        End If
        If statistiken.Berichtstyp = IniEnum.AwlInoxSearch.FreieEingabe Then
            Me.Cursor = Cursors.WaitCursor
            NeueSuche(IniEnum.ConfigMode.neu, "", "")
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The file path is the user path plus the entry text plus ".ini". For example, entry "Umsatz"
    ''' gives that path followed by "Umsatz.ini". The file's Berichtstyp text is compared with the
    ''' enum member's name to choose the wizard.
    ''' </summary>
    Private Sub btStatitikBearbeiten_Click(sender As Object, e As EventArgs) Handles btStatitikBearbeiten.Click
        Dim dateiname As String
        btStatitikBearbeiten.Enabled = False
        Dim StatistikIni As IniSearch
        If LstKonfigurierteStatistiken.Items.Count >= 0 AndAlso LstKonfigurierteStatistiken.SelectedItem IsNot Nothing Then
            dateiname = oSysInfo.CobraServerBenutzerPfad & LstKonfigurierteStatistiken.SelectedItem.ToString & ".ini"
            StatistikIni = New IniSearch(dateiname, oSysInfo.SystemLogfad)
            If StatistikIni.Berichtstyp = IniEnum.AwlInoxSearch.CobraFeldwerte.ToString Then
                NeueCobraSuche(IniEnum.ConfigMode.konfiguriert, dateiname, LstKonfigurierteStatistiken.SelectedItem.ToString)
            Else
                NeueSuche(IniEnum.ConfigMode.konfiguriert, dateiname, LstKonfigurierteStatistiken.SelectedItem.ToString)
                ' Both wizard methods reload the list, which disables edit. Only the CRM-field
                ' path continues to the end of this method, where edit is enabled again.
                Exit Sub
            End If
        End If
        btStatitikBearbeiten.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the selected search file, rebuilds the search item list from the INI files left in
    ''' the user path, saves it, and reloads the list.
    ''' </summary>
    Private Sub btStatistikLoeschen_Click(sender As Object, e As EventArgs) Handles btStatistikLoeschen.Click
        Dim dateiname As String
        Dim SearchItemList As List(Of String)
        btStatistikLoeschen.Enabled = False
        If LstKonfigurierteStatistiken.Items.Count >= 1 Then
            If Not LstKonfigurierteStatistiken.SelectedItem Is Nothing Then
                dateiname = oSysInfo.CobraServerBenutzerPfad & LstKonfigurierteStatistiken.SelectedItem.ToString & ".ini"
                If System.IO.File.Exists(dateiname) Then
                    System.IO.File.Delete(dateiname)
                    SearchItemList = ItemIni.IniDateiListeLesen(oSysInfo.CobraServerBenutzerPfad, mdlGlobaleVariablen.IniDateiListe)
                    ItemIni.SeachItemsSpeichern(ItemIni.SearchInisInSearchItemsUmbauen(SearchItemList))
                    KonfiguriertenStatistikenuebernehmen()
                Else
                    ' Shown when the file for the selected entry does not exist. The method
                    ' returns with the delete button still disabled.
                    MessageBox.Show("Lesender Zugriff verweigert. Bitte Velbenor neu anmelden!", "SearchItemList.ini kann nicht geöffnet werden.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
        End If

        ' Also reached when nothing is selected or the list is empty, so this text is set in those
        ' cases too.
        Me.txtStatistikInfo.Text = "Statistik wurde gelöscht. Bitte bestätigen Sie das Löschen mit Druck auf die Taste Speichern."
        LstKonfigurierteStatistiken.Focus()
        btStatistikLoeschen.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the free-entry search wizard modally. ConfigMode neu comes with an empty file and
    ''' name, and konfiguriert comes with the search's path and name.
    ''' </summary>
    Private Sub NeueSuche(ByVal Mode As IniEnum.ConfigMode, ByVal SuchDateiName As String, ByVal SuchName As String)

        Dim statistikwizard As FrmWizBerichtFreieWahl
        statistikwizard = New FrmWizBerichtFreieWahl(oSysInfo, oConfig)
        Dim bounds As System.Drawing.Rectangle = Screen.GetBounds(statistikwizard)
        With statistikwizard
            .ConfigMode = Mode
            .StatistikDateiName = SuchDateiName
            .StatistikName = SuchName
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            .Icon = Global.ProjectResources.AppResources.Logo()
            ' Centres the wizard on the screen that contains it. For example, a 1920 px screen and
            ' a 601 px form give 659.5, which Convert.ToInt32 rounds to the even value 660.
            .Left = Convert.ToInt32((bounds.Width - .Width) / 2)
            .Top = Convert.ToInt32((bounds.Height - .Height) / 2)
            .ShowDialog()
        End With
        ' Runs after the dialog closes, so a search saved in the wizard appears in the list right
        ' away.
        KonfiguriertenStatistikenuebernehmen()
    End Sub

    ''' <summary>
    ''' Same flow as NeueSuche, but it opens the wizard for searches over CRM field values.
    ''' </summary>
    Private Sub NeueCobraSuche(ByVal Mode As IniEnum.ConfigMode, ByVal SuchDateiName As String, ByVal SuchName As String)

        Dim CobraStatistikWizard As FrmWizBerichtCobraSuche
        CobraStatistikWizard = New FrmWizBerichtCobraSuche(oSysInfo, oConfig)
        Dim bounds As System.Drawing.Rectangle = Screen.GetBounds(CobraStatistikWizard)
        With CobraStatistikWizard
            .ConfigMode = Mode
            .StatistikDateiName = SuchDateiName
            .StatistikName = SuchName
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            .Icon = Global.ProjectResources.AppResources.Logo()
            .Left = Convert.ToInt32((bounds.Width - .Width) / 2)
            .Top = Convert.ToInt32((bounds.Height - .Height) / 2)
            .ShowDialog()
        End With
        KonfiguriertenStatistikenuebernehmen()
    End Sub
    ''' <summary>
    ''' Loads the "FullCaption" keywords outside the Try, so a failure there is not caught here.
    ''' Duplicates are removed before the entries are listed.
    ''' </summary>
    Private Sub CobraKonfigurationLesen()
        Dim keyWords As List(Of String)
        lstBoxCobraTabellen.Items.Clear()
        ItemList.Clear()

        keyWords = oCobraFunctions.KeyWordslesen("FullCaption")
        Try
            keyWords = InoxFunctions.RemoveDoubleItems(keyWords)
            If keyWords.Count > 0 Then
                For Each Item As String In keyWords
                    lstBoxCobraTabellen.Items.Add(Item)
                    lstBoxCobraTabellen.Sorted = True
                Next
                If lstBoxCobraTabellen.Items.Count > 0 Then
                    ' Selecting the first entry fires lstBoxCobraTabellen_changed, which fills the
                    ' info box and sets the button states without any click.
                    lstBoxCobraTabellen.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception

            log.Logschreiben(Environment.UserName & vbTab & Environment.MachineName & vbTab & Me.GetType.Name & vbTab & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Expects each entry in the form table, dot, field. Part 0 is the table and part 1 the field,
    ''' and together they form the INI section of the document field.
    ''' </summary>
    Private Sub lstBoxCobraTabellen_changed(sender As Object, e As EventArgs) Handles lstBoxCobraTabellen.SelectedIndexChanged
        Dim Item As String
        Dim Sektor As String
        Dim arr() As String
        Dim statusbit As String

        If lstBoxCobraTabellen.Items.Count > 0 Then
            If lstBoxCobraTabellen.SelectedItems.Count > 0 Then
                Item = lstBoxCobraTabellen.SelectedItem.ToString
                With Me.txtFeldInfos
                    .Text = Einstellungen.Dokumentinfos(Item)
                    .Font = New Drawing.Font("Courier", 10, FontStyle.Regular)
                    .ScrollBars = ScrollBars.Both
                    .Refresh()
                End With

                lblDokumentfeldTitle.Text = "DokumentFelder :" & oSysInfo.CobraVersion
                grpConfigDetails.Text = "Konfiguration: " & Item
                btDokWizard.Enabled = True
                'Get CONFIGSTATUS
                arr = lstBoxCobraTabellen.SelectedItem.ToString.Split(".")
                ' Builds the INI section key for this document field from the table and field
                ' parts, joined with "\", as the wizard and AddDocument build it.
                Sektor = Formatting.TextFormatter.FormatKeywordClass(arr(0)) & "\" & Formatting.TextFormatter.FormatKeywordField(arr(0), arr(1))
                ' An empty or missing CONFIGSTATUS falls into the last branch below, which offers
                ' the wizard.
                statusbit = oConfig.GetSetDokfeld(Sektor, IniEnum.DocKey.CONFIGSTATUS, IniEnum.eGetSetMode.GetMode)
                ' Button state follows CONFIGSTATUS. "konfiguriert", "neu" and "unvollstaendig"
                ' allow only editing. Any other value, including an empty one, allows only the
                ' wizard.
                If statusbit = "konfiguriert" Then
                    btDokConBearbeiten.Enabled = True
                    btDokWizard.Enabled = False
                ElseIf statusbit = "neu" Then
                    btDokConBearbeiten.Enabled = True
                    btDokWizard.Enabled = False
                ElseIf statusbit = "unvollstaendig" Then
                    btDokConBearbeiten.Enabled = True
                    btDokWizard.Enabled = False
                Else
                    btDokConBearbeiten.Enabled = False
                    btDokWizard.Enabled = True
                End If
            Else
                btDokWizard.Enabled = False
                btDokConBearbeiten.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the document class wizard modally. The field list is not reloaded afterwards, so the
    ''' button states only refresh on the next selection or tab switch.
    ''' </summary>
    Private Sub ClassChooser(ByVal Tabelle As String, ByVal Feld As String)
        Dim dokklasse As frmWizDokKlass
        ' The wizard receives table, separator and field in one string. An empty field starts a
        ' new configuration, and "editdokclass" reworks an existing one.
        dokklasse = New frmWizDokKlass(Tabelle & oSysInfo.Separator & Feld, oConfig, oSysInfo)
        Dim bounds As System.Drawing.Rectangle = Screen.GetBounds(dokklasse)
        With dokklasse
            .MaximizeBox = False
            .MinimizeBox = False
            ' Centred the same way as the search wizards.
            .Left = Convert.ToInt32((bounds.Width - .Width) / 2)
            .Top = Convert.ToInt32((bounds.Height - .Height) / 2)
            .Icon = Global.ProjectResources.AppResources.Logo()
            .ShowDialog()
        End With

    End Sub
    ''' <summary>
    ''' Starts a new configuration for the selected field by passing an empty field part.
    ''' </summary>
    Private Sub btDokWizard_Click(sender As Object, e As EventArgs) Handles btDokWizard.Click
        If lstBoxCobraTabellen.Items.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ClassChooser(lstBoxCobraTabellen.SelectedItem.ToString, String.Empty)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btDokConBearbeiten_Click(sender As Object, e As EventArgs) Handles btDokConBearbeiten.Click
        ' The question defaults to No, so only an explicit Yes opens the wizard in edit mode.
        Dim meldung As DialogResult = MessageBox.Show("Mit dieser Funktion wird die ausgewählte Feldkonfiguration neu erstellt." & vbNewLine & "Diese Konfiguration muss neu durchgeführt werden, falls die Ergebnisliste nicht erscheint!", "Feldkonfiguration bearbeiten", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If meldung = DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            ' Disabled while the modal wizard runs and enabled again after it closes.
            btDokConBearbeiten.Enabled = False
            ClassChooser(lstBoxCobraTabellen.SelectedItem.ToString, "editdokclass")
            Me.Cursor = Cursors.Default
            btDokConBearbeiten.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Settings are saved before the form closes and is disposed. Closing the window by other means
    ''' does not go through this save.
    ''' </summary>
    Private Sub btSchliessen_Click(sender As Object, e As EventArgs) Handles btSchliessen.Click
        EinstellungenSpeichern()
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Stamps the settings object with the current user's short name, then has the system info
    ''' write the provider settings.
    ''' </summary>
    Private Sub EinstellungenSpeichern()
        oConfig.USERCHANGED = oSysInfo.UserShortname
        oSysInfo.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.write)
    End Sub

    Private Sub btKonfigurierteStatistikenUebernehmen_Click(sender As Object, e As EventArgs)
        If LstKonfigurierteStatistiken.SelectedItems.Count > 0 Then
            Dim Statistik As String = LstKonfigurierteStatistiken.SelectedItem.ToString
            Dim InfoFile As String = oSysInfo.CobraServerBenutzerPfad & Statistik & ".ini"
            Dim InfoIni As IniSearch = New IniSearch(InfoFile, oSysInfo.SystemLogfad)
            Dim neueListe As List(Of String) = ItemIni.IniDateiListeLesen(oSysInfo.CobraServerBenutzerPfad, "SearchItemList.ini")
            ItemIni.SeachItemsSpeichern(ItemIni.SearchInisInSearchItemsUmbauen(neueListe))
        End If
    End Sub

    ''' <summary>
    ''' Opens the help page through CallUrl.
    ''' </summary>
    Private Sub llHelpDesk_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llHelpDesk.LinkClicked
        CallUrl("http://support.dms-vendor.example")
    End Sub

    ''' <summary>
    ''' The help picture opens the same page as the help link.
    ''' </summary>
    Private Sub PicHelp_Click(sender As Object, e As EventArgs) Handles PicHelp.Click
        CallUrl("http://support.dms-vendor.example")
    End Sub

    ''' <summary>
    ''' Shows the help cursor while the pointer is over the help picture, and MouseLeave restores
    ''' the default cursor.
    ''' </summary>
    Private Sub PicHelp_MouseMove(sender As Object, e As EventArgs) Handles PicHelp.MouseMove
        Cursor = Cursors.Help
    End Sub

    Private Sub PicHelp_MouseLeave(sender As Object, e As EventArgs) Handles PicHelp.MouseLeave
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the about tab with the connector version and fixed header texts, one blank line
    ''' between each.
    ''' </summary>
    Private Sub Info()
        lblProductName.Text = "VelbenorProvider Version : " & oSysInfo.VelbenorConnectorVersion.ToString() & vbCrLf
        lblInfo.Text = "Info"


        Dim Versions As String = "Version"
        Dim provider As String = "Provider"
        Dim header As String = "VelbenorProvider"

        FormInfo.Text = Versions & vbNewLine & vbNewLine & provider & vbNewLine & vbNewLine & header
    End Sub

    ''' <summary>
    ''' Opens the partner page through CallUrl, and the hand cursor below marks the logo as
    ''' clickable.
    ''' </summary>
    Private Sub PicZALBEFENLogo_Click(sender As Object, e As EventArgs) Handles PicZALBEFENLogo.Click
        CallUrl("http://software-partner.example")
    End Sub

    Private Sub PicZALBEFENLogo_MouseMove(sender As Object, e As EventArgs) Handles PicZALBEFENLogo.MouseMove
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub PicBoxVelbenor_MouseMove(sender As Object, e As EventArgs) Handles PicBoxVelbenor.MouseMove
        Cursor.Current = Cursors.Hand
    End Sub
    ''' <summary>
    ''' Opens the product page through CallUrl.
    ''' </summary>
    Private Sub PicBoxVelbenor_Click(sender As Object, e As EventArgs) Handles PicBoxVelbenor.Click
        CallUrl("http://www.dms-vendor.example/")
    End Sub

End Class
