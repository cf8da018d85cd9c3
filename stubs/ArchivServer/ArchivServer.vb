' Stand-in for the archive server behind IvelbenorService, which can't be had: a small working
' replacement bound to 127.0.0.1. Users, archives, document classes and their keywords come from
' archiv.ini in its data folder; documents and their keywords are stored in Dokumente\ there.
' It is also the licence server and always refuses.
Imports System.ServiceModel
Imports System.Text.RegularExpressions
Imports DrataNo
Imports tools

''' <summary>
''' The operations of IvelbenorService that InxWorker calls, under the contract's name
''' </summary>
<ServiceContract(Name:="IvelbenorService", Namespace:="http://tempuri.org/")>
Public Interface IArchivDienst
    <OperationContract> Function SayHello(Auth As String, DeviceStats As String) As String
    <OperationContract> Function GetVersion() As String
    <OperationContract> Function GetLicences(Auth As String, Session As String) As String
    <OperationContract> Function GetArchives(Auth As String, Session As String) As String
    <OperationContract> Function GetDocumentClasses(Auth As String, Session As String, Archiv As String) As String
    <OperationContract> Function GetKeyWords(Auth As String, Session As String, Archiv As String) As String
    <OperationContract> Function GetUserlist(Auth As String, Session As String, Archiv As String) As String
    <OperationContract> Function Search(Auth As String, Session As String, Archiv As String, SearchString As String, DocumentClass As String, Encryption As Boolean, ANDOROR As String) As String
    <OperationContract> Function SearchExt(Auth As String, Session As String, Archiv As String, SearchString As String, DocumentClass As String, Encryption As Boolean, ANDOROR As String) As String
    <OperationContract> Function GetDocumentProperties(Auth As String, Session As String, Archiv As String, ID As String) As String
    <OperationContract> Function GetDocumentBinary(Auth As String, Session As String, Archiv As String, DocumentID As String) As String
    <OperationContract> Function GetID(Auth As String, Session As String, Archiv As String, UID As String) As String
    <OperationContract> Function SendFile(Auth As String, Session As String, Filename As String, FileBytes As String, Append As Boolean) As String
    <OperationContract> Function SendFileFromFolderToArchive(Auth As String, Session As String, Archiv As String, Filename As String, Keywords As String, Fulltext As String) As String
End Interface

''' <summary>
''' Hosts the archive service on 127.0.0.1 and the given port; a test can host it in-process
''' </summary>
<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single, IncludeExceptionDetailInFaults:=True, UseSynchronizationContext:=False)>
Public Class ArchivDienst
    Implements IArchivDienst

    Private Const Fehler As String = "ERROR:"
    Private ReadOnly _Datenordner As String
    Private ReadOnly _Sitzungen As New Dictionary(Of String, String)
    Private _Host As ServiceHost

    Public Sub New(Datenordner As String)
        _Datenordner = Datenordner
        Directory.CreateDirectory(DokumentOrdner)
    End Sub

    Public Sub Starten(Port As Integer)
        Dim binding As New BasicHttpBinding()
        binding.MaxReceivedMessageSize = Integer.MaxValue
        binding.ReaderQuotas.MaxStringContentLength = Integer.MaxValue
        _Host = New ServiceHost(Me)
        _Host.AddServiceEndpoint(GetType(IArchivDienst), binding, "http://127.0.0.1:" & Port & "/velbenorService")
        _Host.Open()
    End Sub

    Public Sub Beenden()
        _Host.Close()
    End Sub

#Region "Daten"

    Private ReadOnly Property Datendatei As String
        Get
            Return Path.Combine(_Datenordner, "archiv.ini")
        End Get
    End Property

    Private ReadOnly Property DokumentOrdner As String
        Get
            Return Path.Combine(_Datenordner, "Dokumente")
        End Get
    End Property

    Private Function Archive() As List(Of String)
        Return tool.INI_CountSektionsByName(Datendatei, "Archiv~").Select(Function(s) s.Substring(7)).ToList()
    End Function

    Private Function Klassen(Archiv As String) As List(Of String)
        Return tool.INI_GetSektionKeyList(Datendatei, "Archiv~" & Archiv, "")
    End Function

    Private Function DokumentIds() As List(Of Integer)
        Return Directory.GetFiles(DokumentOrdner, "*.ini").Select(Function(d) CInt(Path.GetFileNameWithoutExtension(d))).OrderBy(Function(i) i).ToList()
    End Function

    Private Function DokumentIni(ID As String) As String
        Return Path.Combine(DokumentOrdner, CInt(ID) & ".ini")
    End Function

    Private Function Eigenschaft(ID As String, Name As String) As String
        Return tool.INI_Read("Eigenschaften", Name, "", DokumentIni(ID))
    End Function

    Private Function Schlagwort(ID As String, Feld As String) As String
        Return tool.INI_Read("Schlagworte", Feld, "", DokumentIni(ID))
    End Function

    ''' <summary>
    ''' The values of Constants.DokProperties in their order
    ''' </summary>
    Private Function Eigenschaften(ID As String) As List(Of String)
        Dim liste As New List(Of String)
        For Each e As Constants.DokProperties In [Enum].GetValues(GetType(Constants.DokProperties))
            If e <> Constants.DokProperties.NichtDefiniert Then liste.Add(If(e = Constants.DokProperties.InxDokID, ID, Eigenschaft(ID, e.ToString())))
        Next
        Return liste
    End Function

    Private Function Dokumente(Archiv As String) As List(Of String)
        Return DokumentIds().Select(Function(i) CStr(i)).Where(Function(i) Eigenschaft(i, "Archiv") = Archiv).ToList()
    End Function

#End Region

#Region "Antworten"

    ''' <summary>
    ''' One record a line, fields joined by Constants.Separator, each URL-encoded
    ''' </summary>
    Private Shared Function Antwort(Saetze As IEnumerable(Of IEnumerable(Of String))) As String
        Return String.Join(vbLf, Saetze.Select(Function(satz) String.Join(Constants.Separator, satz.Select(Function(f) Uri.EscapeDataString(f)))))
    End Function

    Private Shared Function Liste(Werte As IEnumerable(Of String)) As String
        Return Antwort(Werte.Select(Function(w) New String() {w}))
    End Function

    Private Function Angemeldet(Session As String) As Boolean
        Return Session IsNot Nothing AndAlso _Sitzungen.ContainsKey(Session)
    End Function

    Private Function ArchivPruefen(Session As String, Archiv As String) As String
        If Not Angemeldet(Session) Then Return Fehler & "not logged in"
        If Not Archive().Contains(Archiv) Then Return Fehler & "unknown archive " & Archiv
        Return Nothing
    End Function

#End Region

    Public Function SayHello(Auth As String, DeviceStats As String) As String Implements IArchivDienst.SayHello
        Dim teile As String() = Auth.Split(Constants.Separator.ToCharArray(), 2)
        Dim passwort As String = tool.INI_Read("Benutzer", teile(0), Nothing, Datendatei)
        If teile.Length < 2 OrElse passwort Is Nothing OrElse passwort <> teile(1) Then Return Fehler & "login refused"
        Dim session As String = Guid.NewGuid().ToString()
        _Sitzungen(session) = teile(0) & Constants.Separator & DeviceStats
        Return session
    End Function

    Public Function GetVersion() As String Implements IArchivDienst.GetVersion
        Return "ArchivServer 1.0"
    End Function

    Public Function GetLicences(Auth As String, Session As String) As String Implements IArchivDienst.GetLicences
        Return Fehler & "no licence"
    End Function

    Public Function GetArchives(Auth As String, Session As String) As String Implements IArchivDienst.GetArchives
        If Not Angemeldet(Session) Then Return Fehler & "not logged in"
        Return Liste(Archive())
    End Function

    Public Function GetDocumentClasses(Auth As String, Session As String, Archiv As String) As String Implements IArchivDienst.GetDocumentClasses
        Return If(ArchivPruefen(Session, Archiv), Liste(Klassen(Archiv)))
    End Function

    Public Function GetKeyWords(Auth As String, Session As String, Archiv As String) As String Implements IArchivDienst.GetKeyWords
        Dim saetze As New List(Of IEnumerable(Of String))
        For Each klasse As String In Klassen(Archiv)
            For Each feld As String In tool.INI_Read("Archiv~" & Archiv, klasse, "", Datendatei).Split(","c)
                saetze.Add(New String() {klasse, feld.Trim()})
            Next
        Next
        Return If(ArchivPruefen(Session, Archiv), Antwort(saetze))
    End Function

    Public Function GetUserlist(Auth As String, Session As String, Archiv As String) As String Implements IArchivDienst.GetUserlist
        If Not Angemeldet(Session) Then Return Fehler & "not logged in"
        Return Liste(tool.INI_GetSektionKeyList(Datendatei, "Benutzer", ""))
    End Function

#Region "Suche"

    ''' <summary>
    ''' Terms of a search string: "DK:" or "@", class "#" field ["#" value]; as class, field, value
    ''' </summary>
    Private Shared Function Begriffe(Suchstring As String) As List(Of String())
        Dim liste As New List(Of String())
        For Each teil As String In Regex.Split(Suchstring, "(?:^|#)(?=DK:|@)")
            If teil = String.Empty Then Continue For
            Dim felder As String() = Regex.Replace(teil, "^(DK:|@)", "").Split(New Char() {"#"c}, 3)
            liste.Add(New String() {felder(0), If(felder.Length > 1, felder(1), ""), If(felder.Length > 2, felder(2), "")})
        Next
        Return liste
    End Function

    ''' <summary>
    ''' A value with IGT:/IST: bounds (dd#MM#yyyy, joined by "=") is a date range; otherwise ILIKE
    ''' finds the value anywhere, IRLIKE at the beginning, ignoring case
    ''' </summary>
    Private Shared Function WertPasst(Gespeichert As String, Gesucht As String, Methode As String) As Boolean
        If Gesucht.StartsWith("IGT:") OrElse Gesucht.StartsWith("IST:") Then
            Dim datum As Date
            If Not Date.TryParse(Gespeichert, datum) Then Return False
            For Each grenze As String In Gesucht.Split("="c)
                Dim wert As Date = Date.ParseExact(grenze.Substring(4).Replace("#", "."), "dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture)
                If grenze.StartsWith("IGT:") AndAlso Not datum.Date > wert Then Return False
                If grenze.StartsWith("IST:") AndAlso Not datum.Date < wert Then Return False
            Next
            Return True
        End If
        ' ILIKE takes "\" as escape character, as a LIKE pattern does
        If Methode = "ILIKE" Then Return Gespeichert.IndexOf(Regex.Replace(Gesucht, "\\(.)", "$1"), StringComparison.OrdinalIgnoreCase) >= 0
        Return Gespeichert.StartsWith(Gesucht, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Documents of the archive whose class and keywords match: terms on the same field are
    ''' alternatives, terms on different fields must all match
    ''' </summary>
    Private Function Treffer(Archiv As String, Suchstring As String, Methode As String) As List(Of String)
        Dim suchbegriffe As List(Of String()) = Begriffe(Suchstring)
        Return Dokumente(Archiv).Where(Function(id) suchbegriffe.Count > 0 AndAlso suchbegriffe.GroupBy(Function(b) b(1)).All(
            Function(gruppe) gruppe.Any(Function(b) String.Equals(b(0), Eigenschaft(id, "Klasse"), StringComparison.OrdinalIgnoreCase) AndAlso WertPasst(Schlagwort(id, b(1)), b(2), Methode)))).ToList()
    End Function

    Public Function Search(Auth As String, Session As String, Archiv As String, SearchString As String, DocumentClass As String, Encryption As Boolean, ANDOROR As String) As String Implements IArchivDienst.Search
        Return If(ArchivPruefen(Session, Archiv), Liste(Treffer(Archiv, SearchString, ANDOROR)))
    End Function

    ''' <summary>
    ''' Per hit: ID, properties joined by "#", then name and value of each requested field
    ''' </summary>
    Public Function SearchExt(Auth As String, Session As String, Archiv As String, SearchString As String, DocumentClass As String, Encryption As Boolean, ANDOROR As String) As String Implements IArchivDienst.SearchExt
        Dim fehlerText As String = ArchivPruefen(Session, Archiv)
        If fehlerText IsNot Nothing Then Return fehlerText
        Dim felder As List(Of String) = Begriffe(DocumentClass).Select(Function(b) b(1)).ToList()
        Return Antwort(Treffer(Archiv, SearchString, ANDOROR).Select(Function(id) New String() {id, String.Join("#", Eigenschaften(id))}.Concat(felder.SelectMany(Function(f) {f, Schlagwort(id, f)}))))
    End Function

#End Region

#Region "Dokumente"

    Private Function DokumentPruefen(Session As String, Archiv As String, ID As String) As String
        Dim fehlerText As String = ArchivPruefen(Session, Archiv)
        If fehlerText IsNot Nothing Then Return fehlerText
        If Not Dokumente(Archiv).Contains(ID) Then Return Fehler & "unknown document " & ID
        Return Nothing
    End Function

    Public Function GetDocumentProperties(Auth As String, Session As String, Archiv As String, ID As String) As String Implements IArchivDienst.GetDocumentProperties
        Return If(DokumentPruefen(Session, Archiv, ID), Antwort({Eigenschaften(ID)}))
    End Function

    ''' <summary>
    ''' The content as Base64, not URL-encoded
    ''' </summary>
    Public Function GetDocumentBinary(Auth As String, Session As String, Archiv As String, DocumentID As String) As String Implements IArchivDienst.GetDocumentBinary
        Return If(DokumentPruefen(Session, Archiv, DocumentID), Convert.ToBase64String(File.ReadAllBytes(Path.ChangeExtension(DokumentIni(DocumentID), ".dat"))))
    End Function

    Public Function GetID(Auth As String, Session As String, Archiv As String, UID As String) As String Implements IArchivDienst.GetID
        Dim fehlerText As String = ArchivPruefen(Session, Archiv)
        If fehlerText IsNot Nothing Then Return fehlerText
        Dim gesucht As Guid
        Dim id As String = If(Guid.TryParse(UID, gesucht), Dokumente(Archiv).FirstOrDefault(Function(i) Guid.Parse(Eigenschaft(i, "InxDokGuid")) = gesucht), Nothing)
        Return If(id Is Nothing, Fehler & "unknown document " & UID, Liste({id}))
    End Function

    Private Function Eingang(Session As String, Filename As String) As String
        Dim ordner As String = Path.Combine(_Datenordner, "Eingang", Session)
        Directory.CreateDirectory(ordner)
        Return Path.Combine(ordner, Path.GetFileName(Filename))
    End Function

    Public Function SendFile(Auth As String, Session As String, Filename As String, FileBytes As String, Append As Boolean) As String Implements IArchivDienst.SendFile
        If Not Angemeldet(Session) Then Return Fehler & "not logged in"
        Dim bytes As Byte() = Convert.FromBase64String(FileBytes)
        Using datei As New FileStream(Eingang(Session, Filename), If(Append, FileMode.Append, FileMode.Create))
            datei.Write(bytes, 0, bytes.Length)
        End Using
        Return CStr(bytes.Length)
    End Function

    ''' <summary>
    ''' Archives a file sent before; Keywords is class "#" field "=" value "#" ...; returns the ID
    ''' </summary>
    Public Function SendFileFromFolderToArchive(Auth As String, Session As String, Archiv As String, Filename As String, Keywords As String, Fulltext As String) As String Implements IArchivDienst.SendFileFromFolderToArchive
        Dim fehlerText As String = ArchivPruefen(Session, Archiv)
        If fehlerText IsNot Nothing Then Return fehlerText
        Dim quelle As String = Eingang(Session, Filename)
        If Not File.Exists(quelle) Then Return Fehler & "file not sent " & Filename
        Dim id As String = CStr(DokumentIds().DefaultIfEmpty(0).Max() + 1)
        Dim ini As String = DokumentIni(id)
        Dim klasse As String = Nothing
        For Each teil As String In Keywords.Split("#"c)
            If teil.Contains("=") Then
                tool.INI_Write("Schlagworte", teil.Substring(0, teil.IndexOf("="c)), teil.Substring(teil.IndexOf("="c) + 1), ini)
            ElseIf teil <> String.Empty AndAlso klasse Is Nothing Then
                klasse = teil
            End If
        Next
        Dim sitzung As String() = _Sitzungen(Session).Split(Constants.Separator.ToCharArray())
        tool.INI_Write("Eigenschaften", "Archiv", Archiv, ini)
        tool.INI_Write("Eigenschaften", "Klasse", klasse, ini)
        tool.INI_Write("Eigenschaften", Constants.DokProperties.InxDokGuid.ToString(), Guid.NewGuid().ToString(), ini)
        tool.INI_Write("Eigenschaften", Constants.DokProperties.Dateiname.ToString(), Path.GetFileName(Filename), ini)
        tool.INI_Write("Eigenschaften", Constants.DokProperties.Dateiextension.ToString(), Path.GetExtension(Filename).TrimStart("."c), ini)
        tool.INI_Write("Eigenschaften", Constants.DokProperties.DateiablageDatum.ToString(), Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), ini)
        tool.INI_Write("Eigenschaften", Constants.DokProperties.Computername.ToString(), sitzung(2), ini)
        tool.INI_Write("Eigenschaften", Constants.DokProperties.ComputernameUsername.ToString(), sitzung(2) & "\" & sitzung(3), ini)
        File.Move(quelle, Path.ChangeExtension(ini, ".dat"))
        Return Liste({id})
    End Function

#End Region

End Class

Module Programm

    ''' <summary>
    ''' ArchivServer.exe Port Datenordner
    ''' </summary>
    Sub Main(args As String())
        If args.Length < 2 Then
            Console.WriteLine("ArchivServer.exe Port Datenordner")
            Return
        End If
        Dim dienst As New ArchivDienst(args(1))
        dienst.Starten(CInt(args(0)))
        Console.WriteLine("Archive server on http://127.0.0.1:" & args(0) & "/velbenorService, data in " & args(1))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
