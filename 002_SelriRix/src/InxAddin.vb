' Connects the host CRM's document fields to an external archive through the host's DMS add-in
' interfaces, gated throughout by a connector licence check. Initialize loads the shared
' ZalbefenSysinfo state and the ini settings, validates the archive user and licence, and creates
' the velbenorHelper that every archive call goes through. Adding a document takes two host calls
' in order: RequiresFilename asks the user for the source and stores it in nDokQuelle, then
' AddDocument acts on that stored choice. Opening, saving, mailing and searching all resolve an
' identifier to a local file through GetDokumentFromArchiv, and queries load saved search
' definitions from ini files in the user's server path.
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports tools
Imports AutoUpdaterDotNET
Imports Cobra.Common
Imports Cobra.Common.DocumentManagement
Imports Cobra.Common.DocumentManagement.Classes
Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.Database.Data
Imports Cobra.Common.Database.Schema
Imports SelriRix.MoinCobraObjekte

Public Class InxAddin
    Implements IDmsAddIn, IDmsConfiguration, IDmsSearch, IDmsDocumentStream

    ''' <summary>
    ''' Shared state for the whole add-in: user names, paths, separator, licence flag and archive
    ''' credentials are written here by Initialize and cobraContext and read by every other member.
    ''' </summary>
    Private systemInfo As New ZalbefenSysinfo
    Private inxSettings As IniSettings
    ''' <summary>
    ''' Created only in Initialize when the archive user check succeeds; the licence flag can only
    ''' become True on that same path, so the licence-gated members can rely on it being set.
    ''' </summary>
    Private inxHelper As velbenorHelper
    Private inxVersion As String
    ''' <summary>
    ''' Source picked in the RequiresFilename dialog; it persists between calls, so AddDocument acts
    ''' on whatever the most recent dialog returned.
    ''' </summary>
    Private nDokQuelle As IniEnum.DokumentenQuellen

#Region "Interface IDmsAddIn"

    Public ReadOnly Property Caption As String Implements IDmsAddIn.Caption
        Get
            Return systemInfo.ProviderBezeichnung
        End Get
    End Property

    ''' <summary>
    ''' The host sets this context before use; it copies the database name, user names and a version
    ''' label into systemInfo.
    ''' </summary>
    Public WriteOnly Property cobraContext As IcobraInfo Implements IDmsAddIn.cobraContext
        Set(value As IcobraInfo)

            'Abrufen der  momentan geladenen Datenbank
            Dim dbInfo As IDatabaseSchema = CobraMain.Container.ResolveType(Of IDatabaseSchema)
            systemInfo.CobraDatabaseName = dbInfo.UnitOfWork.DatabaseName

            systemInfo.UserLongname = value.CurrentUser.Longname
            systemInfo.UserShortname = value.CurrentUser.Shortname
            inxVersion = systemInfo.VelbenorConnectorVersion

            ' A version value that matches none of the cases leaves systemInfo.CobraVersion
            ' unchanged.
            Select Case CInt(value.cobraVersion)
                Case APApplicationType.Moin17
                    systemInfo.CobraVersion = "1.7"
                Case APApplicationType.Moin18
                    systemInfo.CobraVersion = "1.8"
                Case APApplicationType.Moin19
                    systemInfo.CobraVersion = "1.9"
                Case APApplicationType.Moin20
                    systemInfo.CobraVersion = "2.0"
                Case APApplicationType.Moin16
                    systemInfo.CobraVersion = "1.6"
            End Select

        End Set
    End Property

    Public Function DeleteDocument(identifier As String) As Boolean Implements IDmsAddIn.DeleteDocument
        MessageBox.Show("muss programmiert werden! - DeleteDocumentItem")
        Return False
    End Function

    ''' <summary>
    ''' Ordering matters here: the host ini is read first so paths and version exist, provider
    ''' settings are read before IniSettings is built from them, and the user check must succeed
    ''' before the helper and licence check run. Returning False reports a failed start to the host.
    ''' </summary>
    Public Function Initialize() As Boolean Implements IDmsAddIn.Initialize

        Lizenztool.InitializeDLL("moinopensource")

        'Ini-Datei vom Moin einlesen
        systemInfo.ReNewInfos()
        inxVersion = systemInfo.VelbenorConnectorVersion

        SetAutoupdater()
        ' Stays False when the user check fails, so a missing archive user also ends in the
        ' licence message and a False return.
        Dim lizenzVorhanden As Boolean = False

        'Ini-Datei für Provider einlesen und definieren
        systemInfo.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.read)
        inxSettings = New IniSettings(systemInfo.IniInxSettings, systemInfo.SystemLogfad)
        ' Writing straight after reading stores any values IniSettings filled in or defaulted back
        ' to the provider ini.
        systemInfo.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.write)

        Dim inxUserkontrolle As New Userkontrolle(systemInfo, inxSettings)

        'Abfrage ob Velbenor User vorhanden sind
        If inxUserkontrolle.cobraUsergueltig = IniEnum.UserLogin.erfolgreich Then

            systemInfo.VelbenorUservorhanden = True

            ' The helper is built only after a valid user is found, because it works with the same
            ' systemInfo and settings the user check just confirmed.
            inxHelper = New velbenorHelper(systemInfo, inxSettings)

            'Kontrolle ob Lizenz vorhanden ist
            Dim connLizenz As New Lizenzkontrolle(systemInfo, inxSettings)
            lizenzVorhanden = connLizenz.ConnectorLizenzVorhanden

            ' Credentials are copied into systemInfo so the helper and forms sharing that object
            ' can log on to the archive later.
            systemInfo.VelbenorUsername = inxUserkontrolle.InxUsername
            systemInfo.VelbenorPasswort = inxUserkontrolle.InxPasswort

        Else
            systemInfo.VelbenorUservorhanden = False
        End If

        'Logging-Pfad setzen
        log.LogPfadFestlegen(systemInfo.SystemLogfad)

        ' Every licence-gated member checks this flag, so setting it False here disables opening,
        ' adding and searching for the session.
        If lizenzVorhanden = False Then
            MessageBox.Show("Das Velbenor Lizenzsystem hat zur Zeit Probleme mit zugewiesenen Lizenzen! Kontaktieren Sie den Lizenzserver-Administrator!", "Lizenzsystem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            systemInfo.InoxsionConnectorLizenzVorhanden = False
            Return False
        Else
            systemInfo.InoxsionConnectorLizenzVorhanden = True
        End If

        ' Writes the settings again so the licence result and user data gathered above reach the
        ' provider ini.
        systemInfo.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.write)

        ' Clears leftover preview copies from earlier sessions: all files in every subfolder
        ' first, then the subfolders. Each delete has its own Try, so one locked file or folder
        ' does not stop the rest from being removed.
        If Directory.Exists(systemInfo.InxTempVerzeichnisDokumentenvorschau) Then

            'Löschen alter Files, die noch von der letzten Session übrig sind
            Dim pdfDatein As New DirectoryInfo(systemInfo.InxTempVerzeichnisDokumentenvorschau)
            For Each pdfDatei As FileInfo In pdfDatein.GetFiles("*.*", SearchOption.AllDirectories)
                Try
                    File.Delete(pdfDatei.FullName)
                Catch ex As Exception
                End Try
            Next

            'Löschen alter Ordner, die noch von der letzten Session übrig sind
            For Each verzeichnis As String In Directory.GetDirectories(systemInfo.InxTempVerzeichnisDokumentenvorschau)
                Try
                    Directory.Delete(verzeichnis, True)
                Catch ex As Exception
                End Try
            Next

        End If

        Return True

    End Function

    Public ReadOnly Property Name As String Implements IDmsAddIn.Name
        Get
            Return "VelbenorProvider"
        End Get
    End Property

    Public Sub OnDeleteDocumentItem(field As FieldInfo, documentsToDelete As IEnumerable(Of DocumentItem)) Implements IDmsAddIn.OnDeleteDocumentItem
    End Sub

    Public Sub OnKeywordChanged(field As FieldInfo, document As DocumentItem, newKeyword As DmsKeyword) Implements IDmsAddIn.OnKeywordChanged
        MessageBox.Show("Muss programmiert werden! - OnKeywordChanged: " & field.FullCaption)
    End Sub

    ''' <summary>
    ''' Only identifiers containing the separator are treated as archive documents; AddDocument
    ''' builds identifiers such as "0" + separator + GUID + separator + field path, which always
    ''' contain it.
    ''' </summary>
    Public Sub OpenDocument(identifier As String) Implements IDmsAddIn.OpenDocument
        If systemInfo.InoxsionConnectorLizenzVorhanden Then
            If identifier.Contains(systemInfo.ZalbefenSeparator) Then

                ' The helper returns a local file path for the archived document; the file is
                ' started with its associated program only if that path exists.
                Dim dokumentVerzeichnis As String = inxHelper.GetDokumentFromArchiv(identifier)
                If File.Exists(dokumentVerzeichnis) Then
                    Process.Start(dokumentVerzeichnis)
                End If

            Else
                log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + "@" + Me.GetType().Name + ", Fehler bei Temdokument beim allgemeinen Open: " + identifier + ", Fehler " + systemInfo.ZalbefenSeparator + ", muss kontrolliert werden!")
            End If
        Else
            log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + ", es ist keine Velbenor Connector Lizenz verfügbar. Klären Sie die Lizenzierung in Ihrem Lizenzsystem.")
        End If
    End Sub

    Public ReadOnly Property ProviderVersion As String Implements IDmsAddIn.ProviderVersion
        Get

            ' The relative name resolves against the process's current directory. If the file is
            ' found, its file version is returned and also cached in inxVersion.
            If File.Exists("Providerdll.dll") Then

                ' Sobald es diese DLL geben sollte, ist auch eine Versionsangabe vorhanden!
                Dim fvi As System.Diagnostics.FileVersionInfo
                fvi = System.Diagnostics.FileVersionInfo.GetVersionInfo("Providerdll.dll")

                inxVersion = fvi.FileVersion

                Return fvi.FileVersion
            Else
                Return "Ini-Datei bereit stellen."
            End If

        End Get
    End Property

    ''' <summary>
    ''' Shows the source-selection dialog and records the choice in nDokQuelle for the following
    ''' AddDocument call. It returns True only for an ordinary document, telling the host to ask for
    ''' a file name; scan, image, archive link and cancel all return False. Any other value keeps
    ''' the default True.
    ''' </summary>
    Public Function RequiresFilename(documentField As FieldInfo, keywords As IEnumerable(Of DmsKeyword)) As Boolean Implements IDmsAddIn.RequiresFilename

        If systemInfo.InoxsionConnectorLizenzVorhanden Then

            Dim win As New frmInoxScanOrFile

            'Formular zentrieren
            Dim screenBounds As Rectangle = Screen.GetBounds(win)

            'Erstelleung des Rückgabewertes der Funktion und Standardeinstellung
            Dim barchtigeFilename As Boolean = True

            With win
                .MaximizeBox = False
                .MinimizeBox = False
                ' Centres the form on the screen that contains it; for example a 1920-wide screen
                ' and a 600-wide form give Left = (1920 - 600) / 2 = 660.
                .Left = CInt(Math.Round((screenBounds.Width - win.Width) / 2, 0))
                .Top = CInt(Math.Round((screenBounds.Height - win.Height) / 2, 0))
                .Icon = ProjectResources.AppResources.Logo()
                .ShowDialog()
            End With

            ' Read before Dispose, since the result lives on the form.
            nDokQuelle = win.AddDokumentQuelle

            'Ausgabe vom Fenster
            If win.AddDokumentQuelle = IniEnum.DokumentenQuellen.Dokument Then
                barchtigeFilename = True
            End If

            If win.AddDokumentQuelle = IniEnum.DokumentenQuellen.gescanntesDokument Then
                barchtigeFilename = False
            End If

            If win.AddDokumentQuelle = IniEnum.DokumentenQuellen.BildDatei Then
                barchtigeFilename = False
            End If

            If win.AddDokumentQuelle = IniEnum.DokumentenQuellen.VorhandeneDateiausArchivLink Then
                barchtigeFilename = False
            End If

            If win.AddDokumentQuelle = IniEnum.DokumentenQuellen.DokumentZuordnungAbgebrochen Then
                barchtigeFilename = False
            End If
            win.Dispose()

            Return barchtigeFilename

        Else
            log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + ", es ist keine Velbenor Connector Lizenz verfügbar. Klären Sie die Lizenzierung in Ihrem Lizenzsystem.")
            Return False
        End If

    End Function

#End Region

#Region "Interface IDmsDataItem"

    ''' <summary>
    ''' Builds the host DocumentItem for the source stored by RequiresFilename. Scans replace
    ''' fileName with the scanner's PDF, archive links only reference an existing archive document,
    ''' and files, images and scans are uploaded through AddDokumentBinary. The item is returned
    ''' only when kontrolle ends True; otherwise the result is Nothing.
    ''' </summary>
    Public Function AddDocument(fileName As String, documentField As FieldInfo, keywords As IEnumerable(Of DmsKeyword)) As DocumentItem Implements IDmsAddIn.AddDocument

        If systemInfo.InoxsionConnectorLizenzVorhanden Then

            Dim nTable As String
            Dim nDocumentField As String
            Dim dokumentFilter As String

            Dim identifier As String
            Dim stammDatenName As String
            Dim stammDatenTyp As String
            Dim nDateiEigenschaftenCreatetime As DateTime
            Dim kontrolle As Boolean = False

            ' Settings are read again so values changed since Initialize, for example in the
            ' configuration dialog, are in effect for this upload.
            systemInfo.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.read)

            'Ini-File einlesen.
            nTable = documentField.Table.FullName + "\" + documentField.FullCaption
            ' Uses logical names so the stored field path, e.g. "Adressen\Dokument", is the same
            ' whatever captions the user sees.
            nDocumentField = documentField.Table.LogicalName + "\" + documentField.LogicalName

            ' New uploads get identifier type "0", a fresh GUID and the field path, each part
            ' joined with the separator.
            identifier = "0" + systemInfo.ZalbefenSeparator + Guid.NewGuid().ToString + systemInfo.ZalbefenSeparator + nDocumentField
            stammDatenName = String.Empty
            stammDatenTyp = String.Empty
            ' Fallback used when the file has no readable creation time, as for archive links.
            nDateiEigenschaftenCreatetime = Date.Now

            Dim addeddocument As New DocumentItem

            'Abbruch, wenn bei Dokumenteneingabe der Vorgang abgebrochen wird.
            If nDokQuelle = IniEnum.DokumentenQuellen.DokumentZuordnungAbgebrochen Then
                ' A cancelled dialog returns Nothing at once, so no upload is attempted.
                Return Nothing
            End If

            'Neuer Dateiname und Pfad beim Scan
            If nDokQuelle = IniEnum.DokumentenQuellen.gescanntesDokument Then

                'Abrufen aus Moin-Dokument ohne Counter
                Dim win As New Scan(systemInfo)
                Call win.ShowDialog()
                ' From here on fileName is the scanned PDF; a scan already sets kontrolle True,
                ' and only a failed upload further down resets it.
                fileName = win.PdfDatei
                win.Dispose()

                'Kontrolle ob File vorhanden, wenn ja dann weiter sonst Fehleranzeige
                If File.Exists(fileName) Then

                    stammDatenName = IO.Path.GetFileNameWithoutExtension(fileName)
                    stammDatenTyp = IO.Path.GetExtension(fileName)

                    kontrolle = True

                Else
                    log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + "Temporäres Doaumente: " + fileName)
                    Return Nothing
                End If
            End If

            dokumentFilter = "Import\" & Date.Now.Year.ToString & Date.Now.Month.ToString & Date.Now.Day.ToString & Date.Now.Hour.ToString & Date.Now.Minute.ToString & Date.Now.Second.ToString

            ' Archive links upload nothing; the link is parsed and its document accepted only when
            ' the helper finds its properties.
            If nDokQuelle = IniEnum.DokumentenQuellen.VorhandeneDateiausArchivLink Then

                Dim webLink As New FennevexWebLinkZerlegen
                If webLink.gueltigerLinkVorhanden Then

                    Dim dokPropertiesWebLink As String = Nothing
                    dokPropertiesWebLink = inxHelper.GetDokPropertiesWebLink(webLink.GetArchiveName, webLink.GetDokumentUID)

                    If Not dokPropertiesWebLink Is Nothing Then
                        ' Linked documents get identifier type "3" with the archive document UID
                        ' and archive name in place of GUID and field path. Caption and suffix
                        ' stay empty here.
                        identifier = "3" + systemInfo.ZalbefenSeparator + webLink.GetDokumentUID + systemInfo.ZalbefenSeparator + webLink.GetArchiveName
                        kontrolle = True
                    End If
                End If

            Else

                If File.Exists(fileName) Then
                    Dim fi As New System.IO.FileInfo(fileName)
                    ' The file's creation time becomes both the create and modified date of the
                    ' item.
                    nDateiEigenschaftenCreatetime = fi.CreationTime
                End If

                ' Upload happens for every non-link source, including scans, so scans rely on this
                ' call too. When it succeeds for a scan, kontrolle stays True from the scan
                ' branch, since neither branch below matches a scan.
                If inxHelper.AddDokumentBinary(fileName, nDocumentField, identifier, nDokQuelle, keywords) Then

                    'Setzen der aktuellen Eingaben in die Informationen für die Datenbankeinträge
                    If nDokQuelle = IniEnum.DokumentenQuellen.Dokument Then

                        ' The file is checked again after the upload; only if it is still there
                        ' are caption and suffix filled in and the item accepted.
                        If File.Exists(fileName) Then

                            stammDatenName = IO.Path.GetFileNameWithoutExtension(fileName)
                            stammDatenTyp = IO.Path.GetExtension(fileName)

                            kontrolle = True

                        Else
                            log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + "@" + Me.GetType().Name + ", Fehler bei Dokument beim Löschen der Datei. Dateiname: " + fileName + ", Fehler File không tồn tại!")
                        End If

                    ElseIf nDokQuelle = IniEnum.DokumentenQuellen.BildDatei Then

                        If File.Exists(fileName) Then

                            stammDatenName = IO.Path.GetFileNameWithoutExtension(fileName)
                            stammDatenTyp = IO.Path.GetExtension(fileName)

                            kontrolle = True

                        Else
                            log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + "@" + Me.GetType().Name + ", Fehler bei Bilddatei beim Löschen der Datei. Dateiname: " + fileName + ", Fehler File không tồn tại!")
                        End If

                    End If

                Else
                    ' Not stored: a scan's file exists, but no item is returned for it.
                    kontrolle = False
                End If
            End If

            ' Any exception while filling the item is shown, logged, and turns the result into
            ' Nothing.
            Try

                'Einteilung in Standardwerte
                If kontrolle = True Then

                    With addeddocument
                        .Identifier = identifier
                        .Caption = stammDatenName
                        .DocumentSuffix = stammDatenTyp
                        .DateCreate = nDateiEigenschaftenCreatetime
                        .DateModified = nDateiEigenschaftenCreatetime
                        .HasDocumentReference = False
                    End With

                    ' Assigning to the function's name sets its return value, which is returned at
                    ' End Function.
                    addDocument = addeddocument

                Else
                    addDocument = Nothing
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + "@" + Me.GetType().Name + ", Fehler bei Temdokument beim allgemeinen Open: " + ex.Message)
                addDocument = Nothing
            End Try

        Else
            log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + ", es ist keine Velbenor Connector Lizenz verfügbar. Klären Sie die Lizenzierung in Ihrem Lizenzsystem.")
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Flags are combined with Or, so the host offers adding, querying and opening but not
    ''' deleting.
    ''' </summary>
    Public ReadOnly Property Supports As DmsOption Implements IDmsAddIn.Supports
        Get
            Return DmsOption.CanAdd Or DmsOption.CanQuery Or DmsOption.CanOpen
        End Get
    End Property

#End Region

#Region "Interface IDmsSearch"

    ''' <summary>
    ''' Always Nothing, so lookup of a single item by identifier gives no result.
    ''' </summary>
    Public Function GetDocumentItem(identifier As String) As DocumentItem Implements IDmsSearch.GetDocumentItem
        Return Nothing
    End Function

#End Region

#Region "Interface IDmsConfiguration"

    Public Sub OnConfigurationChanged(settings As IDmsSettings) Implements IDmsConfiguration.OnConfigurationChanged
        MessageBox.Show("muss programmiert werden! - OnConfigurationChanged")
    End Sub

    Public Sub OnConfigurationChanging(settings As IDmsSettings) Implements IDmsConfiguration.OnConfigurationChanging
        MessageBox.Show("muss programmiert werden! - OnConfigurationChanging")
    End Sub

    ''' <summary>
    ''' Delegates to shared storage in Configuration2.FileHelpers, so every instance sees the same
    ''' settings object.
    ''' </summary>
    Public Property Settings As IDmsSettings Implements IDmsConfiguration.Settings
        Get
            Return Configuration2.FileHelpers.DmsSettings
        End Get
        Set(ByVal value As IDmsSettings)
            Configuration2.FileHelpers.DmsSettings = value
        End Set
    End Property

    ''' <summary>
    ''' The dialog opens even without a licence; only a notice is shown first. The form receives the
    ''' shared systemInfo and settings, and True is returned in every case.
    ''' </summary>
    Public Function ShowConfigDialog() As Boolean Implements IDmsConfiguration.ShowConfigDialog
        If systemInfo.InoxsionConnectorLizenzVorhanden = False Then
            MessageBox.Show("Keine Connector-Lizenz unter Ihrem Lizenzsystem ausgetragen. Sie können diese Einstellungsparameter nur anschauen, jedoch nicht verändert oder gespeichert werden.", "Lizenzsystem", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Dim configForm As New MainConfig(systemInfo, inxSettings)

        'Formular zentrieren
        Dim screenBounds As Rectangle = Screen.GetBounds(configForm)

        With configForm
            .MaximizeBox = False
            .MinimizeBox = False
            .Icon = ProjectResources.AppResources.Logo()
            .FormBorderStyle = FormBorderStyle.FixedDialog
            .Left = CInt(Math.Round((screenBounds.Width - configForm.Width) / 2, 0))
            .Top = CInt(Math.Round((screenBounds.Height - configForm.Height) / 2, 0))
            .ShowDialog()
            .Dispose()
        End With

        Return True
    End Function

#End Region

#Region "Interface IDmsSearch"

    Public Function Query(search As SearchItem, scope As AdressScope, addressInfo As ICurrentViewData, addresses As IEnumerable(Of Address)) As IQueryResult Implements IDmsSearch.Query

        If systemInfo.InoxsionConnectorLizenzVorhanden = False Then
            Return Nothing
        End If
        Dim result As QueryResult

        ' A saved search is read from "<CobraServerBenutzerPfad><caption>.ini", as the wizards save
        ' it. For example, a search captioned "Offen" reads "...Offen.ini". This overload passes no scope and
        ' DateTime.MinValue for both bounds, meaning no date range.
        result = inxHelper.GetQuery(systemInfo.CobraServerBenutzerPfad + search.Caption + ".ini", Nothing, DateTime.MinValue, DateTime.MinValue, addresses, addressInfo)
        Try
            Return result
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same saved-search ini as the other overload, but the host's scope and date bounds are passed
    ''' on to the helper unchanged.
    ''' </summary>
    Public Function Query(search As SearchItem, scope As AdressScope, from As DateTime, [to] As DateTime, addressInfo As ICurrentViewData, addresses As IEnumerable(Of Address)) As IQueryResult Implements IDmsSearch.Query
        If systemInfo.InoxsionConnectorLizenzVorhanden = False Then
            Return Nothing
        End If

        Dim result As QueryResult = inxHelper.GetQuery(systemInfo.CobraServerBenutzerPfad + search.Caption + ".ini", scope, from, [to], addresses, addressInfo)
        Return result
    End Function

#End Region

#Region "Interface IDmsSearchResultSearch"

    ''' <summary>
    ''' Menu names are the strings "1", "2" and "3" set in GetContextMenu; Select Case compares them
    ''' numerically with the Byte values below, so "1" matches CByte(1).
    ''' </summary>
    Public Sub ExecuteMenuItem(menuItemName As String, searchResult As ISearchResultItem) Implements IDmsSearch.ExecuteMenuItem

        If systemInfo.InoxsionConnectorLizenzVorhanden = False Then
            Return
        End If

        Select Case menuItemName
            Case CByte(1)

                ' Open: the archived document is fetched to a local file and started with its
                ' associated program.
                Dim docPath As String = inxHelper.GetDokumentFromArchiv(searchResult.Identifier)
                If File.Exists(docPath) Then
                    If File.Exists(docPath) Then
                        Process.Start(docPath)
                    End If
                End If
            Case CByte(2)

                Dim docPath As String = inxHelper.GetDokumentFromArchiv(searchResult.Identifier)
                If File.Exists(docPath) Then
                    ' The filter uses the document's own extension; the document is copied to the
                    ' chosen path. For example, report.docx gives "*.docx".
                    Dim zielPfad As String = inxHelper.DateiSpeichernDialog(IO.Path.GetFileName(docPath), IO.Path.GetExtension(docPath).TrimStart("."c))
                    ' An empty result means the dialog was cancelled and nothing is copied;
                    ' otherwise an existing file at the target is overwritten.
                    If zielPfad <> String.Empty Then File.Copy(docPath, zielPfad, True)
                End If
            Case CByte(3)

                ' Send: the fetched file is attached in the mail form, with an empty subject and
                ' the file name in the title.
                Dim fullDocumentpath As String = inxHelper.GetDokumentFromArchiv(searchResult.Identifier)
                If File.Exists(fullDocumentpath) Then

                    If File.Exists(fullDocumentpath) Then

                        Dim win As New Mailing.MailSender
                        win.DateiPfadfüerAnhang(fullDocumentpath)
                        win.SetBetreffInput("")
                        win.SetTitel("Datei senden: " + IO.Path.GetFileName(fullDocumentpath), "Datei senden: " + IO.Path.GetFileName(fullDocumentpath) + "")
                        win.ShowDialog()

                    End If

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Builds three context entries whose names, set from Bytes, become "1", "2" and "3" and are
    ''' matched by ExecuteMenuItem. Each call creates new items.
    ''' </summary>
    Public Function GetContextMenu(searchResult As ISearchResultItem) As IEnumerable(Of MenuItem) Implements IDmsSearch.GetContextMenu

        Dim menuItems As New List(Of MenuItem)

        Dim miOpen As New MenuItem
        Dim miSaveAs As New MenuItem
        Dim miSendAs As New MenuItem

        With miOpen
            .Caption = "Dokument anzeigen"
            .Name = CByte(1)
            .Image = ProjectResources.AppResources.Velbenor_Banner()
            .BeginSeperator = True
            .Tooltip = "Dokument anzeigen"
        End With
        menuItems.Add(miOpen)

        With miSaveAs
            .Caption = "speichern unter"
            .Name = CByte(2)
            .Image = ProjectResources.AppResources.Velbenor_Banner()
            .BeginSeperator = True
            .Tooltip = "Dokument speichern unter"
        End With
        menuItems.Add(miSaveAs)

        With miSendAs
            .Caption = "Dokument versenden"
            .Name = CByte(3)
            .Image = ProjectResources.AppResources.Velbenor_Banner()
            .BeginSeperator = True
            .Tooltip = "Dokument versenden"
        End With
        menuItems.Add(miSendAs)

        Return menuItems
    End Function

    ''' <summary>
    ''' A fresh single-item list is built on every read of the property.
    ''' </summary>
    Public ReadOnly Property ToolbarItems As IEnumerable(Of MenuItem) Implements IDmsSearch.ToolbarItems
        Get
            Dim item As New MenuItem()
            Dim itemList As New List(Of MenuItem)

            item.BeginSeperator = True
            item.Caption = "Velbenor-Testbutton"
            item.Name = "BradalinDmsProvider"
            item.Tooltip = "BradalinDmsProvider"
            itemList.Add(item)

            Return itemList
        End Get
    End Property

#End Region

#Region "Interface IDmsDocumentStream"

    ''' <summary>
    ''' Returns the helper's local path whether or not a file exists there, so callers should check
    ''' existence themselves.
    ''' </summary>
    Public Function GetFileName(identifier As String) As String Implements IDmsDocumentStream.GetFilename
        Dim docPath As String = inxHelper.GetDokumentFromArchiv(identifier)
        If File.Exists(docPath) Then
            File.Exists(docPath)
        End If
        Return docPath
    End Function

    Public Function GetStream(identifier As String) As Stream Implements IDmsDocumentStream.GetStream
        Return Nothing
    End Function

    ''' <summary>
    ''' True tells the host to use GetFileName, since GetStream returns Nothing.
    ''' </summary>
    Public ReadOnly Property SupportsGetFilename As Boolean Implements IDmsDocumentStream.SupportsGetFilename
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Autoupdater"

    ''' <summary>
    ''' Configures the update check from the connector version in systemInfo and starts it. Any
    ''' failure is logged, and Initialize carries on without an update check.
    ''' </summary>
    Private Sub SetAutoupdater()

        Try

            'Autoupdater
            AutoUpdater.LetUserSelectRemindLater = False
            AutoUpdater.OpenDownloadPage = False
            ' New Version throws if VelbenorConnectorVersion is not a valid version string. The
            ' catch below then logs the error and no update check runs.
            AutoUpdater.ManuellVersion = New Version(systemInfo.VelbenorConnectorVersion)
            AutoUpdater.AppCastURL = "https://updates.example/moin/parsedata.php"

            AutoUpdater.Start()

        Catch ex As Exception
            log.Logschreiben(Environment.UserName + "@" + Environment.MachineName + ", Fehler bei der Kontrolle der Updateprüfung. Der AutoUpdater kann nicht ausgeführt werden.")
        End Try

    End Sub

#End Region

End Class
