Imports Cobra.Common.DocumentManagement
Imports SelriRix

''' <summary>
''' Configure a document field, store documents in it and open them (jobs 6 to 9 and 13)
''' </summary>
Public Class DokumentTests

    ''' <summary>
    ''' The host talks to the in-process archive with the same user and password as the data file;
    ''' the host comes back through ByRef because the tests need it as well as its system info.
    ''' </summary>
    Private Shared Function Umgebung(archiv As Archiv, ordner As TestOrdner, ByRef host As Beispiel.Host) As ZalbefenSysinfo
        host = New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
        Dim info As ZalbefenSysinfo = host.Systeminfo()
        Return info
    End Function

    ''' <summary>
    ''' The wizard from the settings window: archive, class, identifier, the host's keywords Kundennummer
    ''' and ADRESSEN.BELEGDATUM mapped to the archive's Kundennummer and Datum
    ''' </summary>
    Private Shared Sub FeldKonfigurieren(host As Beispiel.Host)
        ' Einstellungsfenster hands only the settings window to this lambda and closes every other
        ' window.
        Dialoge.Einstellungsfenster(host,
            Sub(f)
                Dim reiter = Dialoge.Element(Of TabControl)(f, "TabControl1")
                reiter.SelectedTab = reiter.TabPages("TabDokfelder")
                Dim felder = Dialoge.Element(Of ListBox)(f, "lstBoxCobraTabellen")
                Assert.Equal({"Adressen.Dokument"}, felder.Items.Cast(Of String)())
                felder.SelectedIndex = 0
                ' This nested Bedienen call raises the depth, so only its timer serves the wizard
                ' while the outer call's timer stays idle; any window other than the wizard is
                ' closed.
                Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btDokWizard").PerformClick(),
                    Sub(w)
                        If Not TypeOf w Is frmWizDokKlass Then w.Close() : Return
                        Dim weiter = Dialoge.Element(Of Button)(w, "btnWeiter")
                        ' The first Next leaves the start page, and each later choice is followed
                        ' by Next; the archive is chosen before the class because the class list
                        ' depends on the archive.
                        weiter.PerformClick()
                        Dialoge.Element(Of ComboBox)(w, "cmbArchiveDb").SelectedItem = "Ablage"
                        weiter.PerformClick()
                        Dialoge.Element(Of ComboBox)(w, "cmbDokumentenklasse").SelectedItem = "Rechnung"
                        weiter.PerformClick()
                        Dialoge.Element(Of ComboBox)(w, "cmbIdentifierWaehlen").SelectedItem = "Kennung"
                        weiter.PerformClick()
                        Dim raster = Dialoge.Element(Of DataGridView)(w, "GridViewSchlagwoerter")
                        ' Rechnung has the fields Kennung, Kundennummer, Datum and Betrag; with
                        ' Kennung taken as the identifier, the grid is left with the other three
                        ' in this order.
                        Assert.Equal({"Kundennummer", "Datum", "Betrag"}, raster.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                        ' Row 0 (Kundennummer) maps to the host keyword and row 1 (Datum) to a
                        ' host field; Betrag stays unmapped, so edit mode later shows an empty
                        ' cell for it.
                        raster.Rows(0).Cells(1).Value = "KW~.DokumentFeld.Kundennummer"
                        raster.Rows(1).Cells(1).Value = "ADRESSEN.BELEGDATUM"
                        Dialoge.Element(Of Button)(w, "btnFertig").PerformClick()
                    End Sub)
                ' The tab shows the field's details and its buttons
                felder.SelectedIndex = -1
                ' Going from -1 back to 0 counts as a selection change, so the tab reloads the
                ' details of the field the wizard has just saved.
                felder.SelectedIndex = 0
                Assert.Contains("Rechnung", Dialoge.Element(Of TextBox)(f, "txtFeldInfos").Text)
                Assert.True(Dialoge.Element(Of Button)(f, "btDokConBearbeiten").Enabled)
                ' Closing the settings window lets the ShowConfigDialog action return, which ends
                ' Einstellungsfenster.
                Dialoge.Element(Of Button)(f, "btSchliessen").PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub Feld_konfigurieren_ablegen_und_oeffnen()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As Beispiel.Host = Nothing
            Dim info As ZalbefenSysinfo = Umgebung(archiv, ordner, host)
            FeldKonfigurieren(host)
            ' AddDocument's first step: the settings ini is made anew from the host's text
            info.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.read)
            ' The settings are read from the ini that was just rebuilt from the host's text.
            Dim ini As New IniSettings(info.IniInxSettings, info.SystemLogfad)
            ' The ini keys the field in upper case with a backslash, while the list shows it as
            ' Adressen.Dokument.
            Assert.Equal("Ablage", ini.GetSetDokfeld("ADRESSEN\DOKUMENT", IniEnum.DocKey.ARCHIVDB, IniEnum.eGetSetMode.GetMode))

            ' Edit mode restores the saved choices, every keyword mapping included
            Dim gezeigt As New List(Of String)
            ' The #editdokclass suffix on the field name opens the wizard in edit mode.
            Dialoge.Bedienen(Sub() Call New frmWizDokKlass("Adressen.Dokument#editdokclass", ini, info).ShowDialog(),
                Sub(w)
                    gezeigt.Add(Dialoge.Element(Of ComboBox)(w, "cmbDokumentenklasse").Text)
                    gezeigt.Add(Dialoge.Element(Of ComboBox)(w, "cmbIdentifierWaehlen").Text)
                    ' Concatenating with "" turns an empty cell into "" rather than Nothing, which
                    ' is the fifth expected entry, for Betrag.
                    gezeigt.AddRange(Dialoge.Element(Of DataGridView)(w, "GridViewSchlagwoerter").Rows.Cast(Of DataGridViewRow)().Select(Function(r) "" & CStr(r.Cells(1).Value)))
                    ' Another archive whose first class is named like the chosen identifier
                    Try
                        ' If the switch throws, the exception's type name lands in the list and
                        ' the assertion below fails.
                        Dialoge.Element(Of ComboBox)(w, "cmbArchiveDb").SelectedItem = "Alt"
                    Catch ex As Exception
                        gezeigt.Add(ex.GetType().Name)
                    End Try
                    gezeigt.AddRange(Dialoge.Element(Of ComboBox)(w, "cmbDokumentenklasse").Items.Cast(Of String)())
                    w.Close()
                End Sub)
            ' After the switch to Alt, the class list must hold only Akte.
            Assert.Equal({"Rechnung", "Kennung", "KW~.DokumentFeld.Kundennummer", "ADRESSEN.BELEGDATUM", "", "Akte"}, gezeigt)

            ' Store as AddDocument does, with the host's keyword values
            Dim datei As String = ordner.Datei("brief.txt")
            File.WriteAllText(datei, "Inhalt des Briefs")
            ' The identifier kind 0 is made of a GUID and the document field, joined with |; kinds
            ' 1 and 3 below use the archive ID or the compact GUID, each with the archive name.
            Dim kennung As String = "0|" & Guid.NewGuid().ToString() & "|ADRESSEN\DOKUMENT"
            Dim helper As New velbenorHelper(info, ini)
            ' Keyword definitions 0 and 1 follow the wizard's two mappings; the host field is
            ' named with # instead of the dot used in the wizard.
            Dim schlagwort As New DmsKeyword With {.KeywordDef = host.Einstellungen.DocumentFieldInfos(0).DmsKeywordDefs(0), .KeywordName = "Kundennummer", .KeywordValue = "4711"}
            Dim datum As New DmsKeyword With {.KeywordDef = host.Einstellungen.DocumentFieldInfos(0).DmsKeywordDefs(1), .KeywordName = "ADRESSEN#BELEGDATUM", .KeywordValue = CStr(New Date(2020, 5, 17))}
            Assert.True(helper.AddDokumentBinary(datei, "ADRESSEN\DOKUMENT", kennung, IniEnum.DokumentenQuellen.Dokument, {schlagwort, datum}))

            ' This searches the Rechnung class of Ablage for Kundennummer 4711 and asks for
            ' Kennung and Datum, each returned followed by vbCr; for example, the GUID identifier
            ' then CR, then the date text then CR.
            Dim treffer = archiv.Worker().SearchDocumentExt("Ablage", "@Rechnung#Kundennummer#4711", "@Rechnung#Kennung#@Rechnung#Datum", "ILIKE")
            Assert.Equal(kennung & vbCr & CStr(New Date(2020, 5, 17)) & vbCr, treffer.Single().Text)

            ' An archive link from the clipboard is checked against the archive
            Dim guidN As String = Guid.Parse(treffer(0).Properties.Split("#"c)(5)).ToString("N")
            ' The link parts are separated by ChrW(247).
            Clipboard.SetText("WEBLINK-PREFIX" & ChrW(247) & "Archiv=Ablage" & ChrW(247) & "UID=" & guidN)
            Dim link As New FennevexWebLinkZerlegen
            Assert.True(link.gueltigerLinkVorhanden)
            ' A link to a document that exists gives "", and an unknown GUID gives Nothing.
            Assert.Equal("", helper.GetDokPropertiesWebLink(link.GetArchiveName, link.GetDokumentUID))
            Assert.Null(helper.GetDokPropertiesWebLink("Ablage", Guid.NewGuid().ToString("N")))

            ' Open by each kind of identifier; an identifier the archive does not hold gives no file
            For Each art As String In {kennung, "1|" & treffer(0).ID & "|Ablage", "3|" & guidN & "|Ablage"}
                ' Each of the three kinds (field GUID, archive ID and compact GUID) must bring
                ' back the same file content.
                Dim pfad As String = helper.GetDokumentFromArchiv(art)
                Assert.Equal("Inhalt des Briefs", File.ReadAllText(pfad))
            Next
            Assert.Equal("", helper.GetDokumentFromArchiv("0|" & Guid.NewGuid().ToString() & "|ADRESSEN\DOKUMENT"))
        End Using
    End Sub

    <Fact>
    Public Sub Quelle_waehlen()
        Dim quellen As New List(Of IniEnum.DokumentenQuellen)
        For Each knopf As String In {"btDatei", "btScan", "btBild", "btArchivLink", "btAbbrechen", ""}
            Dim fenster As New frmInoxScanOrFile
            ' A form is created for each button, and its chosen source is read after the dialog
            ' ends; "" closes the window without any button.
            Dialoge.Bedienen(Sub() fenster.ShowDialog(), Sub(f) If knopf = "" Then f.Close() Else Dialoge.Element(Of Button)(f, knopf).PerformClick())
            quellen.Add(fenster.AddDokumentQuelle)
        Next
        ' Closing the window counts as a cancel, the same as btAbbrechen; the lists are compared
        ' as joined name strings.
        Dim erwartet As IniEnum.DokumentenQuellen() = {IniEnum.DokumentenQuellen.Dokument, IniEnum.DokumentenQuellen.gescanntesDokument, IniEnum.DokumentenQuellen.BildDatei,
            IniEnum.DokumentenQuellen.VorhandeneDateiausArchivLink, IniEnum.DokumentenQuellen.DokumentZuordnungAbgebrochen, IniEnum.DokumentenQuellen.DokumentZuordnungAbgebrochen}
        Assert.Equal(String.Join(",", erwartet), String.Join(",", quellen))
    End Sub

    <Fact>
    Public Sub Scan_wird_als_PDF_mit_einer_Seite_je_Bild_abgelegt()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As Beispiel.Host = Nothing
            Umgebung(archiv, ordner, host)
            FeldKonfigurieren(host)
            Directory.CreateDirectory(ordner.Datei("Scanner"))
            ' Two 100×140 PNG files in the folder that the scanner stub reads stand for two
            ' scanned pages.
            For i As Integer = 1 To 2
                Using bild As New Bitmap(100, 140)
                    bild.Save(ordner.Datei("Scanner/seite" & i & ".png"), Imaging.ImageFormat.Png)
                End Using
            Next
            Environment.SetEnvironmentVariable("TWAIN32_ORDNER", ordner.Datei("Scanner"))
            ' The example's store step: source chooser, then AddDocument's scan branch
            Dim pfad As String = Nothing
            Dialoge.Bedienen(Sub() pfad = host.DokumentAblegenUndHolen(Nothing),
                Sub(f)
                    ' The source chooser gets btScan; any other window is taken to be the scan
                    ' form, which scans through its menu and then saves.
                    If TypeOf f Is frmInoxScanOrFile Then Dialoge.Element(Of Button)(f, "btScan").PerformClick() : Return
                    Dim menue = f.Controls.OfType(Of MenuStrip)().Single()
                    menue.Items("ToolStripScan").PerformClick()
                    menue.Items("ToolStripSpeichern").PerformClick()
                End Sub)
            Assert.Equal(".pdf", Path.GetExtension(pfad))
            ' \b keeps /Pages from matching, so the count is the number of page objects, one for
            ' each of the two images.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(File.ReadAllText(pfad), "/Type\s*/Page\b").Count)
        End Using
    End Sub

End Class
