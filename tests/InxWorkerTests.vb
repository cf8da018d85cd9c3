''' <summary>
''' The archive client against the archive server replacement
''' </summary>
Public Class InxWorkerTests

    <Fact>
    Public Sub Anmeldung_und_Listen()
        Using archiv As New Archiv
            ' Worker() uses the accepted login; Worker("falsch") below uses a wrong password
            ' against the same server.
            Dim worker = archiv.Worker()
            ' A known user with an empty second argument is reported as present.
            Assert.True(worker.UserVorhanden("archivar", ""))
            Assert.Equal({"Ablage", "Alt"}, worker.GetArchives())
            Assert.Equal({"Rechnung", "Brief"}, worker.GetDocumentClasses("Ablage"))
            ' Keywords come back in the order the archive defines them.
            Assert.Equal({"Kennung", "Kundennummer", "Datum", "Betrag"}, worker.GetKeyWordsOnly("Ablage", "Rechnung"))
            Assert.Equal({"archivar", "leser"}, worker.GetUserListNurName(""))
            Assert.NotEmpty(worker.GetVersion())
            ' The licence server always refuses
            Assert.Throws(Of InvalidOperationException)(Function() worker.GetLizenzen())

            ' With a wrong password, UserVorhanden answers False and listing archives throws
            ' InvalidOperationException.
            Dim falsch = archiv.Worker("falsch")
            Assert.False(falsch.UserVorhanden("archivar", ""))
            Assert.Throws(Of InvalidOperationException)(Function() falsch.GetArchives())
        End Using
    End Sub

    <Fact>
    Public Sub Ablegen_suchen_und_abrufen()
        Using archiv As New Archiv
            Dim worker = archiv.Worker()
            Dim datei As String = archiv.Ordner.Datei("rechnung 1.pdf")
            ' 200000 bytes in a repeating 0..250 pattern, compared byte for byte after retrieval.
            Dim inhalt As Byte() = Enumerable.Range(0, 200000).Select(Function(i) CByte(i Mod 251)).ToArray()
            File.WriteAllBytes(datei, inhalt)
            ' Keywords are given as Class#Field=Value# per field; the date uses the current
            ' culture's ToString, which the search below reads back in a day#month#year range.
            Assert.True(worker.createBinaryDocument(datei, "Ablage", "Rechnung#Kundennummer=K-4711#Rechnung#Datum=" & New Date(2020, 5, 17).ToString() & "#Rechnung#Betrag=12,50#", "Volltext"))
            Assert.True(worker.createBinaryDocument(datei, "Ablage", "Brief#Kundennummer=K-4711#", ""))
            ' An unknown archive makes the call return False instead of throwing.
            Assert.False(worker.createBinaryDocument(datei, "Unbekannt", "Brief#Kundennummer=1#", ""))

            ' By identifier: starts with, in the class asked for
            Dim ids = worker.SearchDocument("Ablage", "@Rechnung#Kundennummer#k-47", "@Rechnung#Kundennummer", "IRLIKE")
            Assert.Equal({"1"}, ids.Select(Function(d) d.ID))
            ' 4711 is not at the start of K-4711, so IRLIKE finds nothing while ILIKE on the next
            ' line finds it inside the value.
            Assert.Empty(worker.SearchDocument("Ablage", "@Rechnung#Kundennummer#4711", "", "IRLIKE"))
            Assert.Single(worker.SearchDocument("Ablage", "@Rechnung#Kundennummer#4711", "", "ILIKE"))

            ' Alternatives on one field, a date range on another
            Dim treffer = worker.SearchDocumentExt("Ablage", "DK:Rechnung#Kundennummer#X#DK:Rechnung#Kundennummer#K-4711#DK:Rechnung#Datum#IGT:01#01#2020=IST:31#12#2020", "DK:Rechnung#Betrag#DK:Rechnung#Kundennummer", "ILIKE")
            Assert.Single(treffer)
            ' Keywords and values each end with vbCr and follow the order of the requested result
            ' fields, Betrag before Kundennummer.
            Assert.Equal("Betrag" & vbCr & "Kundennummer" & vbCr, treffer(0).Keywords)
            Assert.Equal("12,50" & vbCr & "K-4711" & vbCr, treffer(0).Text)
            ' IGT with 17.05.2020 excludes the document dated exactly that day, so the lower bound
            ' is strict.
            Assert.Empty(worker.SearchDocumentExt("Ablage", "DK:Rechnung#Datum#IGT:17#05#2020", "", "ILIKE"))

            ' The '#'-separated properties of a hit are turned into an object with file name,
            ' extension, ID and GUID.
            Dim eigenschaften = worker.GetDocumentPropertyClassBuilder(treffer(0).Properties.Split("#"c).ToList())
            Assert.Equal("rechnung 1.pdf", eigenschaften.Dateiname)
            Assert.Equal("pdf", eigenschaften.Dateiextension)
            Assert.Equal("1", eigenschaften.InxDokID)
            Assert.Equal(eigenschaften.InxDokGuid, worker.GetDocumentPropertiesClass("Ablage", 1).InxDokGuid)

            ' The document is written into the Abruf folder under the archive's test folder and
            ' must match the stored bytes.
            Dim abgerufen As String = worker.GetDokument("Ablage", 1)
            Assert.Equal(inhalt, File.ReadAllBytes(abgerufen))
            Assert.StartsWith(archiv.Ordner.Datei("Abruf"), abgerufen)
            Assert.Equal("1", worker.GetIdFromGuid("Ablage", eigenschaften.InxDokGuid))
            Assert.Equal(inhalt, File.ReadAllBytes(worker.GetDokument("Ablage", Guid.Parse(eigenschaften.InxDokGuid))))
            ' Archive Alt holds no document 1, so retrieval throws.
            Assert.Throws(Of InvalidOperationException)(Function() worker.GetDokument("Alt", 1))
        End Using
    End Sub

End Class
