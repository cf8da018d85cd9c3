Imports Cobra.Common.Database.Data
Imports Cobra.Common.DocumentManagement
Imports SelriRix

''' <summary>
''' The public helper classes and the remaining windows (jobs 14 to 20)
''' </summary>
Public Class HilfsklassenTests

    <Fact>
    Public Sub Datumsfilter_behaelt_die_Zeilen_zwischen_den_Daten()
        ' The constructor takes name=type pairs; type 2 is the code that the search tests read
        ' back as a DateTime column, which is how Belegdatum is treated as a date here.
        Dim filter As New ClsQuerynachDatumFiltern({"Belegdatum=2", "Betrag=1"})
        filter.Datumsfeld = "Belegdatum"
        filter.FromDate = New Date(2020, 1, 1)
        filter.ToDate = New Date(2020, 12, 31)
        ' Rows are '#'-separated with the date first, written with the current culture's ToString,
        ' so the filter has to parse dates in that same culture.
        Dim zeilen = filter.StartDatumFiltern(New List(Of String) From {
            New Date(2020, 5, 17).ToString() & "#12#Rechnung#a.pdf",
            New Date(2021, 5, 17).ToString() & "#13#Rechnung#b.pdf",
            New Date(2020, 1, 1).ToString() & "#14#Rechnung#c.pdf",
            "kein Datum#15#Rechnung#d.pdf"})
        ' Only the 17 May 2020 row is expected: the 2021 row lies after ToDate, the row dated
        ' exactly 1 Jan 2020 (equal to FromDate) is dropped as well, and the "kein Datum" row is
        ' discarded rather than raising an error.
        Assert.Single(zeilen)
        Assert.EndsWith("#12#Rechnung#a.pdf", zeilen(0))
    End Sub

    <Fact>
    Public Sub Adressbereiche()
        Dim helper As New ClsQueryHelper()
        Dim adressen As New List(Of Address)
        ' 4711 appears twice on purpose, so the group read at the end shows that duplicates and
        ' list order are kept.
        For Each nummer As String In {"4711", "4712", "4711"}
            Dim adresse As New Address()
            adresse.Werte("Kundennummer") = nummer
            adressen.Add(adresse)
        Next
        ' With no scope and an empty list, the preparer returns nothing but the fixed value passed
        ' as its fifth argument.
        Assert.Equal({"FEST"}, helper.InxSuchStringsVorbereiten(New List(Of String), "Rechnung", "FEST", AdressScope.AdressScope_Nothing, Nothing, Nothing))
        ' Query scope counts 0 even though three addresses are passed, so that scope ignores the
        ' given list.
        Assert.Equal(0, helper.QueryAnzahlAdressen(AdressScope.AdressScope_Query, Nothing, adressen))
        ' Address scope counts only the single address passed, while Folder scope on the next line
        ' counts the whole list of three.
        Assert.Equal(1, helper.QueryAnzahlAdressen(AdressScope.AdressScope_Address, adressen(0), adressen))
        Assert.Equal(3, helper.QueryAnzahlAdressen(AdressScope.AdressScope_Folder, Nothing, adressen))
        ' Group scope returns the Kundennummer value of each address in list order, so the result
        ' keeps the duplicate 4711.
        Assert.Equal({"4711", "4712", "4711"}, CType(helper.QueryAdressWertelesen(AdressScope.AdressScope_Group, Nothing, adressen), List(Of String)))
    End Sub

    <Fact>
    Public Sub Tabellen_und_Felder_aus_dem_Schema()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            ' These shared lookups read the schema of the host created just above, so the Host
            ' must exist first; field names come back qualified with the table name, in schema
            ' order.
            Assert.Equal({"Adressen.Firma", "Adressen.Kundennummer", "Adressen.Dokument", "Adressen.Belegdatum"}, CobraTabellenLesen.cobraTabellenFelderholen("Adressen"))
            Assert.Equal("KUNDENNR", CobraTabellenLesen.CobraFeldLocicalNameHolen("Adressen", "Kundennummer"))
            ' An unknown field gives an empty string rather than Nothing or an exception.
            Assert.Equal("", CobraTabellenLesen.CobraFeldLocicalNameHolen("Adressen", "Unbekannt"))

            Dim addin As New InxAddin With {.Settings = host.Einstellungen}
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            Dim funktionen As New cobraFunctions(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
            ' KeyWordslesen returns the named property of each configured keyword, here the full
            ' caption of each one.
            Assert.Equal({"Adressen.Dokument", "Adressen.Dokument"}, funktionen.KeyWordslesen("FullCaption"))
            Assert.Equal({"Kundennummer", "ADRESSEN.BELEGDATUM"}, funktionen.KeyWordslesen("Name"))
            ' A property name of "#" yields Nothing instead of a list.
            Assert.Null(funktionen.KeyWordslesen("#"))
            Assert.Equal({"KW~.DokumentFeld.Kundennummer", "ADRESSEN.BELEGDATUM"}, funktionen.CobraSchlagWoerterlesen("Adressen.Dokument"))
            Assert.Equal("Xaver Zett", funktionen.GetUserHashTable()("XYZ"))
            ' SettingsSchreiben puts the string unchanged into the host's ProviderSettings, as the
            ' next assertion checks.
            funktionen.SettingsSchreiben("WebServerName=1")
            Assert.Equal("WebServerName=1", host.Einstellungen.ProviderSettings)
            ' Matches may overlap: "aa" is found at index 0 and at index 1 of "aaa", giving 2.
            Assert.Equal(2, funktionen.StringCount("aaa", "aa", StringComparison.Ordinal))
            ' An empty search string returns -1 instead of a count.
            Assert.Equal(-1, funktionen.StringCount("aaa", "", StringComparison.Ordinal))
        End Using
    End Sub

    <Fact>
    Public Sub Kleine_Helfer()
        Dim qualifier As String = "Rechnung.Betrag,Rechnung.Datum,Brief.Betreff"
        ' Class names are the parts before the dot of each comma-separated entry, each once and in
        ' first-seen order: Rechnung appears twice in the qualifier but once in the result.
        Assert.Equal({"Rechnung", "Brief"}, InoxFunctions.DokKlassenAusQualifierLesen(qualifier))
        ' With a class name in keyword mode, only the field parts of that class are returned, so
        ' Brief.Betreff is left out.
        Assert.Equal({"Betrag", "Datum"}, CType(InoxFunctions.QualifierZerlegen(qualifier, "Rechnung", Cobra.Schlagworte), List(Of String)))
        Assert.Equal({"Rechnung", "Brief"}, CType(InoxFunctions.QualifierZerlegen(qualifier, "", Cobra.InoxDokKlassen), List(Of String)))
        Assert.Equal(EnumERP.Hersteller.Selectline, EnumERP.ErpHersteller("Selectline"))
        ' An unknown manufacturer name falls back to Keine_Formatierung instead of failing.
        Assert.Equal(EnumERP.Hersteller.Keine_Formatierung, EnumERP.ErpHersteller("Unbekannt"))
        ' Splitting is on each single '#', so "##" yields an empty middle element.
        Assert.Equal({"a", "", "b"}, New ClsSpaltenTyp().Stringzerlegen("a##b"))
    End Sub

    <Fact>
    Public Sub Verschluesseln_und_entschluesseln()
        ' A round trip with the same key must give back the plain text, for both assemblies'
        ' encrypters.
        Assert.Equal("Geheimnis", New SelriRix.cryptAES.Aes256Base64Encrypter().Decrypt(New SelriRix.cryptAES.Aes256Base64Encrypter().Encrypt("Geheimnis", "k"), "k"))
        Assert.Equal("Geheimnis", New DrataNo.cryptAES.Aes256Base64Encrypter().Decrypt(New DrataNo.cryptAES.Aes256Base64Encrypter().Encrypt("Geheimnis", "k"), "k"))
        For Each klasse As Type In {GetType(DrataNo.Constants).Assembly.GetType("DrataNo.inxCrypt"), GetType(InxAddin).Assembly.GetType("SelriRix.LegacyAesHelper")}
            ' The helper methods are private and shared, so they are found by reflection; sorting
            ' by name length makes First pick the shortest matching Encrypt or Decrypt name.
            Dim methoden = klasse.GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Where(Function(m) m.GetParameters().Length = 2).OrderBy(Function(m) m.Name.Length).ToList()
            Dim verschluesselt = methoden.First(Function(m) m.Name.StartsWith("Encrypt")).Invoke(Nothing, {"Geheimnis", "k"})
            Assert.NotEqual("Geheimnis", verschluesselt)
            Assert.Equal("Geheimnis", methoden.First(Function(m) m.Name.StartsWith("Decrypt")).Invoke(Nothing, {verschluesselt, "k"}))
        Next
    End Sub

    <Fact>
    Public Sub Dienste_ohne_Dienstverwaltung()
        ' An unknown service name answers False instead of throwing.
        Assert.False(New tools.Dienste.DiensteTools().Dienstgestartet("unbekannt"))
    End Sub

    <Fact>
    Public Sub Lizenzfehler_und_Fortschritt_oeffnen_und_schliessen()
        Assert.NotEmpty(Dialoge.Bedienen(Sub() Call New frmLizenzFehler().ShowDialog()))
        Dim fortschritt As New ClsFrmFortschritt()
        fortschritt.LabelHinweis = "Suche läuft"
        ' FormOeffnen must leave a visible progress window in OpenForms, and FormClose must remove
        ' it from OpenForms entirely, not merely hide it.
        fortschritt.FormOeffnen()
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmFortschritt AndAlso f.Visible)
        fortschritt.FormClose()
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmFortschritt)

        ' A query shows the progress window
        Using ordner As New TestOrdner
            ' No archive server is started here; the test only needs StartQuery to get as far as
            ' showing the progress window.
            Dim host As New Beispiel.Host(ordner.Pfad, "1", "archivar", "geheim")
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            Dim worker As New ClsQueryWorker(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
            worker.SpaltenTypenArr = "Belegdatum=2"
            worker.StartQuery(IniEnum.AwlInoxSearch.FreieEingabe, ClsQueryWorker.QueryTypEnum.QueryOhneDatum)
            ' Single fails if StartQuery opened no progress window or more than one.
            Dim fenster As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) TypeOf f Is frmFortschritt)
            Assert.True(fenster.Visible)
            ' StartQuery leaves the window open, so the test closes it itself.
            fenster.Close()
        End Using
    End Sub

End Class
