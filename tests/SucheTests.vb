Imports Cobra.Common.Database.Data
Imports Cobra.Common.DocumentManagement
Imports SelriRix

''' <summary>
''' Saved searches run as Query runs them behind the licence gate, and acting on a hit (jobs 10 to 12)
''' </summary>
Public Class SucheTests

    ''' <summary>
    ''' Stores a text file named after the customer number, with content "Rechnung &lt;number&gt;",
    ''' under three keywords of class Rechnung, and fails the test if storing fails.
    ''' </summary>
    Private Shared Function Ablegen(archiv As Archiv, Kundennummer As String, Datum As Date, Kennung As String) As String
        Dim datei As String = archiv.Ordner.Datei(Kundennummer & ".txt")
        File.WriteAllText(datei, "Rechnung " & Kundennummer)
        ' The date uses the current culture's ToString, as the archive tests do.
        Assert.True(archiv.Worker().createBinaryDocument(datei, "Ablage", "Rechnung#Kundennummer=" & Kundennummer & "#Rechnung#Datum=" & Datum.ToString() & "#Rechnung#Kennung=" & Kennung & "#", ""))
        Return datei
    End Function

    ''' <summary>
    ''' A search ini as the wizards write it: list fields, column types, archive and class
    ''' </summary>
    Private Shared Function Suche(info As ZalbefenSysinfo, Name As String, Berichtstyp As IniEnum.AwlInoxSearch) As IniSearch
        ' The ini lives in the user path under the search's name, which the settings window and
        ' the wizard use as its caption.
        Dim ini As New IniSearch(info.CobraServerBenutzerPfad & Name & ".ini", info.SystemLogfad)
        ini.CAPTION = Name
        ini.Berichtstyp = Berichtstyp.ToString()
        ini.ARCHIVDB = "Ablage"
        ini.DOKUMENTKLASSE = "Rechnung"
        ini.LISTFIELDS = "Kundennummer#Datum"
        ' Column type 1 is read back as Integer and 2 as DateTime, as the first search test
        ' checks.
        ini.SPALTENTYPEN = "Kundennummer=1#Datum=2"
        ini.RECHERCHEBEDINGUNG = IniEnum.UndOder.Und.ToString()
        Return ini
    End Function

    <Fact>
    Public Sub Freie_Suche_nach_Filter_und_Zeitraum()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            ' Three documents: 4711 in 2020, 4712 in 2021 and 5000 in 2020, so the 2020 range
            ' together with the "47" filter leaves only 4711.
            Ablegen(archiv, "4711", New Date(2020, 5, 17), "a")
            Ablegen(archiv, "4712", New Date(2021, 5, 17), "b")
            Ablegen(archiv, "5000", New Date(2020, 6, 1), "c")
            Dim ini As IniSearch = Suche(info, "Offen", IniEnum.AwlInoxSearch.FreieEingabe)
            ' DATUMSFELD names the keyword that the from and to dates are applied to.
            ini.DATUMSFELD = "Datum"
            ini.GetSetSuchfeld("Kundennummer", IniEnum.eGetSetMode.SetMode, "47")

            Dim helper As New velbenorHelper(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
            ' The arguments are the ini path, no scope, the period, and no address list or single
            ' address, as a free search has none.
            Dim ergebnis As QueryResult = helper.GetQuery(info.CobraServerBenutzerPfad & "Offen.ini", Nothing, New Date(2020, 1, 1), New Date(2020, 12, 31), Nothing, Nothing)
            ' Single holds only because 4712 falls outside the period and 5000 fails the filter.
            Dim treffer = ergebnis.SearchResultItems.Single()
            Assert.Equal({"Kundennummer", "Datum"}, ergebnis.ResultColumnNames)
            Assert.Equal(GetType(Integer), ergebnis.GetColumnTyp("Kundennummer"))
            Assert.Equal(GetType(DateTime), ergebnis.GetColumnTyp("Datum"))
            ' The value is the Integer 4711, not the string, because of column type 1.
            Assert.Equal(4711, treffer.GetValue("Kundennummer"))
            Assert.Equal(New Date(2020, 5, 17), treffer.GetValue("Datum"))
            ' The identifier starts with the archive document ID followed by '|';
            ' GetDokumentFromArchiv takes that identifier back.
            Assert.StartsWith("1|", treffer.Identifier)
            Dim pfad As String = helper.GetDokumentFromArchiv(treffer.Identifier)
            Assert.Equal("Rechnung 4711", File.ReadAllText(pfad))

            ' Save as, as ExecuteMenuItem does it: the dialog for the document's extension, then the copy
            Dim ziel As String = Nothing
            ' The dialog gets the file name and the extension without its dot.
            Dialoge.Bedienen(Sub() ziel = helper.DateiSpeichernDialog(Path.GetFileName(pfad), Path.GetExtension(pfad).TrimStart("."c)),
                Sub(f)
                    ' The file name box shows the proposed name 4711.txt; it is replaced by a full
                    ' target path before saving.
                    Dialoge.Alle(f).OfType(Of ComboBox)().Single(Function(c) c.Text = "4711.txt").Text = ordner.Datei("kopie.txt")
                    Dialoge.Alle(f).OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick()
                End Sub)
            Assert.Equal(ordner.Datei("kopie.txt"), ziel)
            ' The copy is made by the test itself, after the dialog has returned the target.
            File.Copy(pfad, ziel, True)
            Assert.Equal("Rechnung 4711", File.ReadAllText(ordner.Datei("kopie.txt")))

            ' Without hits the search gives nothing
            Assert.Null(helper.GetQuery(info.CobraServerBenutzerPfad & "Offen.ini", Nothing, New Date(2022, 1, 1), New Date(2022, 12, 31), Nothing, Nothing))

            ' A search whose condition is Contains finds the filter value inside the keyword
            ini.RECHERCHEBEDINGUNG = "Contains"
            ' 71 occurs inside 4711 but not at its start, so this hit relies on the Contains
            ' condition.
            ini.GetSetSuchfeld("Kundennummer", IniEnum.eGetSetMode.SetMode, "71")
            Assert.Equal(4711, helper.GetQuery(info.CobraServerBenutzerPfad & "Offen.ini", Nothing, New Date(2020, 1, 1), New Date(2020, 12, 31), Nothing, Nothing).SearchResultItems.Single().GetValue("Kundennummer"))

            ' A decimal column keeps values beyond the Integer range
            Dim betrag As New SearchResultItem()
            ' init takes the item, field names, values and type pairs; type 3 is decimal, and
            ' 3000000000 exceeds the Integer maximum of 2147483647.
            betrag.init(New DocumentItem, New List(Of String) From {"Betrag"}, New List(Of String) From {"3000000000"}, {"Betrag=3"})
            Assert.Equal(3000000000D, betrag.GetValue("Betrag"))
        End Using
    End Sub

    <Fact>
    Public Sub Cobra_Suche_findet_die_Dokumente_der_Adressen()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            Dim einstellungen As New IniSettings(info.IniInxSettings, info.SystemLogfad)
            ' The document field is tied to class Rechnung, and Kennung is the keyword that holds
            ' the identifier the addresses refer to.
            einstellungen.GetSetDokfeld("ADRESSEN\DOKUMENT", IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.SetMode, "Rechnung")
            einstellungen.GetSetDokfeld("ADRESSEN\DOKUMENT", IniEnum.DocKey.IDENTIFIERFELD, IniEnum.eGetSetMode.SetMode, "Kennung")
            ' The identifier has the form 0|GUID|field; the same string is stored as the Kennung
            ' of 4711 and attached to the address, which links the two.
            Dim kennung As String = "0|" & Guid.NewGuid().ToString() & "|ADRESSEN\DOKUMENT"
            Ablegen(archiv, "4711", New Date(2020, 5, 17), kennung)
            ' The second document gets its own GUID, so no address refers to it.
            Ablegen(archiv, "4712", New Date(2020, 5, 17), "0|" & Guid.NewGuid().ToString() & "|ADRESSEN\DOKUMENT")
            Dim adresse As New Address()
            adresse.Dokumente.Add(New DocumentSearchDescriptor With {.DocumentField = host.Dokumentfeld, .Identifier = kennung})
            ' The host's search service hands out this address for Address scope, and none for
            ' other scopes.
            host.Suchdienst.Adressen(AdressScope.AdressScope_Address) = New List(Of Address) From {adresse}
            Dim ini As IniSearch = Suche(info, "Kunde", IniEnum.AwlInoxSearch.CobraFeldwerte)
            ' The real and the displayed name of the document field that the search reads from the
            ' addresses.
            ini.CobraDokTabelleReal = "ADRESSEN\DOKUMENT"
            ini.CobraDokTabelleShow = "Adressen.Dokument"

            Dim helper As New velbenorHelper(info, einstellungen)
            ' Date.MinValue is passed for both dates; this ini sets no DATUMSFELD.
            Dim ergebnis As QueryResult = helper.GetQuery(info.CobraServerBenutzerPfad & "Kunde.ini", AdressScope.AdressScope_Address, Date.MinValue, Date.MinValue, {adresse}, adresse)
            ' Only the document whose Kennung equals the address's identifier is found; 4712 is
            ' not referred to.
            Assert.Equal(4711, ergebnis.SearchResultItems.Single().GetValue("Kundennummer"))
            ' No scope, or a scope without documents, gives nothing
            Assert.Null(helper.GetQuery(info.CobraServerBenutzerPfad & "Kunde.ini", AdressScope.None, Date.MinValue, Date.MinValue, Nothing, Nothing))
            ' Group scope gets no addresses from the search service, so there are no identifiers
            ' to search and the result is Nothing.
            Assert.Null(helper.GetQuery(info.CobraServerBenutzerPfad & "Kunde.ini", AdressScope.AdressScope_Group, Date.MinValue, Date.MinValue, Nothing, Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub Suchen_im_Einstellungsfenster_anzeigen_abbrechen_und_loeschen()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim addin As New InxAddin With {.Settings = host.Einstellungen}
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            ' Saved and mirrored into the host's settings as the wizard does it
            Suche(info, "Offen", IniEnum.AwlInoxSearch.FreieEingabe)
            Suche(info, "Kunde", IniEnum.AwlInoxSearch.CobraFeldwerte)
            Dim konfiguration As New SearchItemConf(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
            ' The ini files are listed, turned into search items and saved into the host's
            ' settings, which the next assertion checks.
            konfiguration.SeachItemsSpeichern(konfiguration.SearchInisInSearchItemsUmbauen(konfiguration.IniDateiListeLesen(info.CobraServerBenutzerPfad, mdlGlobaleVariablen.IniDateiListe)))
            ' Sorted before comparing, since the order of the items is not fixed.
            Assert.Equal({"Kunde", "Offen"}, host.Einstellungen.SearchItemCollection.SearchItems.Select(Function(t) t.Caption).OrderBy(Function(t) t))

            Dim abgebrochen As Boolean
            Dim doppelt As List(Of String) = Nothing
            Dim offenFuerNeuenNamen As Boolean
            Dialoge.Einstellungsfenster(host,
                Sub(f)
                    Dim reiter = Dialoge.Element(Of TabControl)(f, "TabControl1")
                    reiter.SelectedTab = reiter.TabPages("TabStatistiken")
                    Dim liste = Dialoge.Element(Of ListBox)(f, "LstKonfigurierteStatistiken")
                    Assert.Equal({"Kunde", "Offen"}, liste.Items.Cast(Of String)().OrderBy(Function(t) t))
                    ' Selecting a search fills the info box with at least its name and archive.
                    liste.SelectedItem = "Offen"
                    Assert.Contains("Offen", Dialoge.Element(Of TextBox)(f, "txtStatistikInfo").Text)
                    Assert.Contains("Ablage", Dialoge.Element(Of TextBox)(f, "txtStatistikInfo").Text)
                    ' Listing keeps the saved search intact; edit opens the wizard with it
                    Assert.Equal("Rechnung", New IniSearch(info.CobraServerBenutzerPfad & "Offen.ini", info.SystemLogfad).DOKUMENTKLASSE)
                    ' Edit opens the wizard filled from the ini; the handler checks name and class
                    ' and closes it without saving.
                    Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btStatitikBearbeiten").PerformClick(),
                        Sub(w)
                            Assert.Equal("Offen", Dialoge.Element(Of TextBox)(w, "txtBezeichnung").Text)
                            Assert.Equal("Rechnung", Dialoge.Element(Of ComboBox)(w, "cmbDokumentenklasse").Text)
                            w.Close()
                        End Sub)
                    ' Abbrechen ends a new search's wizard
                    Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btStatitikNeu").PerformClick(),
                        Sub(w)
                            ' The opener comes first; choosing the free search and confirming
                            ' leads to the free-search wizard.
                            If TypeOf w Is FrmWizStatistikOpener Then
                                Dialoge.Element(Of RadioButton)(w, "RbFreieDokumentSuche").Checked = True
                                Dialoge.Element(Of Button)(w, "btSpeichern").PerformClick()
                            Else
                                ' The name of an existing search is reported, and the box stays open for another
                                Dialoge.Element(Of Button)(w, "btnWeiter").PerformClick()
                                ' Offen already exists, so leaving the name box raises a message
                                ' whose caption is MessageHeader.
                                doppelt = NameEingeben(w, "Offen")
                                ' The name box stays enabled so another name can be typed.
                                offenFuerNeuenNamen = Dialoge.Element(Of TextBox)(w, "txtBezeichnung").Enabled
                                Dialoge.Element(Of Button)(w, "btnAbbrechen").PerformClick()
                                ' Abbrechen must hide the wizard; the test still closes it to be
                                ' sure it is gone.
                                abgebrochen = Not w.Visible
                                w.Close()
                            End If
                        End Sub)
                    liste.SelectedItem = "Offen"
                    ' Deleting the selected search removes its ini file at once, while the window
                    ' is still open.
                    Dialoge.Element(Of Button)(f, "btStatistikLoeschen").PerformClick()
                    Assert.False(File.Exists(info.CobraServerBenutzerPfad & "Offen.ini"))
                    f.Close()
                End Sub)
            Assert.True(abgebrochen)
            Assert.Equal({mdlGlobaleVariablen.MessageHeader}, doppelt)
            Assert.True(offenFuerNeuenNamen)
            ' Only Kunde.ini remains on disk, and the host's settings hold only Kunde, so deleting
            ' updates both.
            Assert.Equal({"Kunde.ini"}, Directory.GetFiles(info.CobraServerBenutzerPfad, "*.ini").Select(Function(d) Path.GetFileName(d)))
            Assert.Equal("Kunde", host.Einstellungen.SearchItemCollection.SearchItems.Single().Caption)
        End Using
    End Sub

    ''' <summary>
    ''' Types a search's name and leaves the box, as a user does; returns the captions of the messages shown
    ''' </summary>
    Private Shared Function NameEingeben(Assistent As Form, Name As String) As List(Of String)
        Dim feld = Dialoge.Element(Of TextBox)(Assistent, "txtBezeichnung")
        ' The name is checked when focus leaves the box, so focus is set first and the message
        ' appears inside the Bedienen around moving focus to Abbrechen.
        feld.Focus()
        feld.Text = Name
        ' Abbrechen is only focused, not clicked, so the wizard stays open.
        Return Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(Assistent, "btnAbbrechen").Focus())
    End Function

    <Fact>
    Public Sub Neue_freie_Suche_im_Assistenten()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            ' Both documents are from 2020; only the "47" filter separates them.
            Ablegen(archiv, "4711", New Date(2020, 5, 17), "a")
            Ablegen(archiv, "5000", New Date(2020, 5, 17), "b")
            Dim meldungen As List(Of String) = Nothing
            Dim gezeigt As New List(Of String)
            Dialoge.Einstellungsfenster(host,
                Sub(f)
                    Dim reiter = Dialoge.Element(Of TabControl)(f, "TabControl1")
                    reiter.SelectedTab = reiter.TabPages("TabStatistiken")
                    Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btStatitikNeu").PerformClick(),
                        Sub(w)
                            If TypeOf w Is FrmWizStatistikOpener Then
                                Dialoge.Element(Of RadioButton)(w, "RbFreieDokumentSuche").Checked = True
                                Dialoge.Element(Of Button)(w, "btSpeichern").PerformClick()
                            ElseIf TypeOf w Is FrmWizBerichtFreieWahl Then
                                Dim weiter = Dialoge.Element(Of Button)(w, "btnWeiter")
                                ' The first Weiter leads to the page where archive and name are
                                ' entered.
                                weiter.PerformClick()
                                ' The archive first, then the name
                                Dialoge.Element(Of ComboBox)(w, "cmbArchiveDb").SelectedItem = "Ablage"
                                ' Offen is new here, so the captions NameEingeben returns are not
                                ' needed.
                                NameEingeben(w, "Offen")
                                weiter.PerformClick()
                                Dialoge.Element(Of ComboBox)(w, "cmbDokumentenklasse").SelectedItem = "Rechnung"
                                Dim alle = Dialoge.Element(Of ListBox)(w, "lstAlleSchlagwoerter")
                                ' The two keywords are moved one at a time from all keywords to
                                ' the chosen list, in the order they become grid rows later.
                                For Each feld As String In {"Kundennummer", "Datum"}
                                    alle.SelectedItem = feld
                                    Dialoge.Element(Of Button)(w, "btLinksRechts").PerformClick()
                                Next
                                ' An entry of the chosen list is selected before moving on, as the
                                ' edit run below does too.
                                Dialoge.Element(Of ListBox)(w, "lstgewaehlteSchlagwoerter").SelectedIndex = 0
                                weiter.PerformClick()
                                Dim typen = Dialoge.Element(Of DataGridView)(w, "DgvSpaltenTyp")
                                ' The rows follow the chosen keywords: Zahl for Kundennummer,
                                ' Datum for Datum, saved as 1 and 2.
                                typen.Rows(0).Cells(1).Value = "Zahl"
                                typen.Rows(1).Cells(1).Value = "Datum"
                                weiter.PerformClick()
                                Dialoge.Element(Of ListBox)(w, "LstBoxSchlagwoerter").SelectedItem = "Kundennummer"
                                Dialoge.Element(Of TextBox)(w, "txtFilter").Text = "47"
                                ' The filter value 47 is stored for Kundennummer.
                                Dialoge.Element(Of Button)(w, "btFilterwertspeichern").PerformClick()
                                weiter.PerformClick()
                                Dialoge.Element(Of CheckBox)(w, "chkBoxSuchStatistikAktiv").Checked = True
                                Dialoge.Element(Of CheckBox)(w, "ChkDatumsFilter").Checked = True
                                Dialoge.Element(Of ComboBox)(w, "cmbDatumsfeld").SelectedItem = "Datum"
                                ' Fertig saves the ini with the active flag and the date filter on
                                ' Datum.
                                Dialoge.Element(Of Button)(w, "btnFertig").PerformClick()
                            Else
                                ' Any other window that appears is closed.
                                w.Close()
                            End If
                        End Sub)
                    Dim liste = Dialoge.Element(Of ListBox)(f, "LstKonfigurierteStatistiken")
                    ' After the wizard, the list holds the new search alone.
                    Assert.Equal({"Offen"}, liste.Items.Cast(Of String)())
                    ' Editing shows the saved column types, date filter and active flag, and Fertig keeps them
                    liste.SelectedItem = "Offen"
                    ' The edit run walks the same pages and records what each shows.
                    meldungen = Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btStatitikBearbeiten").PerformClick(),
                        Sub(w)
                            ' Windows other than the wizard are closed and not inspected.
                            If Not TypeOf w Is FrmWizBerichtFreieWahl Then w.Close() : Return
                            Dim weiter = Dialoge.Element(Of Button)(w, "btnWeiter")
                            weiter.PerformClick()
                            weiter.PerformClick()
                            Dialoge.Element(Of ListBox)(w, "lstgewaehlteSchlagwoerter").SelectedIndex = 0
                            weiter.PerformClick()
                            ' The grid's type cells show the saved column types, one per chosen
                            ' keyword.
                            gezeigt.AddRange(Dialoge.Element(Of DataGridView)(w, "DgvSpaltenTyp").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
                            weiter.PerformClick()
                            weiter.PerformClick()
                            gezeigt.Add(Dialoge.Element(Of ComboBox)(w, "cmbDatumsfeld").Text)
                            gezeigt.Add(CStr(Dialoge.Element(Of CheckBox)(w, "chkBoxSuchStatistikAktiv").Checked))
                            ' Fertig saves again; the wizard is closed if it is still open.
                            Dialoge.Element(Of Button)(w, "btnFertig").PerformClick()
                            If w.Visible Then w.Close()
                        End Sub)
                    f.Close()
                End Sub)
            ' Editing raises exactly one message, with caption "Suchstatistik Erstellen".
            Assert.Equal({"Suchstatistik Erstellen"}, meldungen)
            ' Zahl and Datum from the grid, then the date field and the active flag, in recorded
            ' order.
            Assert.Equal({"Zahl", "Datum", "Datum", "True"}, gezeigt)
            ' Only Offen.ini is in the user path, so no other file was written.
            Assert.Equal({"Offen.ini"}, Directory.GetFiles(info.CobraServerBenutzerPfad).Select(Function(d) Path.GetFileName(d)))
            Dim gespeichert As New IniSearch(info.CobraServerBenutzerPfad & "Offen.ini", info.SystemLogfad)
            ' The types chosen in the grid are saved as Kundennummer=1 and Datum=2.
            Assert.Equal("Kundennummer=1#Datum=2", gespeichert.SPALTENTYPEN)
            Assert.Equal("Datum", gespeichert.DATUMSFELD)
            ' The active checkbox becomes the Enabled flag of the host's single search item.
            Assert.True(host.Einstellungen.SearchItemCollection.SearchItems.Single().Enabled)

            ' Query runs the saved search: it finds the document of the year whose customer number starts with 47
            Dim helper As New velbenorHelper(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
            Dim ergebnis As QueryResult = helper.GetQuery(info.CobraServerBenutzerPfad & "Offen.ini", Nothing, New Date(2020, 1, 1), New Date(2020, 12, 31), Nothing, Nothing)
            ' 5000 is dropped by the "47" filter, so only 4711 is found.
            Assert.Equal(4711, ergebnis.SearchResultItems.Single().GetValue("Kundennummer"))
        End Using
    End Sub

    <Fact>
    Public Sub Neue_Cobra_Suche_im_Assistenten()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            Dim gesehen As New List(Of String)
            Dialoge.Einstellungsfenster(host,
                Sub(f)
                    ' Two saved searches, and a document field after the settings' CONFIG section
                    Suche(info, "Offen", IniEnum.AwlInoxSearch.FreieEingabe)
                    Suche(info, "Alt", IniEnum.AwlInoxSearch.FreieEingabe)
                    Dim einstellungen As New IniSettings(info.IniInxSettings, info.SystemLogfad)
                    Dim konfiguration As New SearchItemConf(info, einstellungen)
                    ' Mirrors the ini files into the host's settings, as the wizard would.
                    konfiguration.SeachItemsSpeichern(konfiguration.SearchInisInSearchItemsUmbauen(konfiguration.IniDateiListeLesen(info.CobraServerBenutzerPfad, mdlGlobaleVariablen.IniDateiListe)))
                    einstellungen.USERCHANGED = Beispiel.Host.Benutzerkuerzel
                    ' Sets the full caption of the document field that the wizard's document field
                    ' list can offer.
                    einstellungen.GetSetDokfeld("ADRESSEN\DOKUMENT", IniEnum.DocKey.FIELDFULLCAPTION, IniEnum.eGetSetMode.SetMode, "Adressen.Dokument")
                    Dim reiter = Dialoge.Element(Of TabControl)(f, "TabControl1")
                    reiter.SelectedTab = reiter.TabPages("TabStatistiken")
                    Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btStatitikNeu").PerformClick(),
                        Sub(w)
                            If TypeOf w Is FrmWizStatistikOpener Then
                                ' Choosing the address-field search leads to that wizard instead
                                ' of the free one.
                                Dialoge.Element(Of RadioButton)(w, "rbcobraDokumentSuche").Checked = True
                                Dialoge.Element(Of Button)(w, "btSpeichern").PerformClick()
                            ElseIf TypeOf w Is FrmWizBerichtCobraSuche Then
                                Dim weiter = Dialoge.Element(Of Button)(w, "btnWeiter")
                                weiter.PerformClick()
                                ' The archive first, then a name that is taken, then a new one
                                Dialoge.Element(Of ComboBox)(w, "cmbArchiveDb").SelectedItem = "Ablage"
                                ' The taken name raises a message captioned "Bezeichnung", and the
                                ' name box stays enabled.
                                gesehen.AddRange(NameEingeben(w, "Offen"))
                                gesehen.Add(CStr(Dialoge.Element(Of TextBox)(w, "txtBezeichnung").Enabled))
                                ' Kunde is free, so the search is saved under that name.
                                NameEingeben(w, "Kunde")
                                weiter.PerformClick()
                                Dialoge.Element(Of ComboBox)(w, "cmbDokumentenklasse").SelectedItem = "Rechnung"
                                Dialoge.Element(Of ListBox)(w, "lstAlleSchlagwoerter").SelectedItem = "Kundennummer"
                                Dialoge.Element(Of Button)(w, "btLinksRechts").PerformClick()
                                Dialoge.Element(Of ListBox)(w, "lstgewaehlteSchlagwoerter").SelectedIndex = 0
                                weiter.PerformClick()
                                weiter.PerformClick()
                                ' The document field box is fetched before the last Weiter and
                                ' used only after the first Fertig.
                                Dim feld = Dialoge.Element(Of ComboBox)(w, "cmbDokumentenfeld")
                                weiter.PerformClick()
                                ' Fertig without a document field saves nothing and keeps the wizard open
                                gesehen.AddRange(Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(w, "btnFertig").PerformClick()))
                                gesehen.Add(CStr(w.Visible))
                                gesehen.Add(CStr(File.Exists(info.CobraServerBenutzerPfad & "Kunde.ini")))
                                ' The first offered document field is picked, if any, before
                                ' Fertig is pressed again.
                                If feld.Items.Count > 0 Then feld.SelectedIndex = 0
                                Dialoge.Element(Of Button)(w, "btnFertig").PerformClick()
                                If w.Visible Then w.Close()
                            Else
                                w.Close()
                            End If
                        End Sub)
                    f.Close()
                End Sub)
            ' Recorded in order: the name message, the box still enabled, the Fertig message, the
            ' wizard still visible, and no file yet.
            Assert.Equal({"Bezeichnung", "True", "Hinweis", "True", "False"}, gesehen)
            ' Saved under the name typed after the archive was chosen
            Assert.Equal({"Alt.ini", "Kunde.ini", "Offen.ini"}, Directory.GetFiles(info.CobraServerBenutzerPfad).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(d) d))
            Dim gespeichert As New IniSearch(info.CobraServerBenutzerPfad & "Kunde.ini", info.SystemLogfad)
            ' Only the one keyword moved to the chosen list is saved as a list field.
            Assert.Equal("Kundennummer", gespeichert.LISTFIELDS)
            ' The real field name is the one whose full caption was set to Adressen.Dokument
            ' before the wizard ran.
            Assert.Equal("ADRESSEN\DOKUMENT", gespeichert.CobraDokTabelleReal)
            Assert.Contains("Kunde", host.Einstellungen.SearchItemCollection.SearchItems.Select(Function(t) t.Caption))
        End Using
    End Sub

    <Fact>
    Public Sub Treffer_versenden()
        Using ordner As New TestOrdner
            Dim datei As String = ordner.Datei("rechnung.txt")
            File.WriteAllText(datei, "Rechnung 4711")
            ' As ExecuteMenuItem builds the mail window
            Dim win As New Mailing.MailSender
            ' The attachment path, an empty subject and both titles are set before the window is
            ' shown.
            win.DateiPfadfüerAnhang(datei)
            win.SetBetreffInput("")
            win.SetTitel("Datei senden: rechnung.txt", "Datei senden: rechnung.txt")
            Dim meldungen As New List(Of String)
            ' The mail window runs while the mail server listens, and the returned text is the
            ' mail it received.
            Dim mail As String = Postfach.EineMailEmpfangen(Sub() Dialoge.Bedienen(Sub() win.ShowDialog(),
                Sub(f)
                    ' Any other window is recorded by the text of its controls and closed; the
                    ' test expects none, so a send error would show up here.
                    If Not TypeOf f Is Mailing.MailSender Then meldungen.Add(f.Controls.Cast(Of Control)().Aggregate("", Function(t, c) t & c.Text)) : f.Close() : Return
                    Dialoge.Element(Of TextBox)(f, "txtVon").Text = "anna@example.org"
                    Dialoge.Element(Of TextBox)(f, "txtAn").Text = "kunde@example.org"
                    ' Sending and then closing ends the modal dialog so Bedienen and the mail
                    ' server can return.
                    Dialoge.Element(Of Button)(f, "btSenden").PerformClick()
                    f.Close()
                End Sub))
            Assert.Empty(meldungen)
            ' The recipient and the attachment's file name must appear in the received mail.
            Assert.Contains("kunde@example.org", mail)
            Assert.Contains("rechnung.txt", mail)
        End Using
    End Sub

End Class
