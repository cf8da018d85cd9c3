Imports Cobra.APUtil
Imports Cobra.Common
Imports Cobra.Common.CobraMain
Imports Cobra.Common.Database.Data
Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.Database.Schema
Imports Cobra.Common.DocumentManagement
Imports Cobra.Security
Imports SelriRix

''' <summary>
''' Does the host's part: writes its installation facts, fills its services with an address table,
''' a document field and users, and loads the add-in
''' </summary>
Public Class Host

    Public Const Benutzerkuerzel As String = "ABC"

    Public ReadOnly Einstellungen As New DmsSettings
    Public ReadOnly Schema As New DatabaseSchema
    Public ReadOnly Suchdienst As New DmsSearchService
    Public ReadOnly Kontext As New CobraInfo With {.Shortname = Benutzerkuerzel, .Longname = "Anna Beispiel", .cobraVersion = APApplicationType.Moin20}
    Public ReadOnly Adressen As New TableInfo With {.LogicalName = "ADRESSEN", .DisplayName = "Adressen"}
    Public ReadOnly Dokumentfeld As FieldInfo
    Public ReadOnly Belegdatum As FieldInfo
    Public ReadOnly Adresse As New Address
    Public ReadOnly Datenpfad As String

    ''' <summary>
    ''' Installs the host below Ordner, with the archive server at 127.0.0.1:Port and the archive
    ''' login of the current user (an empty password leaves it out)
    ''' </summary>
    Public Sub New(Ordner As String, Port As String, ArchivBenutzer As String, ArchivPasswort As String)
        Dim installation As String = Path.Combine(Ordner, "Programm") & Path.DirectorySeparatorChar
        Datenpfad = Path.Combine(Ordner, "Server", "Daten") & "\"
        Directory.CreateDirectory(installation)
        Using schluessel = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\CeWare\Office Manager")
            schluessel.SetValue("D_InstallPath", installation)
        End Using
        File.WriteAllLines(installation & "ce.connection.ini", {"[Common]", "DataPath=" & Datenpfad})
        File.Copy(GetType(InxAddin).Assembly.Location, installation & "VelbenorConnector.DLL", True)

        Schema.UnitOfWork.DatabaseName = "Beispiel"
        Schema.Tables.Add(Adressen)
        Adressen.AddField(1, "FIRMA", "Firma")
        Adressen.AddField(2, "KUNDENNR", "Kundennummer")
        Dokumentfeld = Adressen.AddField(3, "DOKUMENT", "Dokument")
        Belegdatum = Adressen.AddField(4, "BELEGDATUM", "Belegdatum")
        Dim feld As New DocumentFieldInfo With {.Field = Dokumentfeld}
        feld.DmsKeywordDefs.Add(New DmsKeywordDef With {.Name = "Kundennummer", .DmsKeywordType = DmsKeywordType.DocumentField, .DocumentFieldInfo = Dokumentfeld})
        ' A date keyword is named by the logical names Table.Field, as the add-in's wizard saves and restores it
        feld.DmsKeywordDefs.Add(New DmsKeywordDef With {.Name = Adressen.LogicalName & "." & Belegdatum.LogicalName, .DmsKeywordType = DmsKeywordType.Date, .DocumentFieldInfo = Dokumentfeld})
        Einstellungen.DocumentFieldInfos.Add(feld)
        Suchdienst.Settings = Einstellungen
        Container.Register(Of IDatabaseSchema)(Schema)
        Container.Register(Of IDmsSearchService)(Suchdienst)
        Adresse.Werte("Kundennummer") = "4711"
        Suchdienst.Adressen(AdressScope.AdressScope_Address) = New List(Of Address) From {Adresse}
        APModules.Sicherheit.Users.Clear()
        APModules.Sicherheit.Users.Add(New APUser With {.ShortName = Benutzerkuerzel, .LongName = "Anna Beispiel"})
        APModules.Sicherheit.Users.Add(New APUser With {.ShortName = "XYZ", .LongName = "Xaver Zett"})

        ' The add-in's files of the server's system folder: archive server and the user's login
        Dim system As String = Datenpfad & "System\"
        Dim webserver As New iniWebserver(system & "Webserver.Ini", system & "Logging\")
        webserver.Webserver = "127.0.0.1"
        webserver.WebserverPort = Port
        Dim benutzer As New IniUser(system & "cinox_users.csv", system & "Logging\")
        benutzer.GetVelbenorUser(Benutzerkuerzel, IniEnum.eGetSetMode.SetMode, ArchivBenutzer)
        benutzer.GetinxPasswort(Benutzerkuerzel, IniEnum.eGetSetMode.SetMode, ArchivPasswort)
    End Sub

    ''' <summary>
    ''' Creates the add-in as the host does: settings, context, Initialize
    ''' </summary>
    Public Function AddinLaden(ByRef Initialisiert As Boolean) As InxAddin
        Dim addin As New InxAddin()
        addin.Settings = Einstellungen
        addin.cobraContext = Kontext
        Initialisiert = addin.Initialize()
        Return addin
    End Function

    ''' <summary>
    ''' The add-in's system facts of the current user, read as Initialize reads them
    ''' </summary>
    Public Function Systeminfo() As ZalbefenSysinfo
        Dim info As New ZalbefenSysinfo With {.UserShortname = Benutzerkuerzel, .CobraDatabaseName = Schema.UnitOfWork.DatabaseName}
        info.ReNewInfos()
        Return info
    End Function

    ''' <summary>
    ''' Stores a document in the configured document field as AddDocument does behind the licence
    ''' gate, from the source chosen in the add-in's chooser (a file, a scan or an archive link), with
    ''' the address's customer number and today's date, and fetches it again from the archive;
    ''' returns the fetched file's path (Nothing when cancelled or not stored)
    ''' </summary>
    Public Function DokumentAblegenUndHolen(Datei As String) As String
        Dim info As ZalbefenSysinfo = Systeminfo()
        Dim helper As New velbenorHelper(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
        Dim quelle As New frmInoxScanOrFile
        quelle.ShowDialog()
        quelle.Dispose()
        ' AddDocument's steps in its order: the settings ini is made anew from the host's text first
        info.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.read)
        Dim feld As String = Adressen.LogicalName & "\" & Dokumentfeld.LogicalName
        Dim kennung As String = "0" & info.ZalbefenSeparator & Guid.NewGuid().ToString() & info.ZalbefenSeparator & feld
        If quelle.AddDokumentQuelle = IniEnum.DokumentenQuellen.DokumentZuordnungAbgebrochen Then Return Nothing
        If quelle.AddDokumentQuelle = IniEnum.DokumentenQuellen.gescanntesDokument Then
            Dim win As New Scan(info)
            win.ShowDialog()
            Datei = win.PdfDatei
            win.Dispose()
            If Not File.Exists(Datei) Then Return Nothing
        End If
        Dim schlagworte As DmsKeywordDef() = Einstellungen.DocumentFieldInfos(0).DmsKeywordDefs.ToArray()
        Dim kundennummer As New DmsKeyword With {.KeywordDef = schlagworte(0), .KeywordName = "Kundennummer", .KeywordValue = "4711"}
        ' The host names a date keyword by the logical names of its field, TABLE#FIELD
        Dim datum As New DmsKeyword With {.KeywordDef = schlagworte(1), .KeywordName = Adressen.LogicalName & "#" & Belegdatum.LogicalName, .KeywordValue = Date.Today.ToShortDateString()}
        If quelle.AddDokumentQuelle = IniEnum.DokumentenQuellen.VorhandeneDateiausArchivLink Then
            Dim link As New FennevexWebLinkZerlegen
            If Not link.gueltigerLinkVorhanden OrElse helper.GetDokPropertiesWebLink(link.GetArchiveName, link.GetDokumentUID) Is Nothing Then Return Nothing
            kennung = "3" & info.ZalbefenSeparator & link.GetDokumentUID & info.ZalbefenSeparator & link.GetArchiveName
        ElseIf Not helper.AddDokumentBinary(Datei, feld, kennung, quelle.AddDokumentQuelle, {kundennummer, datum}) Then
            Return Nothing
        End If
        ' The host keeps the new document in the address's document field
        Adresse.Dokumente.Add(New DocumentSearchDescriptor With {.DocumentField = Dokumentfeld, .Identifier = kennung})
        Return helper.GetDokumentFromArchiv(kennung)
    End Function

    ''' <summary>
    ''' Runs a saved search for the address as Query does behind the licence gate, with the date range
    ''' from yesterday to tomorrow (a search with a date field finds today's documents); one line a hit
    ''' </summary>
    Public Function SucheAusfuehren(Suche As String) As List(Of String)
        Dim info As ZalbefenSysinfo = Systeminfo()
        Dim helper As New velbenorHelper(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
        Dim ergebnis As QueryResult = helper.GetQuery(info.CobraServerBenutzerPfad & Suche & ".ini", AdressScope.AdressScope_Address, Date.Today.AddDays(-1), Date.Today.AddDays(1), {Adresse}, Adresse)
        If ergebnis Is Nothing Then Return New List(Of String)
        Return ergebnis.SearchResultItems.Select(Function(t) String.Join(" | ", ergebnis.ResultColumnNames.Select(Function(c) c & "=" & CStr(t.GetValue(c))))).ToList()
    End Function

End Class
