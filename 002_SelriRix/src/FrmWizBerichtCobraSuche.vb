' Runs a multi-page wizard that creates or edits a search report definition kept as an INI file
' under CobraServerBenutzerPfad. The user enters a name and picks an archive, then a document
' class, chooses and orders list fields, assigns each field a column type, picks a document field
' and can add a date filter. Each page's Next button is enabled only once its inputs are filled.
' In konfiguriert mode every page reloads its values from the existing INI through IniSearch built
' from StatistikDateiName, so that property and ConfigMode must be set before the form is shown.
' Finish writes all choices into the INI and rebuilds the search item list from the INI files in
' that folder.
Imports GNWizardFrameWork
Imports tools

''' <summary>
''' Page state lives in the controls themselves; the helpers created in the constructor and the
''' three public properties are what the handlers share between pages.
''' </summary>
Public Class FrmWizBerichtCobraSuche
    ''' <summary>
    ''' Set to True only in the Finish handler, after the save has run and just before the form
    ''' closes.
    ''' </summary>
    Private AbschlussDialogAbgeschlossen As Boolean = False
    Private ImportProzessAbgeschlossen As Boolean
    Private LoggingPfadFehler As String = "c:\temp\nichtimportierbar.nio"
    Private Zeilenlaenge As Integer = 8
    Private Treiberwählen As Boolean = False
    ''' <summary>
    ''' Supplies the log path, the user INI folder CobraServerBenutzerPfad and the Separator used to
    ''' join and split every stored list in this form.
    ''' </summary>
    Private _zalbefenSysInfo As ZalbefenSysinfo

    ''' <summary>
    ''' Queried for the archives, the document classes of an archive and the keywords of an archive
    ''' and class pair.
    ''' </summary>
    Private _velbenorHelper As velbenorHelper
    ''' <summary>
    ''' Supplies the existing captions for the duplicate-name check and rebuilds and saves the
    ''' search item list after Finish.
    ''' </summary>
    Private _searchitems As SearchItemConf
    Private _iniSettings As IniSettings

    ''' <summary>
    ''' Auslesen des Statistikdateinamens für die anzuzeigenden Eigenschaften
    ''' </summary>
    Private _dateiname As String


    ''' <summary>
    ''' Statistikname als Titel der Statistikdatei
    ''' </summary>
    Private _statistikname As String

    ''' <summary>
    ''' Definiert den Konfig-Modus
    ''' </summary>
    Private _configmode As IniEnum.ConfigMode

    ''' <summary>
    ''' The designer controls are created first, then the log path is set before the helpers are
    ''' built, so logging through tools.log uses SystemLogfad from here on. Both helpers receive the
    ''' same system info and INI settings passed in.
    ''' </summary>
    Public Sub New(ZalbefenSysInfo As ZalbefenSysinfo, ini As IniSettings)
		' Dieser Aufruf ist für den Designer erforderlich.
		InitializeComponent()
		' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
		Lizenztool.InitializeDLL("DrataNo")
		_zalbefenSysInfo = ZalbefenSysInfo
		tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
		_iniSettings = ini
		_velbenorHelper = New velbenorHelper(ZalbefenSysInfo, ini)
		_searchitems = New SearchItemConf(_zalbefenSysInfo, _iniSettings)

	End Sub

	''' <summary>
	''' Speichert den Namen der Statistikdatei für die anzuzeigenden Eigenschaften
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property StatistikDateiName() As String
		Get
			Return _dateiname
		End Get
		Set(ByVal value As String)
			_dateiname = value
		End Set
	End Property

	''' <summary>
	''' Speichert den Namen des Berichts, der als Titel der INI-Datei verwendet wird
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property StatistikName() As String
		Get
			Return _statistikname
		End Get
		Set(ByVal value As String)
			_statistikname = value
		End Set
	End Property

	''' <summary>
	''' Speichert den Konfig-Mode ab. Neue Konfig = Konfig-Modus neu, sonst Konfig-Modus konfiguriert
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property ConfigMode() As IniEnum.ConfigMode
		Get
			Return _configmode
		End Get
		Set(ByVal value As IniEnum.ConfigMode)
			_configmode = value
		End Set
	End Property

	''' <summary>
	''' Sets the icon and gives the welcome page only Next and Cancel, so the wizard can only move
	''' forward or stop from there, then fills captions and labels.
	''' </summary>
	Private Sub FrmWizBerichtCobraSuche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Icon = ProjectResources.AppResources.Logo()
		Me.CenterToParent()
		WizPageWillkommen.HasNextButton = True
		WizPageWillkommen.HasPreviousButton = False
		WizPageWillkommen.HasCancelButton = True
		WizPageWillkommen.HasFinishButton = False


		WizardTextNach()
		lblBezeichnung.Text = My.Resources.Strings.SCreateModulesFrmWizEinfach_Bibliothek_Label
		lblSchlagwortHinweis.Text = My.Resources.Strings.FrmSchlagwortFeldwahl_Hinweis_Label

		Me.CenterToParent()
	End Sub

	''' <summary>
	''' Runs once the form is visible. The archive list is filled before any stored value is
	''' applied, so the stored archive can only be chosen from archives the helper returns.
	''' </summary>
	Private Sub FrmWizBerichtCobraSuche_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		SetupToolTip()


		'------------Combobox für Archive Db füllen
		StammdatenMaske()

		Try
			' In konfiguriert mode name, archive and document class are taken from the INI and
			' disabled, so the report keeps its identity. The document classes are filled by the
			' archive's SelectedIndexChanged handler, so the archive has to be selected before the
			' class.
			If _configmode = IniEnum.ConfigMode.konfiguriert Then
				Dim iniDate As New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)
				Me.txtBezeichnung.Text = StatistikName
				Me.txtBezeichnung.Enabled = False
				Me.cmbArchiveDb.SelectedItem = iniDate.ARCHIVDB
				Me.cmbArchiveDb.Enabled = False
				Me.cmbDokumentenklasse.SelectedItem = iniDate.DOKUMENTKLASSE
				Me.cmbDokumentenklasse.Enabled = False
				chkBoxSuchStatistikAktiv.Checked = iniDate.SUCHEAKTIV
			Else
				' A new report starts with the search-active box cleared.
				chkBoxSuchStatistikAktiv.Checked = False
			End If
		Catch ex As Exception
			' Try to log to file
			tools.log.Logschreiben(Environment.UserName & ";" & Environment.MachineName & ";" & Me.GetType.Name & ";" & ex.Message)
			' Try to log to gui
			MessageBox.Show("Fehler: " & ex.Message)
		End Try

	End Sub

	''' <summary>
	''' Save errors are caught and logged inside SpeicherprozessAusfuehren, so after a non-empty
	''' document field the form always closes.
	''' </summary>
	Private Sub WizardStatistikenErstellen_FinishClick() Handles WizardStatistikenErstellen.FinishClick
		' Without a document field nothing is saved and the wizard stays open.
		If cmbDokumentenfeld.Text = "" Then
			MessageBox.Show("Bitte wählen Sie ein Datenbankfeld für die Suche.", My.Resources.Strings.FrmSchlagwortFeldwahl_Bedienhinweis_Label, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		SpeicherprozessAusfuehren()
        AbschlussDialogAbgeschlossen = True
        Me.Close()

    End Sub

	''' <summary>
	''' Shows a wait cursor while the welcome page buttons and all captions are set, then restores
	''' the default cursor.
	''' </summary>
	Private Sub WizardStatistikenErstellen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardStatistikenErstellen.Load
		Me.Cursor = Cursors.WaitCursor
		WizPageWillkommen.Hide()
		WizPageWillkommen.HasNextButton = True
		WizPageWillkommen.HasPreviousButton = False
		WizPageWillkommen.HasCancelButton = True
		WizPageWillkommen.HasFinishButton = False

		WizardTextNach()
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Each block sets up the page named in currentPage, which is the page being moved to: it sets
	''' that page's buttons and checks its inputs. WizardTextNach runs before and after so the
	''' captions stay current.
	''' </summary>
	Private Sub WizardStatistikenErstellen_OnMoveNext(ByVal currentPage As GNWizardFrameWork.WizardPage) _
	   Handles WizardStatistikenErstellen.OnMoveNext

		WizardTextNach()

		' Next stays off while name or archive is empty, and a marker picture is placed beside
		' each empty field. The position passed is Location.Y + 2 and Location.X + Width + 2; a
		' box at X 100, Y 40 and 200 wide gives 42 and 302.
		If currentPage Is WizPageDbWaehlen Then
			WizPageDbWaehlen.HasNextButton = True
			WizPageDbWaehlen.HasPreviousButton = True
			WizPageDbWaehlen.HasCancelButton = True
			WizPageDbWaehlen.HasFinishButton = False

			If cmbArchiveDb.Text = "" Then
				WizPageDbWaehlen.HasNextButton = False
				Configuration2.FileHelpers.SetPictureWithLocation(PicArchivDb, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), cmbArchiveDb.Location.Y + 2, cmbArchiveDb.Location.X + cmbArchiveDb.Size.Width + 2)
			End If
			If txtBezeichnung.Text = "" Then
				WizPageDbWaehlen.HasNextButton = False
				Configuration2.FileHelpers.SetPictureWithLocation(PicBezeichnung, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), txtBezeichnung.Location.Y + 2, txtBezeichnung.Location.X + txtBezeichnung.Size.Width + 2)
			End If
		End If

		If currentPage Is WizPageSchlagwoerterWaehlen Then
			' Name and archive are both final here, whichever was entered first.
			If _configmode = IniEnum.ConfigMode.neu Then StatistikDateiName = _zalbefenSysInfo.CobraServerBenutzerPfad & txtBezeichnung.Text.Trim & ".ini"
			' Next is on here unless the document class is still empty, which turns it off and
			' places the marker beside the class combo.
			WizPageSchlagwoerterWaehlen.HasFinishButton = False
			WizPageSchlagwoerterWaehlen.HasNextButton = True
			WizPageSchlagwoerterWaehlen.HasPreviousButton = True
			WizPageSchlagwoerterWaehlen.HasCancelButton = True

			If cmbDokumentenklasse.Text = "" Then
				Configuration2.FileHelpers.SetPictureWithLocation(PicDokKlasse, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), cmbDokumentenklasse.Location.Y + 2, cmbDokumentenklasse.Location.X + cmbDokumentenklasse.Size.Width + 2)
				WizPageSchlagwoerterWaehlen.HasNextButton = False
			End If
		End If

		' Lets pending paint and input messages run between the page setups, so the form redraws
		' while grids and combos are being filled.
		Application.DoEvents()
		''++++++++++++++++++++++++++++++++ Spaltentyp Seite+++++++++++++++++++++++++++++++++++++++++
		If currentPage Is WizPageSpaltenTyp Then
			WizPageSpaltenTyp.HasFinishButton = False
			WizPageSpaltenTyp.HasNextButton = True
			WizPageSpaltenTyp.HasPreviousButton = True
			WizPageSpaltenTyp.HasCancelButton = True
			SpaltenTypAuswahlMaske()
		End If
		Application.DoEvents()

		If currentPage Is WizPageFilter Then
			WizPageFilter.HasFinishButton = False
			WizPageFilter.HasNextButton = True
			WizPageFilter.HasPreviousButton = True
			WizPageFilter.HasCancelButton = True
			StamdatenMaskeNach()

		End If
		Application.DoEvents()
		''++++++++++++++++++++++++++++++++ Optionen+++++++++++++++++++++++++++++++++++++++++
		If currentPage Is WizPageOptionen Then

			WizPageOptionen.HasFinishButton = True
			WizPageOptionen.HasNextButton = False
			WizPageOptionen.HasPreviousButton = True
			WizPageOptionen.HasCancelButton = True
			OptionenMaskeNach()
		End If
		Application.DoEvents()

		WizardTextNach()
	End Sub


	'''<summary>
	''' Datenbank auslesen
	''' </summary>
	''' <remarks></remarks>
	Private Sub StammdatenMaske()

		' Fills the archive combo from _velbenorHelper; a Nothing result leaves it empty.
		Dim ArchiveList As List(Of String)

		'-------------------Combobox für Archiv füllen
		ArchiveList = New List(Of String)

		ArchiveList = _velbenorHelper.GetArchives

		cmbArchiveDb.Items.Clear()
        Dim n As Integer
        If Not ArchiveList Is Nothing Then
            For n = 0 To ArchiveList.Count - 1
                With cmbArchiveDb

                    ' Sorted is switched on inside the loop, so the archives appear alphabetically
                    ' whatever order the helper returns. DropDownList prevents typed values, so
                    ' the combo's text can only be a listed archive.
                    .Items.Insert(n, ArchiveList.Item(n))
                    .Sorted = True
                    .DropDownStyle = ComboBoxStyle.DropDownList
                End With
            Next
        End If


        ' Next on the name and archive page is enabled directly, since both values come from the
        ' existing INI.
        If _configmode = IniEnum.ConfigMode.konfiguriert Then
			Dim iniData As New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)
			cmbArchiveDb.Text = iniData.ARCHIVDB
			WizPageDbWaehlen.HasNextButton = True
		End If
	End Sub

	''' <summary>
	''' Any archive change reloads the document classes for that archive and refreshes the markers
	''' and the Next state of the first page.
	''' </summary>
	Private Sub cmbArchiveDb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbArchiveDb.SelectedIndexChanged
		Me.Cursor = Cursors.WaitCursor
		DokumentenKlassenLesen()
		NextButtonEinblenden()
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Keys that IsWordCharacter rejects are marked handled and never reach the text box.
	''' </summary>
	Private Sub txtTischnummer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		If Configuration2.FileHelpers.IsWordCharacter(e.KeyChar) = False Then
			e.Handled = True
		End If
	End Sub


	''' <summary>
	''' Keys that IsWordCharacter rejects are marked handled and never reach the box; the name
	''' becomes part of the INI file name in neu mode.
	''' </summary>
	Private Sub txtBezeichnung_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBezeichnung.KeyPress
		If Configuration2.FileHelpers.IsWordCharacter(e.KeyChar) = False Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Refreshes markers and Next first, then compares the typed name with the captions of the
	''' existing search items.
	''' </summary>
	Private Sub txtBezeichnung_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBezeichnung.Leave
		NextButtonEinblenden()
		Dim searchItemMitdeleteDate = _searchitems.SearchItemCaptionsLiefern
		For Each item In searchItemMitdeleteDate
			' Duplicate names are checked only for names longer than two characters, with an
			' exact, case-sensitive comparison against existing captions. A duplicate keeps the
			' field open for a new name, whatever caption came before it.
			If txtBezeichnung.Text.Length > 2 Then
				If txtBezeichnung.Text = item Then
					txtBezeichnung.Enabled = True
					MessageBox.Show(My.Resources.Strings.FrmWizBerichtCobraSuche_txtBezeichnung_Leave_Name + txtBezeichnung.Text + My.Resources.Strings.FrmWizBerichtCobraSuche_txtBezeichnung_Leave_bereits_vorhanden, My.Resources.Strings.SchemaModulSelectionFrmFehler_Label3Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					txtBezeichnung.Focus()
					txtBezeichnung.SelectAll()
					Exit For
				Else
					' Each non-matching caption disables the box, so a name of three or more
					' characters that matches no caption ends up locked. With no captions at all,
					' or a name of two characters or fewer, the box stays enabled.
					txtBezeichnung.Enabled = False
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Only refreshes the first page's markers and Next state.
	''' </summary>
	Private Sub cmbArchiveDb_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
		NextButtonEinblenden()
	End Sub

	''' <summary>
	''' Recomputes the first page from the controls alone. A name of two or more characters gets the
	''' Logo_Provider picture, a shorter one the entry picture; Next needs only a non-empty name and
	''' archive. So a one-character name shows the entry picture and still allows Next.
	''' </summary>
	Private Sub NextButtonEinblenden()
		If txtBezeichnung.Text.Length > 1 Then
			Configuration2.FileHelpers.SetPictureWithLocation(PicBezeichnung, ProjectResources.AppResources.Logo_Provider(), txtBezeichnung.Location.Y + 2, txtBezeichnung.Location.X + txtBezeichnung.Size.Width + 2)
		Else
			Configuration2.FileHelpers.SetPictureWithLocation(PicBezeichnung, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), txtBezeichnung.Location.Y + 2, txtBezeichnung.Location.X + txtBezeichnung.Size.Width + 2)
		End If
		If cmbArchiveDb.Text = "" Then
			Configuration2.FileHelpers.SetPictureWithLocation(PicArchivDb, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), cmbArchiveDb.Location.Y + 2, cmbArchiveDb.Location.X + cmbArchiveDb.Size.Width + 2)
		Else
			Configuration2.FileHelpers.SetPictureWithLocation(PicArchivDb, ProjectResources.AppResources.Logo_Provider(), cmbArchiveDb.Location.Y + 2, cmbArchiveDb.Location.X + cmbArchiveDb.Size.Width + 2)
		End If
		If (txtBezeichnung.Text = "" Or cmbArchiveDb.Text = "") Then
			WizPageDbWaehlen.HasNextButton = False
		Else
			WizPageDbWaehlen.HasNextButton = True
		End If
	End Sub

	''' <summary>
	''' Fills the document class combo for the selected archive in alphabetical order; a Nothing or
	''' empty result leaves it empty.
	''' </summary>
	Private Sub DokumentenKlassenLesen()
		Dim MyList As List(Of String)

		MyList = New List(Of String)
		Dim treiber As String = String.Empty

		MyList = _velbenorHelper.GetDokumentenKlassen(cmbArchiveDb.Text)

		cmbDokumentenklasse.Items.Clear()
        Dim o As Integer
        If Not MyList Is Nothing Then
            If MyList.Count > 0 Then
                For o = 0 To MyList.Count - 1
                    With cmbDokumentenklasse
                        .Items.Insert(o, MyList.Item(o))
                        .Sorted = True
                        .DropDownStyle = ComboBoxStyle.DropDownList
                    End With

                Next
            End If

        End If

        If _configmode = IniEnum.ConfigMode.neu Then
			' The INI file name is taken from the name when an archive is picked, and again when the
			' keyword page is entered. No separator is inserted, so CobraServerBenutzerPfad must
			' already end with one. For a name "Umsatz" the file is CobraServerBenutzerPfad & "Umsatz.ini".
			StatistikDateiName = _zalbefenSysInfo.CobraServerBenutzerPfad & txtBezeichnung.Text.Trim & ".ini"
		End If
		' In konfiguriert mode the stored class is preselected and Next on the keyword page is
		' enabled.
		If _configmode = IniEnum.ConfigMode.konfiguriert Then
			Dim iniData As New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)
			cmbDokumentenklasse.Text = iniData.DOKUMENTKLASSE
			WizPageSchlagwoerterWaehlen.HasNextButton = True
		End If
	End Sub

    ''' <summary>
    ''' alle Schlagworte anzeigen und die bereits gewählten umgruppieren
    ''' </summary>
    Private Sub SchlagwortFeldwahl()
        ' Works only with a selected class. Keywords are appended to the left list without
        ' clearing it, so callers clear both lists first, as the class change handler does.
        If cmbDokumentenklasse.Text <> "" Then
            Dim MyList As List(Of String)
            Dim item As String
            MyList = New List(Of String)
            MyList = _velbenorHelper.GetKeywordListOnly(cmbArchiveDb.Text, cmbDokumentenklasse.Text)
            If Not MyList Is Nothing Then
                If MyList.Count > 0 Then

                    For Each item In MyList
                        lstAlleSchlagwoerter.Items.Add(item)
                    Next
                    ' The stored LISTFIELDS string is split at Separator and moved to the right
                    ' list in stored order; with Separator s, "Kunde" & s & "Datum" gives two
                    ' entries in that order. A stored field missing from the keywords is still
                    ' added on the right, since Remove of an absent item does nothing.
                    If _configmode = IniEnum.ConfigMode.konfiguriert Then

                        cmbDokumentenklasse.Enabled = False

                        Dim iniData = New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)
                        Dim listfields As String = iniData.LISTFIELDS
                        If listfields <> String.Empty Then
                            Dim strArr As String() = listfields.Split(_zalbefenSysInfo.Separator)

                            For Each value In strArr
                                lstgewaehlteSchlagwoerter.Items.Add(value)
                                lstAlleSchlagwoerter.Items.Remove(value)
                            Next
                        End If

                    End If

                End If
            End If
        End If
    End Sub


	''' <summary>
	''' Any class change clears both lists, so fields chosen so far are dropped. An empty class also
	''' disables the move buttons and Next; a real class loads its keywords again.
	''' </summary>
	Private Sub cmbDokumentenklasse_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDokumentenklasse.SelectedIndexChanged
		Me.Cursor = Cursors.WaitCursor
		If cmbDokumentenklasse.Text = "" Then
			Configuration2.FileHelpers.SetPictureWithLocation(PicDokKlasse, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), cmbDokumentenklasse.Location.Y + 2, cmbDokumentenklasse.Location.X + cmbDokumentenklasse.Size.Width + 2)
			WizPageSchlagwoerterWaehlen.HasNextButton = False
			lstAlleSchlagwoerter.Items.Clear()
			lstgewaehlteSchlagwoerter.Items.Clear()
			btLinksRechts.Enabled = False
			btRechtsLinks.Enabled = False
		Else
			WizPageSchlagwoerterWaehlen.HasNextButton = True
			Configuration2.FileHelpers.SetPictureWithLocation(PicDokKlasse, ProjectResources.AppResources.Logo_Provider(), cmbDokumentenklasse.Location.Y + 2, cmbDokumentenklasse.Location.X + cmbDokumentenklasse.Size.Width + 2)
			lstAlleSchlagwoerter.Items.Clear()
			lstgewaehlteSchlagwoerter.Items.Clear()

			SchlagwortFeldwahl()
		End If
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' The move buttons follow whether the left list has any items, not whether one is selected;
	''' the click handlers check the selection themselves.
	''' </summary>
	Private Sub lstAlleSchlagwoerter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAlleSchlagwoerter.SelectedIndexChanged
		If lstAlleSchlagwoerter.Items.Count > 0 Then

			btLinksRechts.Enabled = True
			btRechtsLinks.Enabled = True
		Else
			btLinksRechts.Enabled = False
			btRechtsLinks.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Moves the selected keyword to the end of the chosen list. The Count and selection checks
	''' keep RemoveAt from getting index -1.
	''' </summary>
	Private Sub lstAlleSchlagwoerter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAlleSchlagwoerter.DoubleClick
		If lstAlleSchlagwoerter.Items.Count > 0 And lstAlleSchlagwoerter.SelectedItems.Count > 0 Then
			lstgewaehlteSchlagwoerter.Items.Add(lstAlleSchlagwoerter.SelectedItem)
			lstAlleSchlagwoerter.Items.RemoveAt(lstAlleSchlagwoerter.SelectedIndex)
			WizPageSchlagwoerterWaehlen.HasNextButton = True
		End If
	End Sub

	''' <summary>
	''' Next and the ordering buttons depend on the chosen list holding at least one field; an empty
	''' list turns them off.
	''' </summary>
	Private Sub lstgewaehlteSchlagwoerter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstgewaehlteSchlagwoerter.SelectedIndexChanged
		If lstgewaehlteSchlagwoerter.Items.Count > 0 Then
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

	''' <summary>
	''' Moves the field back and switches Sorted on for the left list, so it is placed in
	''' alphabetical order there.
	''' </summary>
	Private Sub lstgewaehlteSchlagwoerter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstgewaehlteSchlagwoerter.DoubleClick
		If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then
			lstAlleSchlagwoerter.Items.Add(lstgewaehlteSchlagwoerter.SelectedItem)
			lstgewaehlteSchlagwoerter.Items.RemoveAt(lstgewaehlteSchlagwoerter.SelectedIndex)
			With lstAlleSchlagwoerter
				.Sorted = True
			End With
		End If
	End Sub

	''' <summary>
	''' Enables Next whenever a child control is added to the chosen list.
	''' </summary>
	Private Sub lstgewaehlteSchlagwoerter_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles lstgewaehlteSchlagwoerter.ControlAdded
		WizPageSchlagwoerterWaehlen.HasNextButton = True
	End Sub

	''' <summary>
	''' Moves only the single SelectedItem; with several items selected, SelectedItem and
	''' SelectedIndex both refer to the first selected one.
	''' </summary>
	Private Sub btLinksRechts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLinksRechts.Click
		If lstAlleSchlagwoerter.Items.Count > 0 And lstAlleSchlagwoerter.SelectedItems.Count > 0 Then
			lstgewaehlteSchlagwoerter.Items.Add(lstAlleSchlagwoerter.SelectedItem)
			lstAlleSchlagwoerter.Items.RemoveAt(lstAlleSchlagwoerter.SelectedIndex)

		End If
	End Sub

	''' <summary>
	''' Appends the field to the left list; its place there depends on whether a double-click has
	''' already switched Sorted on.
	''' </summary>
	Private Sub btRechtsLinks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btRechtsLinks.Click
		If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then
			lstAlleSchlagwoerter.Items.Add(lstgewaehlteSchlagwoerter.SelectedItem)
			lstgewaehlteSchlagwoerter.Items.RemoveAt(lstgewaehlteSchlagwoerter.SelectedIndex)
		End If
	End Sub

	''' <summary>
	''' The selected field is removed, inserted one place higher and reselected, so repeated clicks
	''' keep moving the same item; index 0 stays. For [A, B, C] with C selected: remove gives [A,
	''' B], insert at 1 gives [A, C, B]. This order becomes the grid rows and LISTFIELDS.
	''' </summary>
	Private Sub btHoch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btHoch.Click
		If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then
			Dim indexnummer = lstgewaehlteSchlagwoerter.SelectedIndex
			If indexnummer > 0 Then
				Dim selectedElement = lstgewaehlteSchlagwoerter.SelectedItem
				lstgewaehlteSchlagwoerter.Items.RemoveAt(indexnummer)
				lstgewaehlteSchlagwoerter.Items.Insert(indexnummer - 1, selectedElement)
				lstgewaehlteSchlagwoerter.SelectedIndex = indexnummer - 1
			End If
		End If
	End Sub

	''' <summary>
	''' Mirrors btHoch; the last item, at Count - 1, stays. For [A, B, C] with A selected: remove
	''' gives [B, C], insert at 1 gives [B, A, C], and index 1 is reselected.
	''' </summary>
	Private Sub btRunter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btRunter.Click
		If lstgewaehlteSchlagwoerter.Items.Count > 0 And lstgewaehlteSchlagwoerter.SelectedItems.Count > 0 Then
			Dim indexnummer = lstgewaehlteSchlagwoerter.SelectedIndex
			If indexnummer < lstgewaehlteSchlagwoerter.Items.Count - 1 Then
				Dim selectedElement = lstgewaehlteSchlagwoerter.SelectedItem
				lstgewaehlteSchlagwoerter.Items.RemoveAt(indexnummer)
				lstgewaehlteSchlagwoerter.Items.Insert(indexnummer + 1, selectedElement)
				lstgewaehlteSchlagwoerter.SelectedIndex = indexnummer + 1
			End If
		End If
	End Sub

	''' <summary>
	''' Column 0 holds the keyword read-only, column 1 a combo offering every member name of
	''' IniEnum.Spaltentyp. There is one row per chosen field in list order, each defaulting to
	''' Text.
	''' </summary>
	Private Sub SpaltenTypAuswahlMaske()
        Dim clsSpaltentyp As New ClsSpaltenTyp

        ' Used only for its type, to list the enum names and to look one up by number.
        Dim dgvcSpaltentyp As IniEnum.Spaltentyp
        Dim dgvcTyp = New DataGridViewComboBoxColumn
        With dgvcTyp
            .Items.AddRange([System].Enum.GetNames(dgvcSpaltentyp.GetType))
            .ToolTipText = My.Resources.Strings.FrmZuordnungSchritt3AufbewahrungsMuster_Label2_Text
            .MaxDropDownItems = 3
            .FlatStyle = FlatStyle.Popup
        End With
        Try
            With DgvSpaltenTyp
                .ClearSelection()
                .Rows.Clear()
                .Columns.Clear()
                .RowHeadersWidth = 30
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .Columns.Add(New DataGridViewTextBoxColumn)
                .Columns(0).HeaderText = "Schlagwort"
                .Columns(0).ReadOnly = True
                .Columns.Add(dgvcTyp)
                .Columns(1).HeaderText = "Spaltentyp"

                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Creates one row per chosen field in a single call; switching AllowUserToAddRows
                ' off afterwards removes the editing row, so RowCount below equals the field
                ' count. A count of zero throws, which ends in the catch that logs and shows the
                ' message.
                .Rows.Add(lstgewaehlteSchlagwoerter.Items.Count)
                .DataSource = Nothing
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowHeadersVisible = True

            End With
            For i As Integer = 0 To lstgewaehlteSchlagwoerter.Items.Count - 1
                DgvSpaltenTyp.Rows(i).Cells(0).Value = lstgewaehlteSchlagwoerter.Items(i).ToString
            Next

            For i As Integer = 0 To DgvSpaltenTyp.RowCount - 1
                DgvSpaltenTyp.Rows(i).Cells(1).Value = "Text"
            Next

            ' Stored SPALTENTYPEN replaces the Text defaults. Each entry from Stringzerlegen is
            ' split at '=', and the number is turned back into the Spaltentyp member name for the
            ' row with that keyword. Entries without a matching row are ignored; an entry without
            ' '=' or with a non-numeric type ends in the catch.
            If _configmode = IniEnum.ConfigMode.konfiguriert Then
				Dim iniData = New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)
				Dim configInhalt As String = iniData.SPALTENTYPEN

				If configInhalt <> "" Then
					Dim spaltenTypEintraege() As String = (clsSpaltentyp.Stringzerlegen(configInhalt))
					For i As Integer = 0 To spaltenTypEintraege.Length - 1
						Dim eintragTeile() As String = spaltenTypEintraege(i).Split("="c)
						Dim schlagwort As String = eintragTeile(0)
						Dim spaltentyp As String = eintragTeile(1)
						For Each row As DataGridViewRow In DgvSpaltenTyp.Rows
							If row.Cells(0).Value = schlagwort Then
								row.Cells(1).Value = System.Enum.GetName(dgvcSpaltentyp.GetType, Integer.Parse(spaltentyp))
							End If
						Next
					Next
				End If
			End If
		Catch ex As Exception
			' Try to log to file
			tools.log.Logschreiben(Environment.UserName & ";" & Environment.MachineName & ";" & Me.GetType.Name & ";" & ex.Message)
			' Try to log to gui
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Looks up the cell under the mouse; any lookup error, for instance from a header cell's index
	''' -1, is only logged.
	''' </summary>
	Private Sub DgvSpaltenTyp_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
		Try
			Dim cellOjekt = DgvSpaltenTyp.Item(e.ColumnIndex, e.RowIndex)
			If cellOjekt.EditType IsNot Nothing Then
                If cellOjekt.EditType.ToString = My.Resources.Strings.FehlAddTabelleAuswahl2DataGridViewComboBoxCell Then
                End If
            End If
		Catch ex As Exception
			' Try to log to file
			tools.log.Logschreiben(Environment.UserName & ";" & Environment.MachineName & ";" & Me.GetType.Name & ";" & ex.Message)
		End Try

	End Sub

	''' <summary>
	''' Fills the document field combo. Each entry is the field's full caption, 100 spaces,
	''' Separator, then the field key; caption "Kunde" with key "K1" gives "Kunde", 100 spaces,
	''' Separator, "K1". SpeicherprozessAusfuehren later splits this at Separator and trims both
	''' halves.
	''' </summary>
	Private Sub StamdatenMaskeNach()

        Dim searchItemConf As New SearchItemConf(_zalbefenSysInfo, _iniSettings)
        Dim MySearchItems As List(Of String) = searchItemConf.SearchItemsInINISchreiben
        Dim item As String
        Dim listItems As List(Of String) = _iniSettings.GetAllDokumentFields(False)
        cmbDokumentenfeld.Items.Clear()
        If Not listItems Is Nothing Then
            If listItems.Count > 0 Then
                For Each item In listItems
                    cmbDokumentenfeld.Items.Add(_iniSettings.GetSetDokfeld(item, IniEnum.DocKey.FIELDFULLCAPTION, IniEnum.eGetSetMode.GetMode, "") & Space(100) & _zalbefenSysInfo.Separator & item)
                Next item
            End If
        End If

        cmbDokumentenfeld.DropDownStyle = ComboBoxStyle.DropDownList

        If _configmode = IniEnum.ConfigMode.konfiguriert Then
            Dim iniData = New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)

            ' The stored caption and key are put back into the same padded format, so the text can
            ' match an entry built above.
            cmbDokumentenfeld.Text = iniData.CobraDokTabelleShow & Space(100) & _zalbefenSysInfo.Separator & iniData.CobraDokTabelleReal

        End If


    End Sub

	''' <summary>
	''' In konfiguriert mode a stored date field first ticks the date filter box; its CheckedChanged
	''' handler fills cmbDatumsfeld from the grid, so the stored field can then be selected from
	''' those items.
	''' </summary>
	Private Sub OptionenMaskeNach()
        Try


            If _configmode = IniEnum.ConfigMode.konfiguriert Then
                Dim iniData = New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)
                If iniData.DATUMSFELD <> String.Empty Then
                    Me.ChkDatumsFilter.Checked = True
                    Me.cmbDatumsfeld.SelectedItem = iniData.DATUMSFELD
                End If
            End If
        Catch ex As Exception
            ' Try to log to file
            tools.log.Logschreiben(Environment.UserName & ";" & Environment.MachineName & ";" & Me.GetType.Name & ";" & ex.Message)
        End Try


	End Sub


	''' <summary>
	''' Datumsfelder auslesen
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ChkDatumsFilter_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDatumsFilter.CheckedChanged
		' When checked, the combo is filled with every grid row typed Datum. Items are added
		' without clearing, and the list is emptied only on unchecking. With no Datum rows a hint
		' is shown and the box is unchecked again, which runs this handler's else branch.
		If ChkDatumsFilter.Checked = True Then
			Dim listkeywords = New List(Of String)
			listkeywords = GetDatumsKeywords("Datum")
			If Not listkeywords Is Nothing AndAlso listkeywords.Count > 0 Then
				For Each Keyword As String In listkeywords
					With cmbDatumsfeld
						.Enabled = True
						.Items.Add(Keyword)
						.DropDownStyle = ComboBoxStyle.DropDownList
					End With
				Next
			Else
				MessageBox.Show(My.Resources.Strings.FrmWizBerichtCobraSuche_DokFeldLesen_Text, My.Resources.Strings.FrmSchlagwortFeldwahl_Bedienhinweis_Label, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
				ChkDatumsFilter.Checked = False
			End If
		Else
			With cmbDatumsfeld
				.Items.Clear()
				.Enabled = False
			End With
		End If
	End Sub

    ''' <summary>
    ''' Collects the column-0 keywords of rows whose column-1 text equals SchemaTyp. It returns
    ''' Nothing when the grid has no rows and an empty list when rows exist but none match; the
    ''' caller treats both as no date fields.
    ''' </summary>
    Private Function GetDatumsKeywords(ByVal SchemaTyp As String) As List(Of String)
        Dim datumfieldlist As New List(Of String)
        If Me.DgvSpaltenTyp.Rows.Count > 0 Then
            For row = 0 To DgvSpaltenTyp.Rows.Count - 1
                If DgvSpaltenTyp.Rows(row).Cells(1).Value = SchemaTyp Then
                    datumfieldlist.Add(DgvSpaltenTyp.Rows(row).Cells(0).Value)
                End If
            Next
        Else
            datumfieldlist = Nothing
        End If

        Return datumfieldlist
    End Function

    ''' <summary>
    ''' Sets fixed captions for every page and label. It runs on load and around each page move and
    ''' simply overwrites the same texts.
    ''' </summary>
    Private Sub WizardTextNach()

		WizPageWillkommen.HeaderCaption = "Neue Berichte für Cobra SUCHE Menü anlegen"
		WizPageWillkommen.SubHeaderCaption = "Klicken Sie auf 'Weiter', um fortzufahren oder auf 'Abbrechen'," &
										"   wenn Sie Ihre Eingabe beenden wollen."

		WizPageDbWaehlen.HeaderCaption = "Bezeichnung, Bibliothek und Dokumentenklasse wählen"
		WizPageDbWaehlen.SubHeaderCaption = "Geben Sie eine Bezeichnung ein und wählen Sie bitte bing Bibliothek und " & _
										"die Dokumentenklasse aus, mit der Sie arbeiten wollen."

		WizPageSchlagwoerterWaehlen.HeaderCaption = "Listenfelder auswählen"
		WizPageSchlagwoerterWaehlen.SubHeaderCaption = "Klicken Sie auf Auswahlfelder"

		WizPageSpaltenTyp.HeaderCaption = "Datentyp zuweisen"
		WizPageSpaltenTyp.SubHeaderCaption = "Klicken Sie den Datentyp im Feld an."

		WizPageFilter.HeaderCaption = "Datenbankfeldnamen für Berichtssuchfeld festlegen"
		WizPageFilter.SubHeaderCaption = "Klicken Sie auf Auswahlfelder"

		WizPageOptionen.HeaderCaption = "Top Container für Search-Ini festlegen"
		WizPageOptionen.SubHeaderCaption = "Klicken Sie auf Auswahlfelder"

		lblSpaltenTypHinweis.Text = "Der Spaltentyp wird benötigt, um zu bestimmen, welchen Eingabewert die Spalte im Berichtssuchfeld graphisch " &
									"im Ini zugeordnet werden soll." & vbNewLine & vbNewLine &
									"Text =  Dann eine Suchmaske mit einfacher Eingabezeile im Ini zuweisen." & vbNewLine & vbNewLine &
									"Zahl =  Dann eine Suchmaske mit einfacher Eingabezeile im Ini zuweisen." & vbNewLine & vbNewLine &
									"Datum= Dann eine Suchmaske mit Datumsauswahl und Kalenderfeld im Statistikfilter (Ini)."

		lblwillKommen.Text = "Mit diesem Assistenten können Sie neue Berichte für 

- Velbenor FulltextReport (AWL) und Velbenor IntelliParam (AWL) für Cobra Server erstellen.

Sie haben die Möglichkeit Berichte für Cobra Suche Menü erstellen"
        lblBezeichnung.Text = My.Resources.Strings.SCreateModulesFrmWizEinfach_Bibliothek_Label

    End Sub

    ''' <summary>
    ''' Fangen nach Drücken der Finish-Taste Daten in die Ini-Datei zu schreiben
    ''' </summary>
    Private Sub SpeicherprozessAusfuehren()

        ' Writes every wizard choice into the INI through IniSearch property setters, then
        ' rebuilds the search item list from the INI files in CobraServerBenutzerPfad. Any
        ' exception is only logged, and the caller closes the form regardless.
        Dim mylist As List(Of String)
        Dim Schlagwort As String
		Try
            ' In new mode StatistikDateiName is set when the keyword page is entered.
            Dim iniData As New IniSearch(StatistikDateiName, _zalbefenSysInfo.SystemLogfad)
            iniData.CAPTION = txtBezeichnung.Text
			
            iniData.ARCHIVDB = cmbArchiveDb.Text
            iniData.DOKUMENTKLASSE = cmbDokumentenklasse.Text
            iniData.SUCHEAKTIV = chkBoxSuchStatistikAktiv.Checked
			iniData.SPALTENTYPEN = CStr(SpaltenTypListe(Me.DgvSpaltenTyp))
            ' The string round trip stores the current time to whole seconds, as formatted and
            ' parsed in the current culture.
            iniData.LASTCHANGE = CDate(Date.Now.ToString)
            iniData.Berichtstyp = IniEnum.AwlInoxSearch.CobraFeldwerte.ToString
			' Trenner(0) is the caption with its padding and Trenner(1) the field key, both
			' trimmed. An empty text would give no Trenner(1), but the Finish handler blocks that
			' case first.
			Dim Trenner() As String = cmbDokumentenfeld.Text.Split(_zalbefenSysInfo.Separator)

			iniData.CobraDokTabelleShow = Trenner(0).Trim
			iniData.CobraDokTabelleReal = Trenner(1).Trim

			' Joins the chosen fields in list order with Separator and no trailing separator, so
			' A, B, C become A & Separator & B & Separator & C; no fields give an empty string.
			Schlagwort = String.Empty
			For i = 0 To lstgewaehlteSchlagwoerter.Items.Count - 1
				If i = 0 Then
					Schlagwort = lstgewaehlteSchlagwoerter.Items.Item(i).ToString
				End If
				If i > 0 Then
                    Schlagwort = Schlagwort & _zalbefenSysInfo.Separator & lstgewaehlteSchlagwoerter.Items.Item(i).ToString
                End If
			Next
			iniData.LISTFIELDS = Schlagwort
			' A date filter stores the chosen field with Indexingmode.Datum; otherwise the field
			' is cleared and Indexingmode.Dok is stored.
			If ChkDatumsFilter.Checked = True Then
				iniData.DATUMSFELD = cmbDatumsfeld.Text
				iniData.ADRESSSCOPE = Indexingmode.Datum
			Else
				iniData.DATUMSFELD = ""
				iniData.ADRESSSCOPE = Indexingmode.Dok
			End If
            '------------------------------------------------------Klassennamen auslesen------------------------------------------------------------
            mylist = _searchitems.IniDateiListeLesen(_zalbefenSysInfo.CobraServerBenutzerPfad, "*.ini")
            
			' The INI files listed in the user folder go through SearchInisInSearchItemsUmbauen,
			' and the result is saved with SeachItemsSpeichern.
			_searchitems.SeachItemsSpeichern(_searchitems.SearchInisInSearchItemsUmbauen(mylist))
		Catch ex As Exception
			' Try to log to file
			tools.log.Logschreiben(Environment.UserName & ";" & Environment.MachineName & ";" & Me.GetType.Name & ";" & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Es wird eine Trennzeichen-Liste mit Spaltenname00Spaltentyp: Spaltenname01Spaltentyp erstellt
	''' </summary>
	''' <param name="dgvSpalten"></param>
	Private Function SpaltenTypListe(dgvSpalten As DataGridView)


		' Builds SPALTENTYPEN from the grid in row order, in the format SpaltenTypAuswahlMaske
		' reads back; rows typed Text and Datum become "A=0" & Separator & "B=2" when those
		' members have values 0 and 2. An empty grid gives an empty string.
		Dim newStr As String = String.Empty
		For GridRow = 0 To dgvSpalten.Rows.Count - 1
			Dim spaltenName As String = dgvSpalten.Rows(GridRow).Cells(0).Value
			Dim spaltentyp As String = SpaltentypNummer(dgvSpalten.Rows(GridRow).Cells(1).Value)
			' Each row becomes name & "=" & type & Separator. The type is the
			' IniEnum.Spaltentyp value from SpaltentypNummer, converted to its numeric string, so
			' a row "Betrag" whose type converts to "1" yields "Betrag=1".
			newStr = newStr & spaltenName & "=" & spaltentyp & _zalbefenSysInfo.Separator

		Next
		' Drops the final character when the string ends with Separator, removing the separator
		' added after the last row.
		If newStr.EndsWith(_zalbefenSysInfo.Separator) Then
			newStr = newStr.Substring(0, newStr.Length - 1)
		End If

		Return newStr
	End Function

    ''' <summary>
    ''' Maps 0, 1 and 2 to Text, Zahl and Datum; any other number falls through the Select to the
    ''' Text default.
    ''' </summary>
    Public Function SpaltentypWert(EnumWertNummer As Integer) As IniEnum.Spaltentyp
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
            ' Try to log to file
            tools.log.Logschreiben(Environment.UserName & ";" & Environment.MachineName & ";" & Me.GetType.Name & ";" & ex.Message)
        End Try
        Return IniEnum.Spaltentyp.Text
    End Function

    ''' <summary>
    ''' Parses a type name from the grid into IniEnum.Spaltentyp. Input that cannot be parsed ends
    ''' in the catch, which logs it and returns Text.
    ''' </summary>
    Public Function SpaltentypNummer(EnumWertName As String) As IniEnum.Spaltentyp
        Try
            If EnumWertName IsNot Nothing Or EnumWertName <> "" Or EnumWertName <> String.Empty Then

                Return [Enum].Parse(GetType(IniEnum.Spaltentyp), EnumWertName)
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            ' Try to log to file
            tools.log.Logschreiben(Environment.UserName & ";" & Environment.MachineName & ";" & Me.GetType.Name & ";" & ex.Message)
            Return IniEnum.Spaltentyp.Text
        End Try

    End Function

    ''' <summary>
    ''' A single balloon ToolTip serves all the listed controls; it is created each time the form is
    ''' shown.
    ''' </summary>
    Private Sub SetupToolTip()
        Dim newToolTip = New ToolTip
        With newToolTip
            .IsBalloon = True
            .ToolTipIcon = ToolTipIcon.None
            .InitialDelay = 1000 'wartezeit bis 1 sec, bis Tooltip eingeblendet wird
            .AutoPopDelay = 5000 'wie lange soll er eingeblendet bleiben??
            .SetToolTip(txtBezeichnung, "Velbenor Pflichttextfeld, um ein Analyseberichtname festzulegen. Name muss EindeutigSein.")
            .SetToolTip(cmbArchiveDb, "Velbenor Pflichtfeld zur Auswahl eines Archivs, das zuvor als Archiv angelegt sein muss. Um den Bericht auszuführen, können sie anschliessend als Benutzer einen beliebige Konditionsprüfung durchführen.")
            .SetToolTip(cmbDokumentenklasse, "Velbenor Pflichtfeld zur Auswahl einer Dokumentenklasse, die im Archiv enthalten ist. Die Dokumentenklassenliste und Dokumentenliste zeigt alle Dokumente an, die der Konfigurator hinzugefügt hat.")
            .SetToolTip(lstAlleSchlagwoerter, "Velbenor Pflicht-Mehrfachauswahlfeld, kann per Steuerungstaste und Maus markiert werden, um diese Felder dann mit der Rechts-Links-Pfeiltaste auszuwählen. Steht logischerweise nur ein Eintrag zur Verfügung kann auch eine Einfachauswahl getätigt werden.")
            .SetToolTip(lstgewaehlteSchlagwoerter, "Velbenor Auswahlfeld, doppelklick übernimmt Listenfeld aus dem anderen Listenfeld. Reihenfolge kann mit den Hoch-Runter-Pfeiltasten beeinflusst werden.")
            .SetToolTip(DgvSpaltenTyp, "Velbenor Choice Box, um einen Spaltentyp aufzurufen.")
            .SetToolTip(ChkDatumsFilter, "Velbenor choice group + combobox: Filter für Analysebericht. Duch markieren des Datumsfeldes kann ein Datumsbereich gefiltert werden.")
            .SetToolTip(cmbDatumsfeld, "Velbenor choice group + combobox: Filter für Analysebericht. Duch markieren des Datumsfeldes kann ein Datumsbereich gefiltert werden.")
        End With
    End Sub
End Class
