Imports System.IO
Imports System.ServiceModel
Imports DrataNo.ServiceReference1

Namespace DrataNo

    ''' <summary>
    ''' Client of the archive server: every archive call of the add-in goes through this class.
    ''' The server answers with plain strings: one record a line, the fields of a record joined by
    ''' Constants.Separator, each field URL-encoded; a refusal starts with "ERROR:".
    ''' </summary>
    Public Class InxWorker

        Public Class Documents
            Public Property ID As String
        End Class

        ''' <summary>
        ''' A search hit: Keywords holds the names of the requested fields, Text their values, each
        ''' ended by a carriage return; Properties the values of Constants.DokProperties in their
        ''' order, joined by "#".
        ''' </summary>
        Public Class DocumentsExt
            Public Property ID As String
            Public Property Keywords As String
            Public Property Text As String
            Public Property Properties As String
        End Class

        Public Class DokProperties
            Public Property InxDokID As String
            Public Property ComputernameUsername As String
            Public Property Computername As String
            Public Property DateiablageDatum As String
            Public Property InternervelbenorWert As String
            Public Property InxDokGuid As String
            Public Property Dateiname As String
            Public Property Dateiextension As String
        End Class

        Private Const FehlerKennung As String = "ERROR:"

        ''' <summary>
        ''' Folder below which fetched documents are written
        ''' </summary>
        Public Property DllRootPfad As String = Path.Combine(Path.GetTempPath(), "VelbenorData")

        Private ReadOnly _Dienst As IvelbenorService
        Private ReadOnly _Auth As String
        Private ReadOnly _Geraet As String
        Private ReadOnly _LogPfad As String
        Private _Session As String

        Public Sub New(Server As String, Port As String, User As String, Passwort As String, LogPfad As String, ClientName As String)
            Dim binding As New BasicHttpBinding()
            binding.MaxReceivedMessageSize = Integer.MaxValue
            binding.ReaderQuotas.MaxStringContentLength = Integer.MaxValue
            If Not Server.Contains("://") Then Server = "http://" & Server
            Dim adresse As New EndpointAddress(Server & ":" & Port & "/velbenorService")
            Dim fabrik As New ChannelFactory(Of IvelbenorService)(binding, adresse)
            _Dienst = fabrik.CreateChannel()
            _Auth = User & Constants.Separator & Passwort
            _Geraet = ClientName & Constants.Separator & Environment.MachineName & Constants.Separator & Environment.UserName
            _LogPfad = LogPfad
        End Sub

#Region "Anfragen"

        Public Function GetVersion() As String
            Return OhneFensterKontext(Function() _Dienst.GetVersion())
        End Function

        Public Function GetLizenzen() As List(Of String)
            Return Werte(Anfrage(Function(s) _Dienst.GetLicences(_Auth, s)))
        End Function

        Public Function GetArchives() As List(Of String)
            Return Werte(Anfrage(Function(s) _Dienst.GetArchives(_Auth, s)))
        End Function

        Public Function GetDocumentClasses(Archiv As String) As List(Of String)
            Return Werte(Anfrage(Function(s) _Dienst.GetDocumentClasses(_Auth, s, Archiv)))
        End Function

        ''' <summary>
        ''' Names of the keywords of a document class
        ''' </summary>
        Public Function GetKeyWordsOnly(Archiv As String, Dokumentenklasse As String) As List(Of String)
            Dim liste As New List(Of String)
            For Each satz As String() In Saetze(Anfrage(Function(s) _Dienst.GetKeyWords(_Auth, s, Archiv)))
                If satz(0) = Dokumentenklasse Then liste.Add(satz(1))
            Next
            Return liste
        End Function

        Public Function GetUserListNurName(Archiv As String) As List(Of String)
            Return Werte(Anfrage(Function(s) _Dienst.GetUserlist(_Auth, s, Archiv)))
        End Function

        ''' <summary>
        ''' True when the login of this worker is accepted and the user is listed in the archive
        ''' ("" for every archive)
        ''' </summary>
        Public Function UserVorhanden(User As String, Archiv As String) As Boolean
            Try
                Return GetUserListNurName(Archiv).Contains(User)
            Catch ex As Exception
                LogSchreiben("UserVorhanden " & User & ": " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Documents whose keywords match the search string (terms "DK:" or "@" class "#" field "#"
        ''' value); Methode ILIKE matches a part, IRLIKE the beginning
        ''' </summary>
        Public Function SearchDocument(Archiv As String, Suchstring As String, Rueckgabefelder As String, Methode As String) As List(Of Documents)
            Dim liste As New List(Of Documents)
            For Each satz As String() In Saetze(Anfrage(Function(s) _Dienst.Search(_Auth, s, Archiv, Suchstring, Rueckgabefelder, False, Methode)))
                liste.Add(New Documents With {.ID = satz(0)})
            Next
            Return liste
        End Function

        Public Function SearchDocumentExt(Archiv As String, Suchstring As String, Rueckgabefelder As String, Methode As String) As List(Of DocumentsExt)
            Dim liste As New List(Of DocumentsExt)
            For Each satz As String() In Saetze(Anfrage(Function(s) _Dienst.SearchExt(_Auth, s, Archiv, Suchstring, Rueckgabefelder, False, Methode)))
                ' ID, properties, then name and value of each requested field
                Dim felder As String() = satz.Skip(2).ToArray()
                liste.Add(New DocumentsExt With {
                    .ID = satz(0),
                    .Properties = satz(1),
                    .Keywords = Zeilen(felder.Where(Function(f, i) i Mod 2 = 0)),
                    .Text = Zeilen(felder.Where(Function(f, i) i Mod 2 = 1))})
            Next
            Return liste
        End Function

        ''' <summary>
        ''' Builds the properties from their values in the order of Constants.DokProperties
        ''' </summary>
        Public Function GetDocumentPropertyClassBuilder(Werte As List(Of String)) As DokProperties
            If Werte Is Nothing OrElse Werte.Count < Constants.DokProperties.NichtDefiniert Then Return Nothing
            Return New DokProperties With {
                .InxDokID = Werte(Constants.DokProperties.InxDokID),
                .ComputernameUsername = Werte(Constants.DokProperties.ComputernameUsername),
                .Computername = Werte(Constants.DokProperties.Computername),
                .DateiablageDatum = Werte(Constants.DokProperties.DateiablageDatum),
                .InternervelbenorWert = Werte(Constants.DokProperties.InternervelbenorWert),
                .InxDokGuid = Werte(Constants.DokProperties.InxDokGuid),
                .Dateiname = Werte(Constants.DokProperties.Dateiname),
                .Dateiextension = Werte(Constants.DokProperties.Dateiextension)}
        End Function

        Public Function GetDocumentPropertiesClass(Archiv As String, DokumentId As Integer) As DokProperties
            Return GetDocumentPropertyClassBuilder(Saetze(Anfrage(Function(s) _Dienst.GetDocumentProperties(_Auth, s, Archiv, CStr(DokumentId))))(0).ToList())
        End Function

        ''' <summary>
        ''' The document's ID, Nothing when the archive holds no document with this GUID
        ''' </summary>
        Public Function GetIdFromGuid(Archiv As String, DokGuid As String) As String
            Try
                Return Werte(Anfrage(Function(s) _Dienst.GetID(_Auth, s, Archiv, DokGuid)))(0)
            Catch ex As InvalidOperationException
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Fetches a document into a folder below DllRootPfad and returns the file's path
        ''' </summary>
        Public Function GetDokument(Archiv As String, DokumentId As Integer) As String
            Dim eigenschaften As DokProperties = GetDocumentPropertiesClass(Archiv, DokumentId)
            ' The content comes as Base64 text, not URL-encoded
            Dim inhalt As String = Anfrage(Function(s) _Dienst.GetDocumentBinary(_Auth, s, Archiv, CStr(DokumentId)))
            Dim ordner As String = Path.Combine(DllRootPfad, CStr(DokumentId))
            Directory.CreateDirectory(ordner)
            Dim datei As String = Path.Combine(ordner, eigenschaften.Dateiname)
            File.WriteAllBytes(datei, Convert.FromBase64String(inhalt))
            Return datei
        End Function

        Public Function GetDokument(Archiv As String, DokGuid As Guid) As String
            Return GetDokument(Archiv, CInt(GetIdFromGuid(Archiv, DokGuid.ToString())))
        End Function

        ''' <summary>
        ''' Stores a file in the archive with its keywords (class "#" field "=" value "#" ...)
        ''' </summary>
        Public Function createBinaryDocument(Dateiname As String, Archiv As String, Schlagworte As String, Volltext As String) As Boolean
            Try
                Dim name As String = Path.GetFileName(Dateiname)
                Dim inhalt As String = Convert.ToBase64String(File.ReadAllBytes(Dateiname))
                Anfrage(Function(s) _Dienst.SendFile(_Auth, s, name, inhalt, False))
                Anfrage(Function(s) _Dienst.SendFileFromFolderToArchive(_Auth, s, Archiv, name, Schlagworte, Volltext))
                Return True
            Catch ex As Exception
                LogSchreiben("createBinaryDocument " & Dateiname & ": " & ex.Message)
                Return False
            End Try
        End Function

#End Region

#Region "Hilfsfunktionen"

        ''' <summary>
        ''' Logs in once with SayHello, then makes the call with the session; a refusal throws
        ''' </summary>
        Private Function Anfrage(Aufruf As Func(Of String, String)) As String
            If _Session Is Nothing Then _Session = Pruefen(OhneFensterKontext(Function() _Dienst.SayHello(_Auth, _Geraet)))
            Return Pruefen(OhneFensterKontext(Function() Aufruf(_Session)))
        End Function

        ''' <summary>
        ''' Mono's WCF client completes a call through the synchronization context of the calling
        ''' thread; on a window's thread, which waits for the reply, that never happens. So the call
        ''' runs without it.
        ''' </summary>
        Private Shared Function OhneFensterKontext(Aufruf As Func(Of String)) As String
            Dim kontext As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
            Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
            Try
                Return Aufruf()
            Finally
                Threading.SynchronizationContext.SetSynchronizationContext(kontext)
            End Try
        End Function

        Private Function Pruefen(Antwort As String) As String
            If Antwort.StartsWith(FehlerKennung) Then
                LogSchreiben(Antwort)
                Throw New InvalidOperationException(Antwort.Substring(FehlerKennung.Length))
            End If
            Return Antwort
        End Function

        Private Function Saetze(Antwort As String) As List(Of String())
            Dim liste As New List(Of String())
            For Each zeile As String In Antwort.Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
                liste.Add(zeile.Split(Constants.Separator.ToCharArray()).Select(Function(f) Uri.UnescapeDataString(f)).ToArray())
            Next
            Return liste
        End Function

        ''' <summary>
        ''' The first field of every record
        ''' </summary>
        Private Function Werte(Antwort As String) As List(Of String)
            Return Saetze(Antwort).Select(Function(satz) satz(0)).ToList()
        End Function

        Private Shared Function Zeilen(Werte As IEnumerable(Of String)) As String
            Return String.Concat(Werte.Select(Function(w) w & vbCr))
        End Function

        Private Sub LogSchreiben(Text As String)
            Try
                Directory.CreateDirectory(_LogPfad)
                File.AppendAllText(Path.Combine(_LogPfad, "InxWorker.log"), Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & Text & vbCrLf)
            Catch
            End Try
        End Sub

#End Region

    End Class

End Namespace
