' Runs a WinForms wizard that creates a free-choice search statistic or reopens an existing one.
' The statistic is stored as an INI file through IniSearch. The steps are: choose archive and
' name, choose document class and keywords, set column types, set filter values per keyword, and
' choose date-filter and search-condition options. Finish writes everything to the file and
' rebuilds the search items from all INI files in the user path. ConfigMode and StatistikDateiName
' are shared by every step. In konfiguriert mode, each step opens the file named by
' StatistikDateiName to prefill its controls and lock the identifying ones. In neu mode, the file
' name is built from the user path and the typed name.
Imports tools

Public Class FrmWizBerichtFreieWahl

    ''' <summary>
    ''' Controls are created first because the rest of the form reads them. The license call runs
    ''' before either helper is built, and both helpers share the same ZalbefenSysInfo and IniSettings.
    ''' </summary>
    Public Sub New(ByVal ZalbefenSysInfo As ZalbefenSysinfo, ByVal ini As IniSettings)
        Me.InitializeComponent()
        Lizenztool.InitializeDLL("<LICENSE_KEY>")
        objZalbefenSysInfo = ZalbefenSysInfo
        log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        objIniSettings = ini
        objVelbenorSearchDb = New velbenorHelper(ZalbefenSysInfo, ini)
        objsearchSearchItemConf = New SearchItemConf(objZalbefenSysInfo, objIniSettings)


    End Sub

#Region "Declarations"

    Dim blnWird_gerade_geladen As Boolean
    ''' <summary>
    ''' Set to True only in the Finish handler, after SpeicherInIni has run and just before the form
    ''' closes.
    ''' </summary>
    Dim blnIstSpeichern As Boolean = False
    Dim Frage As String = "Wollen Sie die Eingabe speichern ?"
    Dim IniFeldlaenge As Integer = 8
    Dim blnContinue As Boolean = False
    Dim objZalbefenSysInfo As ZalbefenSysinfo
    Dim objVelbenorSearchDb As velbenorHelper
    Dim objsearchSearchItemConf As SearchItemConf
    Dim objIniSettings As IniSettings

#End Region

#Region "Properties"

    ''' <summary>
    ''' Full path of the statistic's INI file, which every IniSearch in this form opens. In
    ''' konfiguriert mode the caller must set it before the form is shown. In neu mode it is rebuilt
    ''' as CobraServerBenutzerPfad &amp; name &amp; ".ini", for example a path ending in "\" plus
    ''' "Umsatz" gives "...\Umsatz.ini".
    ''' </summary>
    Property StatistikDateiName As String

    ''' <summary>
    ''' Copied into txtBezeichnung only when the form is shown in konfiguriert mode.
    ''' </summary>
    Property StatistikName As String


    ''' <summary>
    ''' Selects between prefill-and-lock behaviour (konfiguriert) and building a new file name from
    ''' the typed name (neu).
    ''' </summary>
    Property ConfigMode As IniEnum.ConfigMode


#End Region

#Region "FormEvents"

    ''' <summary>
    ''' Runs before Shown, so icon, position, first-page buttons and the two label captions are in
    ''' place before the data-dependent setup in FrmWizBerichtFreieWahl_Shown.
    ''' </summary>
    Private Sub FrmWizBerichtFreieWahl_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Icon = Global.ProjectResources.AppResources.Logo()
        ' Wizard control's position
        Me.CenterToParent()

        ' first page settings
        WizPageWillkommen.HasNextButton = True
        WizPageWillkommen.HasPreviousButton = False
        WizPageWillkommen.HasCancelButton = True
        WizPageWillkommen.HasFinishButton = False

        ' SetLanguage runs again on every page move, so any label it sets is overwritten there.
        SetLanguage()

        Me.lblBezeichnung.Text = LabelTextRoot.LabelTextLookup.Caption(LabelTextRoot.LabelTextLookup.SearchItemCaptions.Bezeichnung_Statistik)
        Me.lblSchlagwortHinweis.Text = LabelTextRoot.LabelTextLookup.Caption(LabelTextRoot.LabelTextLookup.InoxSearchCaptions.Suchstatistiken_Schlagwort_Hinweis)


        'Wizard first
        Me.CenterToParent()

    End Sub

    ''' <summary>
    ''' Loads the archive list first, because the konfiguriert branch selects values that must
    ''' already be items of the DropDownList combos.
    ''' </summary>
    Private Sub FrmWizBerichtFreieWahl_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown


        btToolTips()

        ' In konfiguriert mode this already sets the archive from the file, which raises
        ' cmbArchiveDb_SelectedIndexChanged and fills the document classes.
        Cmb_Bestuecken_Archivdb()

        Try

            ' Assigning the archive here (or earlier in Cmb_Bestuecken_Archivdb) fills
            ' cmbDokumentenklasse through the archive's SelectedIndexChanged. That is why the
            ' class can be selected afterwards.
            If Me.ConfigMode = IniEnum.ConfigMode.konfiguriert Then

                Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

                txtBezeichnung.Text = StatistikName
                txtBezeichnung.Enabled = False

                cmbArchiveDb.SelectedItem = objiniSuquelleLesen.ARCHIVDB
                cmbArchiveDb.Enabled = False

                cmbDokumentenklasse.SelectedItem = objiniSuquelleLesen.DOKUMENTKLASSE
                cmbDokumentenklasse.Enabled = False

                ' The class selection raises cmbDokumentenklasse_SelectedIndexChanged, which
                ' refills the keyword lists and resets cmbUndOder to Und. The stored condition is
                ' therefore assigned after that reset, not before it.
                chkBoxSuchStatistikAktiv.Checked = objiniSuquelleLesen.SUCHEAKTIV

                cmbUndOder.Text = objiniSuquelleLesen.RECHERCHEBEDINGUNG


            Else
                ' A new statistic starts inactive until the user ticks the box.
                chkBoxSuchStatistikAktiv.Checked = False
            End If


        Catch ex As Exception
            ' Logs user, machine, form type and message separated by "|", then shows the message.
            ' The wizard stays open with whatever was filled so far.
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

            MessageBox.Show("Fehler im Hauptmodul von Suchstatistik_Shown:" & vbNewLine & ex.Message)


        End Try


    End Sub

    ''' <summary>
    ''' SpeicherInIni catches and logs its own exceptions. blnIstSpeichern is set and the form
    ''' closes even when writing failed.
    ''' </summary>
    Private Sub WizardStatistikenErstellen_FinishClick() Handles WizardStatistikenErstellen.FinishClick

        SpeicherInIni()
        Me.blnIstSpeichern = True
        Me.Close()

    End Sub


    ''' <summary>
    ''' Handles the wizard control's own Load. It hides the welcome page and repeats the first-page
    ''' button setup, with a wait cursor for the duration.
    ''' </summary>
    Private Sub FrmWizStatistiken_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardStatistikenErstellen.Load

        Me.Cursor = Cursors.WaitCursor

        Me.WizPageWillkommen.Hide()


        WizPageWillkommen.HasNextButton = True
        WizPageWillkommen.HasPreviousButton = False
        WizPageWillkommen.HasCancelButton = True
        WizPageWillkommen.HasFinishButton = False

        SetLanguage()


        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Receives the page being entered. Each If tests a different page, so only one block runs per
    ''' move. SetLanguage before and after keeps the header captions set whatever the page code
    ''' changed.
    ''' </summary>
    Private Sub WizardStatistikenErstellen_OnMoveNext(ByVal page As GNWizardFrameWork.WizardPage) Handles WizardStatistikenErstellen.OnMoveNext

        Call SetLanguage()

        If page Is WizPageDbWaehlen Then
            WizPageDbWaehlen.HasNextButton = True
            WizPageDbWaehlen.HasPreviousButton = True
            WizPageDbWaehlen.HasCancelButton = True
            WizPageDbWaehlen.HasFinishButton = False

            ' An empty archive or name disables Next and places the hint picture 2 pixels below
            ' the top and 2 pixels right of the control. A combo at X=100, Y=40, width 200 gives
            ' the values 42 and 302.
            If cmbArchiveDb.Text = "" Then
                WizPageDbWaehlen.HasNextButton = False
                Configuration2.FileHelpers.SetPictureWithLocation(Me.PicArchivDb, Global.ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbArchiveDb.Location.Y + 2, Me.cmbArchiveDb.Location.X + Me.cmbArchiveDb.Size.Width + 2)
            End If

            If txtBezeichnung.Text = "" Then
                WizPageDbWaehlen.HasNextButton = False
                Configuration2.FileHelpers.SetPictureWithLocation(Me.PicBezeichnung, Global.ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.txtBezeichnung.Location.Y + 2, Me.txtBezeichnung.Location.X + Me.txtBezeichnung.Size.Width + 2)
            End If

        End If



        If page Is WizPageSchlagwoerterWaehlen Then
            ' Name and archive are both final here, whichever was entered first.
            If Me.ConfigMode = IniEnum.ConfigMode.neu Then StatistikDateiName = objZalbefenSysInfo.CobraServerBenutzerPfad & Me.txtBezeichnung.Text & ".ini"
            WizPageSchlagwoerterWaehlen.HasFinishButton = False
            WizPageSchlagwoerterWaehlen.HasNextButton = True
            WizPageSchlagwoerterWaehlen.HasPreviousButton = True
            WizPageSchlagwoerterWaehlen.HasCancelButton = True
            ' Without a document class the keyword page cannot be left forward, and the hint
            ' picture marks the combo.
            If cmbDokumentenklasse.Text = "" Then
                Configuration2.FileHelpers.SetPictureWithLocation(Me.PicDokKlasse, Global.ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbDokumentenklasse.Location.Y + 2, Me.cmbDokumentenklasse.Location.X + Me.cmbDokumentenklasse.Size.Width + 2)
                WizPageSchlagwoerterWaehlen.HasNextButton = False
            End If


        End If

        ' Lets pending paint and input messages run between the page blocks so the page being
        ' entered is drawn before the next block's work.
        Application.DoEvents()

        If page Is WizPageSpaltenTyp Then
            WizPageSpaltenTyp.HasFinishButton = False
            WizPageSpaltenTyp.HasNextButton = True
            WizPageSpaltenTyp.HasPreviousButton = True
            WizPageSpaltenTyp.HasCancelButton = True

            ' The grid is rebuilt from the selected keywords on every entry. Changes to the
            ' keyword selection show up here. In neu mode, any column types chosen before are
            ' reset to Text.
            Me.SpaltentypenDatagridviewFüllen()


        End If

        Application.DoEvents()


        If page Is WizPageFilter Then
            WizPageFilter.HasFinishButton = False
            WizPageFilter.HasNextButton = True
            WizPageFilter.HasPreviousButton = True
            WizPageFilter.HasCancelButton = True

            ' Fills the filter list with all keywords of the chosen archive and class, not only
            ' the selected ones.
            Me.Dgv_Suchinhalte_Bestuecken()

        End If

        Application.DoEvents()

        ' The options page is the last one, so it is the only page that offers Finish and no Next.
        If page Is WizPageOptionen Then
            WizPageOptionen.HasFinishButton = True
            WizPageOptionen.HasNextButton = False
            WizPageOptionen.HasPreviousButton = True
            WizPageOptionen.HasCancelButton = True

            Me.CheckIniMode()

        End If

        Application.DoEvents()

        Call SetLanguage()


    End Sub

#End Region

#Region "Events"

    'Schreibt das archiv in die Cnbobox
    Private Sub Cmb_Bestuecken_Archivdb()

        ' The list created here is replaced by the return value of GetArchives, which may be
        ' Nothing.
        Dim ArchiveDiesesBenutzers As New List(Of String) 'in dieser Liste werden die Archive des Benutzers gehalten

        ArchiveDiesesBenutzers = objVelbenorSearchDb.GetArchives 'alle Archive der Datenbasis werden geholt

        cmbArchiveDb.Items.Clear() 'Combobox wird bedürfnisgerecht gefüllt

        ' If GetArchives returns Nothing, the combo stays empty and Next stays disabled through
        ' the empty-archive check.
        If IsNothing(ArchiveDiesesBenutzers) = False Then
            For x As Integer = 0 To ArchiveDiesesBenutzers.Count - 1

                With Me.cmbArchiveDb
                    .Items.Insert(x, ArchiveDiesesBenutzers.Item(x))

                    ' Sorted is set inside the loop, so the final order is alphabetical whatever
                    ' order GetArchives returns. DropDownList limits input to listed archives.
                    .Sorted = True
                    .DropDownStyle = ComboBoxStyle.DropDownList
                End With


            Next x
        End If

        ' Setting Text on a DropDownList selects only a matching item. A stored archive that is no
        ' longer listed leaves the combo empty while Next is still enabled here.
        If Me.ConfigMode = IniEnum.ConfigMode.konfiguriert Then

            Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

            Me.cmbArchiveDb.Text = objiniSuquelleLesen.ARCHIVDB
            Me.WizPageDbWaehlen.HasNextButton = True

        End If

    End Sub

    'Dokumentenklassen Schreiben in Ini und War Eine IsKorrekt, danach kann man die Dokumentklassen abholen
    Private Sub cmbArchiveDb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbArchiveDb.SelectedIndexChanged


        ' Changing the archive reloads its document classes. It also refreshes the name and
        ' archive hint pictures and the Next state of the first data page.
        Me.Cursor = Cursors.WaitCursor
        ' Schreibe in die Combobox der Archivdokumentklasse die Dokumentklassen
        Cmb_Bestuecken_Dokumentklasse()

        txtBezeichnung_Changed()
        Me.Cursor = Cursors.Default

    End Sub

    'Prüft Keiten und lässt buchstabene und zahlen zu 
    Private Sub checkKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBezeichnung.KeyPress

        ' Rejected characters are swallowed by marking the key handled. This limits what can reach
        ' the name, which becomes part of the INI file name.
        If Configuration2.FileHelpers.IsWordCharacter(e.KeyChar) Then
            'True - tun wir nichts
        Else
            ' False
            e.Handled = True       ' Event markieren = fertig bearbeitet
        End If


    End Sub

    ''' <summary>
    ''' Same filter as checkKeys, without a Handles clause.
    ''' </summary>
    Private Sub checkKeysBezeichnungfeld(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If Configuration2.FileHelpers.IsWordCharacter(e.KeyChar) Then
            'True - tun wir nichts
        Else
            ' False
            e.Handled = True       ' Event markieren = fertig bearbeitet
        End If
    End Sub

    Private Sub txtBezeichnung_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBezeichnung.Leave

        ' Refreshes pictures and Next state before the duplicate check against the captions of
        ' existing search items.
        txtBezeichnung_Changed()

        Dim objItemCaption As List(Of String)
        objItemCaption = objsearchSearchItemConf.SearchItemCaptionsLiefern


        For Each Item As String In objItemCaption
            ' Names of two characters or fewer skip the duplicate check. With no existing captions
            ' nothing happens. A duplicate keeps the field open for a new name, whatever caption came
            ' before it.
            If txtBezeichnung.Text.Length > 2 Then
                ' For example, with captions "Alpha" and "Beta" and the name "Beta", the first
                ' pass locks the field and the second re-enables it and warns.
                If txtBezeichnung.Text = Item Then
                    txtBezeichnung.Enabled = True
                    MessageBox.Show(mdlGlobaleVariablen.MessageName1 & txtBezeichnung.Text & mdlGlobaleVariablen.MessageName2, mdlGlobaleVariablen.MessageHeader, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtBezeichnung.Focus()
                    txtBezeichnung.SelectAll()
                    Exit For
                Else
                    ' A name longer than two characters that matches no caption ends with the
                    ' field disabled, so it cannot be edited again on this page. With no captions
                    ' at all, it stays enabled.
                    txtBezeichnung.Enabled = False
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Recomputes both hint pictures and the Next state of the archive page from the current name
    ''' and archive.
    ''' </summary>
    Private Sub txtBezeichnung_Changed()

        ' A one-character name keeps the hint picture, yet Next below only needs a non-empty name,
        ' so Next can be enabled while the hint still shows.
        If txtBezeichnung.Text.Length > 1 Then
            Configuration2.FileHelpers.SetPictureWithLocation(Me.PicBezeichnung, Global.ProjectResources.AppResources.Logo_Provider(), Me.txtBezeichnung.Location.Y + 2, Me.txtBezeichnung.Location.X + Me.txtBezeichnung.Size.Width + 2)
        Else
            Configuration2.FileHelpers.SetPictureWithLocation(Me.PicBezeichnung, Global.ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.txtBezeichnung.Location.Y + 2, Me.txtBezeichnung.Location.X + Me.txtBezeichnung.Size.Width + 2)
        End If

        If Me.cmbArchiveDb.Text = "" Then
            Configuration2.FileHelpers.SetPictureWithLocation(Me.PicArchivDb, Global.ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbArchiveDb.Location.Y + 2, Me.cmbArchiveDb.Location.X + Me.cmbArchiveDb.Size.Width + 2)
        Else
            Configuration2.FileHelpers.SetPictureWithLocation(Me.PicArchivDb, Global.ProjectResources.AppResources.Logo_Provider(), Me.cmbArchiveDb.Location.Y + 2, Me.cmbArchiveDb.Location.X + Me.cmbArchiveDb.Size.Width + 2)
        End If

        If txtBezeichnung.Text = "" Or Me.cmbArchiveDb.Text = "" Then
            WizPageDbWaehlen.HasNextButton = False
        Else
            WizPageDbWaehlen.HasNextButton = True
        End If

    End Sub

    'Schreibt die Dokumentklassen des gewählten Archivs in die Combobox
    Private Sub Cmb_Bestuecken_Dokumentklasse()

        Dim DokumentklassenDesArchivs As New List(Of String)

        ' Classes are fetched for the archive text currently shown, so this must run after the
        ' archive has been chosen.
        DokumentklassenDesArchivs = objVelbenorSearchDb.GetDokumentenKlassen(Me.cmbArchiveDb.Text)

        cmbDokumentenklasse.Items.Clear()

        ' A Nothing or empty result leaves the class combo cleared, so the keyword page keeps Next
        ' disabled.
        If DokumentklassenDesArchivs IsNot Nothing AndAlso DokumentklassenDesArchivs.Count > 0 Then
            For x As Integer = 0 To DokumentklassenDesArchivs.Count - 1

                With Me.cmbDokumentenklasse
                    .Items.Insert(x, DokumentklassenDesArchivs.Item(x))

                    .Sorted = True
                    .DropDownStyle = ComboBoxStyle.DropDownList
                End With

            Next x
        End If

        If Me.ConfigMode = IniEnum.ConfigMode.neu Then
            ' No separator is inserted. The name is read again when the keyword page is entered,
            ' so a name typed after the archive was chosen is in the file name too.
            StatistikDateiName = objZalbefenSysInfo.CobraServerBenutzerPfad & Me.txtBezeichnung.Text & ".ini"
        End If

        ' Setting the stored class raises cmbDokumentenklasse_SelectedIndexChanged when it matches
        ' an item. That event fills the keyword lists and moves the stored LISTFIELDS to the
        ' selected list.
        If Me.ConfigMode = IniEnum.ConfigMode.konfiguriert Then

            Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)
            Me.cmbDokumentenklasse.Text = objiniSuquelleLesen.DOKUMENTKLASSE
            Me.WizPageSchlagwoerterWaehlen.HasNextButton = True

        End If

    End Sub

    Private Sub cmbArchiveDb_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        txtBezeichnung_Changed()

    End Sub

    ''' <summary>
    ''' Every class change empties both keyword lists. Any earlier keyword choice is lost and the
    ''' search condition goes back to Und.
    ''' </summary>
    Private Sub cmbDokumentenklasse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDokumentenklasse.SelectedIndexChanged
        'Lege den Schatten auf die Uhr
        Me.Cursor = Cursors.WaitCursor

        'Bestück die Suchfelder
        If cmbDokumentenklasse.Text = "" Then
            Configuration2.FileHelpers.SetPictureWithLocation(Me.PicDokKlasse, Global.ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbDokumentenklasse.Location.Y + 2, Me.cmbDokumentenklasse.Location.X + Me.cmbDokumentenklasse.Size.Width + 2)
            WizPageSchlagwoerterWaehlen.HasNextButton = False
            ' With no class there is nothing to move, so both move buttons are disabled along with
            ' Next.
            lstAlleSchlagwoerter.Items.Clear()
            Me.lstgewaehlteSchlagwoerter.Items.Clear()

            btLinksRechts.Enabled = False
            btRechtsLinks.Enabled = False

        Else

            WizPageSchlagwoerterWaehlen.HasNextButton = True
            Configuration2.FileHelpers.SetPictureWithLocation(Me.PicDokKlasse, Global.ProjectResources.AppResources.Logo_Provider(), Me.cmbDokumentenklasse.Location.Y + 2, Me.cmbDokumentenklasse.Location.X + Me.cmbDokumentenklasse.Size.Width + 2)
            lstAlleSchlagwoerter.Items.Clear()
            Me.lstgewaehlteSchlagwoerter.Items.Clear()
            ' Despite its name, this call fills lstAlleSchlagwoerter from the keyword list of the
            ' archive and class. In konfiguriert mode it also moves stored fields to the selected
            ' list. It must run after both lists were cleared.
            SchreibeSchlagworteInIniDatei()
            'Hole alle und gewählten Schlagworte
            With Me.cmbUndOder
                ' The combo is rebuilt from the enum names Und and Oder, so the stored
                ' RECHERCHEBEDINGUNG value must be one of these names to be shown.
                .DropDownStyle = ComboBoxStyle.DropDownList
                .Items.Clear()
                .Items.Add(IniEnum.UndOder.Und.ToString)
                .Items.Add(IniEnum.UndOder.Oder.ToString)
                .FlatStyle = FlatStyle.Standard
                .Text = IniEnum.UndOder.Und.ToString

            End With

        End If

        'Nehme den schatten von der Uhr
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lstAlleSchlagwoerter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAlleSchlagwoerter.SelectedIndexChanged

        ' Buttons an / aus
        If Me.lstAlleSchlagwoerter.Items.Count > 0 Then
            btLinksRechts.Enabled = True
            btRechtsLinks.Enabled = True
        Else
            btLinksRechts.Enabled = False
            btRechtsLinks.Enabled = False
        End If

    End Sub

    Private Sub lstAlleSchlagworte_Doubleclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAlleSchlagwoerter.DoubleClick

        ' And evaluates both sides; moving happens only with an item selected. Moving a keyword
        ' also enables Next.
        If lstAlleSchlagwoerter.Items.Count > 0 And lstAlleSchlagwoerter.SelectedItems.Count > 0 Then
            lstgewaehlteSchlagwoerter.Items.Add(lstAlleSchlagwoerter.SelectedItem)
            lstAlleSchlagwoerter.Items.RemoveAt(lstAlleSchlagwoerter.SelectedIndex)
            WizPageSchlagwoerterWaehlen.HasNextButton = True
        End If
    End Sub

    Private Sub lstgewaehlteSchlagwoerter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstgewaehlteSchlagwoerter.SelectedIndexChanged

        ' Buttons an / aus
        If Me.lstgewaehlteSchlagwoerter.Items.Count > 0 Then
            btHoch.Enabled = True
            btRunter.Enabled = True
            btRechtsLinks.Enabled = True
            WizPageSchlagwoerterWaehlen.HasNextButton = True
        Else
            btHoch.Enabled = False
            btRunter.Enabled = False
            btRechtsLinks.Enabled = False
            WizPageSchlagwoerterWaehlen.HasNextButton = False
        End If

    End Sub

    Private Sub lstGewaehlteSchlagworte_Doubleclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstgewaehlteSchlagwoerter.DoubleClick

        If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then
            lstAlleSchlagwoerter.Items.Add(lstgewaehlteSchlagwoerter.SelectedItem)
            lstgewaehlteSchlagwoerter.Items.RemoveAt(lstgewaehlteSchlagwoerter.SelectedIndex)

            ' Once Sorted is switched on it stays on, so later moves back into this list are
            ' placed alphabetically as well.
            With Me.lstAlleSchlagwoerter
                .Sorted = True
            End With

        End If

    End Sub


    ''' <summary>
    ''' Also enables Next when a child control is added to the list box.
    ''' </summary>
    Private Sub lstgewaehlteSchlagwoerter_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles lstgewaehlteSchlagwoerter.ControlAdded

        WizPageSchlagwoerterWaehlen.HasNextButton = True

    End Sub

    Private Sub btLinksRechts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLinksRechts.Click

        ' Same move as the double-click handler, but Next is left unchanged here.
        If lstAlleSchlagwoerter.Items.Count > 0 And lstAlleSchlagwoerter.SelectedItems.Count > 0 Then
            lstgewaehlteSchlagwoerter.Items.Add(lstAlleSchlagwoerter.SelectedItem)
            lstAlleSchlagwoerter.Items.RemoveAt(lstAlleSchlagwoerter.SelectedIndex)
        End If


    End Sub

    Private Sub btRechtsLinks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btRechtsLinks.Click

        If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then
            lstAlleSchlagwoerter.Items.Add(lstgewaehlteSchlagwoerter.SelectedItem)
            lstgewaehlteSchlagwoerter.Items.RemoveAt(lstgewaehlteSchlagwoerter.SelectedIndex)
        End If


    End Sub

    ''' <summary>
    ''' Swaps the selected keyword with the one above and keeps it selected. With the item at index
    ''' 2, it is removed and reinserted at 1. The order of this list becomes LISTFIELDS and the grid
    ''' row order.
    ''' </summary>
    Private Sub btHoch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoch.Click

        If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then

            Dim i As Integer = lstgewaehlteSchlagwoerter.SelectedIndex

            ' The first item cannot move further up, so index 0 does nothing.
            If i > 0 Then

                Dim vTemp As Object = lstgewaehlteSchlagwoerter.SelectedItem
                lstgewaehlteSchlagwoerter.Items.RemoveAt(i)
                lstgewaehlteSchlagwoerter.Items.Insert(i - 1, vTemp)
                lstgewaehlteSchlagwoerter.SelectedIndex = i - 1

            End If

        End If
    End Sub

    Private Sub btRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRunter.Click

        If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then

            Dim i As Integer = lstgewaehlteSchlagwoerter.SelectedIndex

            ' With three items only indices 0 and 1 can move down. The last item stays where it
            ' is.
            If i < lstgewaehlteSchlagwoerter.Items.Count - 1 Then

                Dim vTemp As Object = lstgewaehlteSchlagwoerter.SelectedItem
                lstgewaehlteSchlagwoerter.Items.RemoveAt(i)
                lstgewaehlteSchlagwoerter.Items.Insert(i + 1, vTemp)
                lstgewaehlteSchlagwoerter.SelectedIndex = i + 1

            End If

        End If

    End Sub

#End Region


#Region "Methoden"


    Private Sub SpaltentypenDatagridviewFüllen()
        ' Darstellung des Datagridview definieren
        ' und sowie die Dropdownliste für den
        ' Spaltentyp vorbereiten
        Try


            Dim objClsSpaltenTyp As New ClsSpaltenTyp

            ' Only used for its type, to list the enum names. Its value is never read.
            Dim SpaltenTyp As IniEnum.Spaltentyp
            Dim DropBox As New DataGridViewComboBoxColumn

            With DropBox
                ' Cell values of the type column are therefore enum names. Every value assigned
                ' below must be one of them, or the combo cell cannot show it.
                .Items.AddRange([Enum].GetNames(SpaltenTyp.GetType))
                .ToolTipText = "Spaltentyp bitte auswählen"
                .MaxDropDownItems = 3
                .FlatStyle = FlatStyle.Popup
            End With

            With Me.DgvSpaltenTyp
                .ClearSelection()
                .Rows.Clear()
                .Columns.Clear()
                .RowHeadersWidth = 30
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn())
                .Columns(0).HeaderText = "In Frage kommende Spalten"
                .Columns(0).ReadOnly = True
                .Columns.Add(DropBox)
                .Columns(1).HeaderText = "Spaltentyp wählen"
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Adds one empty row per selected keyword. Row i is filled with keyword i in the
                ' loop below, so grid order matches list order.
                .Rows.Add(Me.lstgewaehlteSchlagwoerter.Items.Count)
                .DataSource = Nothing
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowHeadersVisible = True
            End With

            ' Kopfdaten des Lesefeldes eins
            ' in Spaltennamen einstellen
            Dim i As Integer
            For i = 0 To Me.lstgewaehlteSchlagwoerter.Items.Count - 1
                Me.DgvSpaltenTyp.Rows(i).Cells(0).Value = Me.lstgewaehlteSchlagwoerter.Items(i).ToString
            Next i

            ' Als Voreinstellung bekommt der Spaltentyp
            ' Text allen Spalten
            Dim a As Integer
            For a = 0 To Me.DgvSpaltenTyp.RowCount - 1
                ' Default type for every row. It relies on Text being one of the enum names added
                ' to the dropdown.
                Me.DgvSpaltenTyp.Rows(a).Cells(1).Value = "Text"
            Next a


            ' Only konfiguriert overlays the stored types. In neu mode every row stays Text.
            If Me.ConfigMode = IniEnum.ConfigMode.konfiguriert Then
                Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

                Dim strSpaltentyp As String = objiniSuquelleLesen.SPALTENTYPEN

                Dim strTypeName As String
                Dim strTypeNumber As String

                ' Die Spaltentypefelder mit Inhalt füllen
                If strSpaltentyp <> "" Then

                    ' The stored string is expected in the form written by
                    ' SpaltentypenVorbereitung: Name=Number pairs joined by the separator.
                    Dim objZerlegt() As String = objClsSpaltenTyp.Stringzerlegen(strSpaltentyp)


                    For c As Integer = 0 To objZerlegt.Length - 1

                        ' A piece without "=" has no second element, so reading index 1 throws.
                        ' The outer Catch then logs and shows the message.
                        Dim strZerlegt() As String = objZerlegt(c).Split("="c)

                        strTypeName = strZerlegt(0)
                        strTypeNumber = strZerlegt(1)

                        For Each row As DataGridViewRow In Me.DgvSpaltenTyp.Rows
                            ' Each stored pair is applied to every row with that name. Rows whose
                            ' name is not stored keep Text. Stored names no longer selected are
                            ' ignored.
                            If row.Cells(0).Value = strTypeName Then
                                ' The stored number is turned back into its enum name so the combo
                                ' cell gets a listed value. For example, "Betrag=1" gives the name
                                ' of enum value 1 for row Betrag.
                                row.Cells(1).Value = [Enum].GetName(SpaltenTyp.GetType, Integer.Parse(strTypeNumber))
                            End If
                        Next

                    Next c

                End If
            End If

        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Looks up the edit type of the clicked cell. No Handles clause is attached here.
    ''' </summary>
    Private Sub DgvSpaltenTyp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Try

            If Not DgvSpaltenTyp.Item(e.ColumnIndex, e.RowIndex).EditType Is Nothing Then

                If DgvSpaltenTyp.Item(e.ColumnIndex, e.RowIndex).EditType.ToString = "System.Windows.Forms.DataGridViewComboBoxEditingControl" Then

                End If

            End If

        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

        End Try

    End Sub

    Private Sub Dgv_Suchinhalte_Bestuecken()

        ' A fresh SearchItemConf is built here instead of the shared field.
        Dim SearchItemConf As New SearchItemConf(objZalbefenSysInfo, objIniSettings)
        Dim Found As List(Of String)

        Found = SearchItemConf.SearchItemsInINISchreiben()

        Me.LstBoxSchlagwoerter.DataSource = objVelbenorSearchDb.GetKeywordListOnly(Me.cmbArchiveDb.Text, Me.cmbDokumentenklasse.Text)
        Me.Focus()

        ' The handlers are attached after DataSource was set. Binding the list therefore does not
        ' trigger a filter read before the handlers exist.
        AddHandler LstBoxSchlagwoerter.SelectedIndexChanged, AddressOf GetSearchItemFilterValue
        AddHandler txtFilter.TextChanged, AddressOf txtFilterChanged
        AddHandler txtFilter.Leave, AddressOf txtFilterLeave
        ' Saving stays off until the filter text is changed or the field is left with text in it.
        Me.btFilterwertspeichern.Enabled = False
        Me.LstBoxSchlagwoerter.Select()


    End Sub

    ''' <summary>
    ''' Also fires when GetSearchItemFilterValue loads a stored value. That is why that method
    ''' disables the button again afterwards.
    ''' </summary>
    Private Sub txtFilterChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.btFilterwertspeichern.Enabled = True


    End Sub


    Private Sub txtFilterLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Leaving an empty filter writes an empty value for the selected keyword. Leaving a
        ' non-empty one only offers the save button.
        If Me.txtFilter.Text = String.Empty Then
            ' falls einmal leer gespeichert wurde, wird der unbedigte Wert wieder
            ' in das Ini geschrieben

            Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

            ' This reads SelectedItem without the selection check used in the other filter
            ' methods.
            objiniSuquelleLesen.GetSetSuchfeld(Me.LstBoxSchlagwoerter.SelectedItem.ToString, IniEnum.eGetSetMode.SetMode, String.Empty)
        Else
            btFilterwertspeichern.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Shows the stored filter value of the newly selected keyword. Nothing happens when the list
    ''' is empty or no item is selected.
    ''' </summary>
    Private Sub GetSearchItemFilterValue()
        Try

            Dim itemText As String

            itemText = String.Empty

            If Me.LstBoxSchlagwoerter.Items.Count > 0 AndAlso Me.LstBoxSchlagwoerter.SelectedItems.Count > 0 Then

                itemText = Me.LstBoxSchlagwoerter.SelectedItem.ToString

                Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

                Me.txtFilter.Text = objiniSuquelleLesen.GetSetSuchfeld(itemText, IniEnum.eGetSetMode.GetMode, "")

                ' Setting txtFilter.Text above raised TextChanged, which enabled saving. It is
                ' switched off again because the shown value is already the stored one.
                Me.btFilterwertspeichern.Enabled = False
            End If

        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

        End Try

    End Sub


    Private Sub btFilterwertspeichern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFilterwertspeichern.Click

        ' An empty value is not written from this button. The user is told and sent back to the
        ' field. Clearing a value goes through txtFilterLeave instead.
        If Me.txtFilter.Text = String.Empty Then

            ' Prüfung auf einen leeren Wert
            MessageBox.Show(LabelTextRoot.LabelTextLookup.Caption(Cap.FilterWert_Speichern_Nuller), LabelTextRoot.LabelTextLookup.Caption(Cap.FilterWert_Speichern_Nuller_Titel), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtFilter.Focus()

        Else

            Dim itemText As String

            itemText = String.Empty

            If Me.LstBoxSchlagwoerter.Items.Count > 0 AndAlso Me.LstBoxSchlagwoerter.SelectedItems.Count > 0 Then

                itemText = Me.LstBoxSchlagwoerter.SelectedItem.ToString

                Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

                ' Writes the filter text for the selected keyword into the statistic file, then
                ' disables the button until the next edit.
                objiniSuquelleLesen.GetSetSuchfeld(itemText, IniEnum.eGetSetMode.SetMode, Me.txtFilter.Text)

                Me.btFilterwertspeichern.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Prefills the date filter when a stored date field exists. Checking the box first raises
    ''' ChkDateFilterCheckedChanged, which fills cmbDatumsfeld, so the stored field can then be
    ''' selected.
    ''' </summary>
    Private Sub CheckIniMode()

        Try

            If Me.ConfigMode = IniEnum.ConfigMode.konfiguriert Then

                Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

                ' falls die Statistik konfigurierend abgerufen wurde
                ' den Check einschalten
                If objiniSuquelleLesen.DATUMSFELD <> "" Then
                    Me.ChkDatumsFilter.Checked = True
                    Me.cmbDatumsfeld.SelectedItem = objiniSuquelleLesen.DATUMSFELD
                End If

            End If


        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

        End Try

    End Sub

    Private Sub ChkDateFilterCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkDatumsFilter.CheckedChanged
        ' einschalten der Datumsfigtereinstellungen 
        ' in der cmbDatumsFeldbox stehen alle ausgewählten Felder
        ' der Typ Datum
        ' bei Einrichten der Statistik sollen sich diese Felder also
        ' auch einschränken lassen

        If Me.ChkDatumsFilter.Checked Then

            Dim temp As New List(Of String)
            ' Kopfdaten auslesen

            temp = GetDateitypen(LabelTextRoot.LabelTextLookup.Caption(Cap.Datumstyp))

            ' Nothing from an empty grid and an empty list are treated alike: a message, then the
            ' box is unchecked.
            If Not temp Is Nothing AndAlso temp.Count > 0 Then
                For Each Feldname As String In temp
                    With Me.cmbDatumsfeld
                        .Enabled = True
                        .Items.Add(Feldname)
                        .DropDownStyle = ComboBoxStyle.DropDownList
                    End With
                Next

            Else
                Dim strMehrzeilig As String = LabelTextRoot.LabelTextLookup.Caption(Cap.Filter_keineDatumsSP_Start) & LabelTextRoot.LabelTextLookup.Caption(Cap.Filter_keineDatumsSP_End)
                MessageBox.Show(strMehrzeilig, LabelTextRoot.LabelTextLookup.Caption(Cap.Datumstyp), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Unchecking re-enters this handler through its Else branch, which clears and
                ' disables the combo.
                Me.ChkDatumsFilter.Checked = False
            End If

        Else

            ' Clearing on uncheck means that checking again adds each date field only once.
            With Me.cmbDatumsfeld
                .Items.Clear()
                .Enabled = False
            End With

        End If

    End Sub

    ''' <summary>
    ''' Returns the first-column names of all grid rows whose type cell equals sTypename exactly. It
    ''' returns Nothing when the grid has no rows, and an empty list when rows exist but none match.
    ''' </summary>
    Private Function GetDateitypen(ByVal sTypename As String) As List(Of String)

        ' es wird ein Wert geliefert, sobald der Typename zurück gegen wird
        ' also z.B. als DateTypName wird der Wert Datum&Uhrzeit erwartet, dann werden z.B. alle Spaltennamen
        ' geliefert, für die der Spaltentyp Datum&Uhrzeit festgelegt wurde - fällt die
        ' Liste leer aus, so gibt es keine Erfassungsmaske, die auf Datum&Uhrzeitspalten zugreift
        ' also groß/kleinschreibung beachten

        Dim rList As New List(Of String)

        If Me.DgvSpaltenTyp.Rows.Count > 0 Then
            For i As Integer = 0 To Me.DgvSpaltenTyp.Rows.Count - 1
                ' The type cells hold enum names, so a match needs the caption to equal one of
                ' those names exactly, case included.
                If Me.DgvSpaltenTyp.Rows(i).Cells(1).Value = sTypename Then
                    rList.Add(Me.DgvSpaltenTyp.Rows(i).Cells(0).Value)
                End If
            Next
        Else
            rList = Nothing
        End If

        Return rList

    End Function

    ''' <summary>
    ''' The headers of the first five pages are fixed German text. The options page and the labels
    ''' come from the caption lookup. This runs on Load and on every page move.
    ''' </summary>
    Private Sub SetLanguage()
        'HEADER UND SUBHEADER SETZEN
        With WizPageWillkommen
            .HeaderCaption = "Herzlich Willkommen"
            .SubHeaderCaption = "Erstellen einer Suchstatistik - Wählen Sie die Einstellungen"
        End With

        With WizPageDbWaehlen
            .HeaderCaption = "Quelle bestimmen"
            .SubHeaderCaption = "Quelle auswählen und Namen eingeben"
        End With

        With WizPageSchlagwoerterWaehlen
            .HeaderCaption = "Type und Dokumentklasse bestimmen"
            .SubHeaderCaption = "Type und Dokumentklasse auswählen"
        End With

        With WizPageSpaltenTyp
            .HeaderCaption = "Spaltentyp anpassen"
            .SubHeaderCaption = "Spaltentypen festlegen"
        End With

        With WizPageFilter
            .HeaderCaption = "Feldinhalte anpassen"
            .SubHeaderCaption = "Feldinhalte bearbeiten"
        End With

        With WizPageOptionen
            .HeaderCaption = LabelTextRoot.LabelTextLookup.Caption(Cap.Optionen)
            .SubHeaderCaption = LabelTextRoot.LabelTextLookup.Caption(Cap.Info)
        End With

        'WIZARD STARTBANNER
        lblSpaltenTypHinweis.Text = LabelTextRoot.LabelTextLookup.Caption(Cap.Info_Suchstatistiken_Sp_Typ)
        lblwillKommen.Text = LabelTextRoot.LabelTextLookup.Caption(Cap.willKommen)

        'LABELS
        lblBezeichnung.Text = LabelTextRoot.LabelTextLookup.Caption(Cap.Bezeichnung_Statistik)

    End Sub


    Private Sub SchreibeSchlagworteInIniDatei()

        Dim objAlleSchlagwoerter As List(Of String)
        Dim keyWord As String
        Dim objiniSuquelleLesen As IniSearch
        Dim ListFields As String

        ' Fills the available list with every keyword of the archive and class. In konfiguriert
        ' mode it also locks the class and moves the stored LISTFIELDS to the selected list.
        If Me.cmbDokumentenklasse.Text <> "" Then

            objAlleSchlagwoerter = New List(Of String)

            ' Dokumentenklasse wählen und die Schlagworte zu dieser lesen
            objAlleSchlagwoerter = objVelbenorSearchDb.GetKeywordListOnly(Me.cmbArchiveDb.Text, Me.cmbDokumentenklasse.Text)

            If objAlleSchlagwoerter IsNot Nothing AndAlso objAlleSchlagwoerter.Count > 0 Then

                For Each keyWord In objAlleSchlagwoerter

                    Me.lstAlleSchlagwoerter.Items.Add(keyWord)

                Next

                If Me.ConfigMode = IniEnum.ConfigMode.konfiguriert Then

                    ' Wenn die Optionen auf konfiguriert stehen, müssen
                    ' die ausgewählten Spalten im Feld LISTFIELDS nach rechtsseiteg verschoben werden

                    cmbDokumentenklasse.Enabled = False

                    'bestimmung des stings
                    objiniSuquelleLesen = New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

                    ListFields = objiniSuquelleLesen.LISTFIELDS

                    If ListFields <> String.Empty Then

                        ' CChar takes the first character of Separator, matching the single
                        ' character used when LISTFIELDS is written.
                        For Each Item As String In ListFields.Split(CChar(objZalbefenSysInfo.Separator))

                            ' A stored field that is no longer a keyword of the class is still
                            ' added to the selected list. Items.Remove then finds nothing to
                            ' remove.
                            Me.lstgewaehlteSchlagwoerter.Items.Add(Item)
                            Me.lstAlleSchlagwoerter.Items.Remove(Item)

                        Next

                    End If

                End If

            End If

        End If

    End Sub


    ''' <summary>
    ''' Writes every setting of the wizard through IniSearch into the file named by
    ''' StatistikDateiName. Any exception is only logged, with no message to the user.
    ''' </summary>
    Private Sub SpeicherInIni()
        Try
            Dim objiniSuquelleLesen As New IniSearch(StatistikDateiName, objZalbefenSysInfo.SystemLogfad)

            objiniSuquelleLesen.CAPTION = txtBezeichnung.Text

            objiniSuquelleLesen.ARCHIVDB = cmbArchiveDb.Text
            objiniSuquelleLesen.DOKUMENTKLASSE = cmbDokumentenklasse.Text
            objiniSuquelleLesen.SUCHEAKTIV = chkBoxSuchStatistikAktiv.Checked
            objiniSuquelleLesen.SPALTENTYPEN = CStr(SpaltentypenVorbereitung(Me.DgvSpaltenTyp))
            ' The round trip through ToString and CDate stores the current time without fractions
            ' of a second, in the current culture's format.
            objiniSuquelleLesen.LASTCHANGE = CDate(System.DateTime.Now.ToString)

            ' bestimmung des stings
            objiniSuquelleLesen.Berichtstyp = IniEnum.AwlInoxSearch.FreieEingabe.ToString
            Dim strListFields As String = String.Empty
            ' Joins the selected keywords in list order with Separator between them. For example,
            ' A, B, C with ";" gives "A;B;C", and an empty list gives an empty string.
            For i As Integer = 0 To Me.lstgewaehlteSchlagwoerter.Items.Count - 1
                If i = 0 Then
                    strListFields = Me.lstgewaehlteSchlagwoerter.Items(i).ToString
                End If
                If i > 0 Then
                    strListFields &= Me.objZalbefenSysInfo.Separator & Me.lstgewaehlteSchlagwoerter.Items(i).ToString
                End If
            Next


            objiniSuquelleLesen.LISTFIELDS = strListFields

            'Prüfen, ob das DatumsFeld gefiltert wurde und setzen der Option

            If Me.ChkDatumsFilter.Checked Then
                objiniSuquelleLesen.DATUMSFELD = Me.cmbDatumsfeld.Text
                objiniSuquelleLesen.ADRESSSCOPE = 1

            Else
                objiniSuquelleLesen.DATUMSFELD = ""
                objiniSuquelleLesen.ADRESSSCOPE = 0
            End If

            'Prüfen, ob das Und-Feld leer ist, dann die Bedingung Und setzen ist richtig
            If Me.cmbUndOder.Text = String.Empty Then
                objiniSuquelleLesen.RECHERCHEBEDINGUNG = IniEnum.UndOder.Und.ToString
            Else
                objiniSuquelleLesen.RECHERCHEBEDINGUNG = Me.cmbUndOder.Text
            End If


            'SCHLAGWORTLISTE NACHBEARBEITEN, ÄNDERUNGEN ÜBER DIE SEARCHITEMCONF VORNEHMEN
            Dim objSearchListString As List(Of String)
            'JE NACHDEM OB NEUE SUCHE ODER ÄNDERUNG EINER SUCHGRUPPE
            objSearchListString = objsearchSearchItemConf.IniDateiListeLesen(objZalbefenSysInfo.CobraServerBenutzerPfad, mdlGlobaleVariablen.IniDateiListe)
            ' Runs last, after all values of this statistic have been assigned. It reads the list
            ' of INI files in the user path, rebuilds the search items from them and saves them
            ' through the shared SearchItemConf.
            objsearchSearchItemConf.SeachItemsSpeichern(objsearchSearchItemConf.SearchInisInSearchItemsUmbauen(objSearchListString))


        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Each row becomes Name=Number followed by Separator. CStr of the enum gives its integer value:
    ''' a row Betrag whose type has value 1 gives "Betrag=1".
    ''' </summary>
    Private Function SpaltentypenVorbereitung(ByVal o As DataGridView) As Object

        Dim strRet As String = String.Empty
        Dim Spaltenname As String
        Dim Spaltentyp As String


        For i As Integer = 0 To o.Rows.Count - 1
            Spaltenname = o.Rows(i).Cells(0).Value
            ' SpaltentypNummer maps the cell's enum name to the enum. An unknown or empty name
            ' comes back as Text, so such a row is stored with Text's value.
            Spaltentyp = CStr(SpaltentypNummer(o.Rows(i).Cells(1).Value))
            strRet &= Spaltenname & "=" & Spaltentyp & objZalbefenSysInfo.Separator
        Next i

        ' The last character is cut only when the string ends with objZalbefenSysInfo.Separator.
        If strRet.EndsWith(objZalbefenSysInfo.Separator) Then
            strRet = strRet.Substring(0, strRet.Length - 1)
        End If

        Return strRet

    End Function

    ''' <summary>
    ''' Maps 0, 1 and 2 to Text, Zahl and Datum. Any other number falls through the Select and
    ''' returns Text.
    ''' </summary>
    Public Function SpaltentypWert(ByVal EnumWertNummer As Integer) As IniEnum.Spaltentyp

        ' Übergabeparameter Nummer, Ergebnisparameter Name

        Try

            Select Case EnumWertNummer

                Case 0
                    Return IniEnum.Spaltentyp.Text

                Case 1
                    Return IniEnum.Spaltentyp.Zahl

                Case 2
                    Return IniEnum.Spaltentyp.Datum


            End Select

        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

        End Try

        Return IniEnum.Spaltentyp.Text

    End Function

    Public Function SpaltentypNummer(ByVal EnumWertName As String) As IniEnum.Spaltentyp

        ' Übergabeparameter Name, Ergebnisparameter Nummer

        Try

            ' A missing or empty name goes to the Else branch. Its conversion throws, so, like an
            ' unknown name that Enum.Parse rejects, it ends in the Catch and returns Text.
            If EnumWertName IsNot Nothing Or EnumWertName <> "" Or EnumWertName <> String.Empty Then
                Return CType([Enum].Parse(GetType(IniEnum.Spaltentyp), EnumWertName), IniEnum.Spaltentyp)
            Else
                Return CType(String.Empty, IniEnum.Spaltentyp)
            End If
        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "|" & Environment.MachineName & "|" & Me.GetType.Name & "|" & ex.Message)

            ' gib einen String zurück, auch wenn dieser nicht in der Enumeration enthalten ist
            Return IniEnum.Spaltentyp.Text
        End Try


    End Function


    ''' <summary>
    ''' Called once per Shown. The tooltip appears as a balloon after 1 second and stays for 5
    ''' seconds.
    ''' </summary>
    Private Sub btToolTips()

        Dim ToolTipAssistent As New ToolTip

        With ToolTipAssistent
            .IsBalloon = True
            .ToolTipIcon = ToolTipIcon.None
            .InitialDelay = 1000
            .AutoPopDelay = 5000 ' 5 Sec

            .SetToolTip(txtBezeichnung, "Name der neuen Statistik")
            .SetToolTip(cmbArchiveDb, "Wählen Sie ein Archiv aus " & Chr(13) & Chr(10) & "Dies wird im Namen der Statistik gespeichert")
            .SetToolTip(cmbDokumentenklasse, "Wählen Sie eine Dokumentklasse " & Chr(13) & Chr(10) & "Dies wird im Namen der Statistik gespeichert")

            .SetToolTip(lstAlleSchlagwoerter, "Wählen Sie maximal 5 Eigenschaften (Schlagworte) der Archivierten Dokumente aus, " & Chr(13) & Chr(10) & "die dann als Suchoption in der Datenbank verfügbar sein sollen.")

            .SetToolTip(lstgewaehlteSchlagwoerter, "Gewählte Eigenschaften (bis zu 5), die für" & Chr(13) & Chr(10) & "verschobenden Spalten angezeigt werden sollen," & Chr(13) & Chr(10) & "Eins-Rechts/Eins-Links, Alles-Rechts/Alles-Links mit Pfeilbuttons ausgeführt werden kann")

            .SetToolTip(DgvSpaltenTyp, "Datentyp (Text, Zahl, Datum, Zeit, Datum & Zeit) für Ihre Eigenschaft festlegen, per ""Drag & Drop"" ist hier die gewünschte Spaltenbreite einstellbar" & Chr(13) & Chr(10) & "Dies funktioniert ebenso in ihrer Suchstatistik! Sorgfältige Datumsüberprüfung!")

            .SetToolTip(cmbUndOder, "Verknüpfung der Suchbedingungen wählen (Und / Oder)")

            .SetToolTip(ChkDatumsFilter, "Suche über ein Datumsfeld einschränken")
            .SetToolTip(cmbDatumsfeld, "Suche über ein Datumsfeld einschränken")

        End With

    End Sub
#End Region


End Class
