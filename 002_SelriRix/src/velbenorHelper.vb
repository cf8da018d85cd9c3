' Wraps one DrataNo InxWorker client so the host program can list archives, document classes,
' keywords and users, run saved searches, file a binary document with keywords and fetch documents
' back. The constructor must run first: it sets the log path, loads the INI settings and builds
' the worker from the current user's stored credentials, and every other method relies on the
' fields it fills. GetQuery turns a saved search definition into a filter string with the private
' Create helpers, runs it on the worker and wraps each hit in a SearchResultItem whose Identifier
' GetDokumentFromArchiv later splits apart. AddDokumentBinary builds its keyword string from the
' INI keyword mapping, and CheckDateString normalises the date values in it. Most failures are
' logged and returned as Nothing, an empty string or False rather than thrown.
Imports CobraCommon.DocumentManagement.Classes
Imports Cobra.Common
Imports Cobra.Common.Database
Imports Cobra.Common.Database.Data
Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.DocumentManagement
Imports Cobra.Common.DocumentManagement.Classes
Imports tools.log
Imports tools.tool
Imports tools.Lizenztool
Imports System.IO
Imports DrataNo
Imports tools
Imports System.Windows.Forms

''' <summary>
''' An instance is bound to one server and one user for its lifetime, because the worker is created
''' once in New and never replaced.
''' </summary>
Public Class velbenorHelper

    ''' <summary>
    ''' Supplies the log path, the separators, the prefixes and the provider name that every string
    ''' built in this class depends on.
    ''' </summary>
    Private _ZalbefenSysInfo As ZalbefenSysinfo
    ''' <summary>
    ''' Read in New from IniInxSettings; it maps a logical document field to its archive, document
    ''' class, identifier field and keyword list.
    ''' </summary>
    Private _IniSettings As IniSettings
    ''' <summary>
    ''' The only archive client; every public method that reaches the archive goes through it.
    ''' </summary>
    Private _IxWorker As DrataNo.DrataNo.InxWorker

    ''' <summary>
    ''' First entry of a licence list while the licence server is still working on it
    ''' </summary>
    Public Const ActiveStringFirst As String = "Active"

    Public Sub New(ZalbefenSysInfo As ZalbefenSysinfo, ini As IniSettings)
        Lizenztool.InitializeDLL(6016)

        ' init private var 
        _ZalbefenSysInfo = ZalbefenSysInfo

        ' Set before anything else can fail, so that the log.Logschreiben calls in this class
        ' write under SystemLogfad.
        log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)



        _IniSettings = New IniSettings(_ZalbefenSysInfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
        ' The login file yields the archive user name and password for UserShortname, which go
        ' straight into the worker below.
        Dim uservorhanden As IniUser = New IniUser(_ZalbefenSysInfo.InoxsionUserAnmeldeDatei, _ZalbefenSysInfo.SystemLogfad)

        _IxWorker = New DrataNo.DrataNo.InxWorker(_ZalbefenSysInfo.InoxsionWebServer, _ZalbefenSysInfo.InoxsionWebServerPort, uservorhanden.GetVelbenorUser(_ZalbefenSysInfo.UserShortname, IniEnum.eGetSetMode.GetMode, ""), uservorhanden.GetinxPasswort(_ZalbefenSysInfo.UserShortname, IniEnum.eGetSetMode.GetMode, ""), _ZalbefenSysInfo.SystemLogfad, "Velbenor")
        ' Set after construction, pointing at a VelbenorData folder under the local program path.
        _IxWorker.DllRootPfad = System.IO.Path.Combine(_ZalbefenSysInfo.CobraLokalProgPfad, "VelbenorData")

    End Sub

    ''' <summary>
    ''' Unlike GetArchives and GetVersion, this pass-through has no Try, so any worker exception
    ''' reaches the caller; the same holds for GetDokumentenKlassen and GetKeywordListOnly.
    ''' </summary>
    Public Function GetDocumentPropertiesClass(Datenbank As String, DokumentId As Integer) As DrataNo.DrataNo.InxWorker.DokProperties
        Return _IxWorker.GetDocumentPropertiesClass(Datenbank, DokumentId)
    End Function

    Public Function GetArchives() As List(Of String)
        Try
            Return _IxWorker.GetArchives

        Catch ex As Exception
            ' Only the class and method name are logged here, not the exception message.
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & Me.GetType().Name & ":GetArchives")
            ' Failure returns Nothing rather than an empty list, so callers must test for Nothing.
            Return Nothing
        End Try
    End Function

    Public Function GetDokumentenKlassen(Archivename As String) As List(Of String)
        Return _IxWorker.GetDocumentClasses(Archivename)
    End Function

    Public Function GetKeywordListOnly(Archivename As String, Dokumentenklasse As String) As List(Of String)
        Return _IxWorker.GetKeyWordsOnly(Archivename, Dokumentenklasse)
    End Function

    Public Function GetVersion() As String
        Try
            Return _IxWorker.GetVersion
        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & Me.GetType().Name & ":GetVersion")
            ' Failure gives an empty string, which the caller cannot tell apart from an empty
            ' version reported by the server.
            Return String.Empty

        End Try
    End Function

    Public Function GetLizenz() As List(Of String)
        Try
            Return _IxWorker.GetLizenzen
        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function IsUserAvailable(Username As String, Archivename As String) As Boolean
        Try
            Return _IxWorker.UserVorhanden(Username, Archivename)
        Catch ex As Exception
            ' Any exception is logged and reported as False, so a connection failure looks the same
            ' as a missing user to the caller.
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only Archivename is passed on, so the list holds the user names GetUserListNurName returns
    ''' for that archive.
    ''' </summary>
    Public Function GetUserlist(Username As String, Archivename As String) As List(Of String)
        Try
            Return _IxWorker.GetUserListNurName(Archivename)
        Catch ex As Exception
            ' A failure is logged and returns Nothing rather than an empty list.
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Berichtstyp in the saved search file picks the mode. FreieEingabe builds its filter from the
    ''' file's filter keywords and date range. CobraFeldwerte first asks QueryHelperCobra for
    ''' matching record keys within scope, then searches the archive for documents whose identifier
    ''' field holds any of them. Nothing comes back for any other type, for scope None, for no hits,
    ''' or after a failure in the second mode; a failure in the first mode is logged and control
    ''' falls through to the second check.
    ''' </summary>
    Public Function GetQuery(SearchDateiname As String, scope As Cobra.Common.DocumentManagement.AdressScope, FromDate As Date, ToDate As Date, addresses As IEnumerable(Of Address), addressInfo As ICurrentViewData) As QueryResult
        ' Read once and shared by both modes and by the error log in the Catch.
        Dim _IniSearch As New IniSearch(SearchDateiname, _ZalbefenSysInfo.SystemLogfad)


        Try
            If _IniSearch.Berichtstyp = IniEnum.AwlInoxSearch.FreieEingabe.ToString Then
                ' One format string per column; the same array goes to the QueryResult and to
                ' every result item, so its length should match the number of LISTFIELDS.
                Dim aryFormatStrings As String() = _IniSearch.SPALTENTYPEN.Split(_ZalbefenSysInfo.Separator)
                ' If Separator is ";" and LISTFIELDS is "Name;Ort" in class K, the list field
                ' string is "DK:K#Name;DK:K#Ort".
                Dim ListFieldString As String = CreateListFieldString(_IniSearch.LISTFIELDS, _IniSearch.DOKUMENTKLASSE)
                Dim searchitemstring As String = CreateFilterSearchString(_IniSearch, FromDate, ToDate)
                ' One caption per requested field, as the wizards join LISTFIELDS with Separator.
                Dim aryHeaderstring As String() = _IniSearch.LISTFIELDS.Split(_ZalbefenSysInfo.Separator)
                Dim listCaption As List(Of String) = aryHeaderstring.ToList()


                Dim InxDokFeldList As List(Of DrataNo.DrataNo.InxWorker.DocumentsExt)
                ' The same caption list is passed as both of the first two arguments.
                Dim queryret As QueryResult = New QueryResult(listCaption, listCaption, aryFormatStrings)
                Dim tmpsearchmethode As String
                Dim TmpSearchBedingung As String = _IniSearch.RECHERCHEBEDINGUNG.ToUpper()
                ' The condition is upper-cased first, so the match ignores case. CONTAINS maps to
                ' ILIKE, while STARTSWITH and any other value, including an empty one, map to
                ' IRLIKE.
                Select Case TmpSearchBedingung
                    Case "CONTAINS"
                        tmpsearchmethode = "ILIKE"
                    Case "STARTSWITH"
                        tmpsearchmethode = "IRLIKE"
                    Case Else
                        tmpsearchmethode = "IRLIKE"
                End Select
                InxDokFeldList = _IxWorker.SearchDocumentExt(_IniSearch.ARCHIVDB, searchitemstring, ListFieldString, tmpsearchmethode)
                ' A Nothing or empty hit list skips the Return below, so the method ends with
                ' Nothing rather than an empty QueryResult.
                If Not InxDokFeldList Is Nothing Then
                    If InxDokFeldList.Count > 0 Then
                        For Each InxDokFeld As DrataNo.DrataNo.InxWorker.DocumentsExt In InxDokFeldList
                            Dim listKeywords As List(Of String) = CreateListFromKeyText(InxDokFeld.Keywords)
                            Dim listContent As List(Of String) = CreateListFromKeyText(InxDokFeld.Text)
                            Dim DokumentProperties As New DrataNo.DrataNo.InxWorker.DokProperties
                            ' The worker returns each hit's properties as one Separator-joined
                            ' string, which is split here and rebuilt into a DokProperties object.
                            DokumentProperties = _IxWorker.GetDocumentPropertyClassBuilder(InxDokFeld.Properties.Split(_ZalbefenSysInfo.Separator).ToList)
                            Dim DokumentItem As New DocumentItem


                            ' Hits whose properties cannot be rebuilt are left out of the result
                            ' without being logged.
                            If Not DokumentProperties Is Nothing Then


                                With DokumentItem
                                    .Caption = DokumentProperties.Dateiname


                                    Dim tmpDatum As Date
                                    ' If DateiablageDatum does not parse, TryParse leaves tmpDatum
                                    ' at Date's default value, and that value becomes DateCreate.
                                    Date.TryParse(DokumentProperties.DateiablageDatum, tmpDatum)
                                    .DateCreate = tmpDatum
                                    .DocumentSuffix = DokumentProperties.Dateiextension
                                    ' This is the time of the query, not the file's modification
                                    ' time.
                                    .DateModified = System.DateTime.Now
                                    .HasDocumentReference = False
                                    ' The leading "1" is the indicator that GetDokumentFromArchiv
                                    ' reads to choose its branch. The format is 1, ZalbefenSeparator,
                                    ' archive document ID, ZalbefenSeparator, archive name, so the ID
                                    ' must be numeric and the archive name must not contain
                                    ' ZalbefenSeparator.
                                    .Identifier = (1).ToString & _ZalbefenSysInfo.ZalbefenSeparator & InxDokFeld.ID & _ZalbefenSysInfo.ZalbefenSeparator & _IniSearch.ARCHIVDB
                                    .Provider = _ZalbefenSysInfo.ProviderBezeichnung
                                End With
                                Dim InxSearch As SearchResultItem = New SearchResultItem()
                                InxSearch.init(DokumentItem, listKeywords, listContent, aryFormatStrings)
                                queryret.SearchResultItems.Add(InxSearch)


                            End If
                        Next
                        ' Returned even when every hit was left out above, which gives a
                        ' QueryResult with no items.
                        Return queryret
                    End If

                End If
            End If
        Catch ex As Exception
            ' The search's caption is logged first so the message on the next line can be traced
            ' to a saved search.
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$GetQuery$" & _IniSearch.CAPTION)
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & ex.Message)
        End Try
        ' Also reached after the first mode found nothing or threw, but it only runs when
        ' Berichtstyp is CobraFeldwerte, so the two modes never both produce results.
        If _IniSearch.Berichtstyp = IniEnum.AwlInoxSearch.CobraFeldwerte.ToString Then
            'Entsprechende Kontaktdaten ermitteln, Query der Kontakte starten
            ' ermitteln der Query String für dOkumente,10Bedingung
            ' Query starten und in Queryresult konvertieren
            Dim aryFormatStrings As String() = _IniSearch.SPALTENTYPEN.Split(_ZalbefenSysInfo.Separator)
            Dim ListFieldString As String = CreateListFieldString(_IniSearch.LISTFIELDS, _IniSearch.DOKUMENTKLASSE)
            Dim aryHeaderstring As String() = _IniSearch.LISTFIELDS.Split(_ZalbefenSysInfo.Separator)
            Dim listCaption As List(Of String) = aryHeaderstring.ToList()





            Dim queryret As QueryResult = New QueryResult(listCaption, listCaption, aryFormatStrings)


            Select Case scope

                ' With no scope, no address query is run and the caller gets Nothing.
                Case Cobra.Common.DocumentManagement.AdressScope.None
                    Return Nothing

                Case Else

                    Dim QueryHelper As New QueryHelperCobra(_ZalbefenSysInfo, _IniSettings)
                    ' The SELECT prefix names the BSCGUID column of CobraDokTabelleReal;
                    ' QueryHelperCobra completes it for the scope, and the strings it returns
                    ' become the identifier values searched for below.
                    Dim IdentifierList As List(Of String) = QueryHelper.QuerySearchService(scope, "SELECT " & _IniSearch.CobraDokTabelleReal & ".BSCGUID FROM " & _IniSearch.CobraDokTabelleReal & " WHERE ", _IniSearch.CobraDokTabelleShow)
                    If IdentifierList Is Nothing Then
                        Return Nothing
                    Else

                        If Not IdentifierList Is Nothing Then


                            If IdentifierList.Count > 0 Then


                                ' The document class and identifier field come from the INI
                                ' section of CobraDokTabelleReal, not from the search file's
                                ' DOKUMENTKLASSE. Each key becomes its own field term, and the
                                ' date range is appended when DATUMSFELD is set.
                                Dim Velbenorsearchitem As String = CreateVelbenorSearchString(IdentifierList, _IniSettings.GetSetDokfeld(_IniSearch.CobraDokTabelleReal, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, ""), _IniSettings.GetSetDokfeld(_IniSearch.CobraDokTabelleReal, IniEnum.DocKey.IDENTIFIERFELD, IniEnum.eGetSetMode.GetMode, ""), FromDate, ToDate, _IniSearch.DATUMSFELD)

                                Dim InxDokFeldList As List(Of DrataNo.DrataNo.InxWorker.DocumentsExt)
                                ' This mode always searches with ILIKE; RECHERCHEBEDINGUNG is used
                                ' only by the FreieEingabe mode.
                                InxDokFeldList = _IxWorker.SearchDocumentExt(_IniSearch.ARCHIVDB, Velbenorsearchitem, ListFieldString, "ILIKE")
                                If Not InxDokFeldList Is Nothing Then
                                    If InxDokFeldList.Count > 0 Then
                                        For Each InxDokFeld As DrataNo.DrataNo.InxWorker.DocumentsExt In InxDokFeldList
                                            Dim DokId As String = InxDokFeld.ID
                                            Dim listKeywords As List(Of String) = CreateListFromKeyText(InxDokFeld.Keywords)
                                            Dim listContent As List(Of String) = CreateListFromKeyText(InxDokFeld.Text)
                                            Dim properties As List(Of String) = InxDokFeld.Properties.Split(_ZalbefenSysInfo.Separator).ToList
                                            Dim DokumentProperties As DrataNo.DrataNo.InxWorker.DokProperties = _IxWorker.GetDocumentPropertyClassBuilder(properties)
                                            Dim DokumentItem As New DocumentItem
                                            If Not DokumentProperties Is Nothing Then


                                                With DokumentItem
                                                    .Caption = DokumentProperties.Dateiname

                                                    Dim tmpDatum As Date
                                                    Date.TryParse(DokumentProperties.DateiablageDatum, tmpDatum)
                                                    .DateCreate = tmpDatum
                                                    .DocumentSuffix = DokumentProperties.Dateiextension
                                                    .DateModified = System.DateTime.Now
                                                    .HasDocumentReference = False
                                                    ' Built in the same 1, ID, archive name form as in
                                                    ' the first mode, so GetDokumentFromArchiv handles
                                                    ' hits from both modes alike.
                                                    .Identifier = (1).ToString & _ZalbefenSysInfo.ZalbefenSeparator & DokId & _ZalbefenSysInfo.ZalbefenSeparator & _IniSearch.ARCHIVDB
                                                    .Provider = _ZalbefenSysInfo.ProviderBezeichnung
                                                End With
                                                Dim InxSearch As SearchResultItem = New SearchResultItem()
                                                InxSearch.init(DokumentItem, listKeywords, listContent, aryFormatStrings)
                                                queryret.SearchResultItems.Add(InxSearch)


                                            End If
                                        Next
                                        Return queryret
                                    Else
                                        ' Both an empty hit list and a Nothing hit list end the
                                        ' call with Nothing.
                                        Return Nothing
                                    End If

                                Else
                                    Return Nothing
                                End If
                            Else
                                Return Nothing
                            End If

                        End If
                    End If



            End Select
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Splits on carriage returns and trims each piece, which also strips the line feed left at the
    ''' start of each piece. The last piece is always dropped: "a" CR LF "b" CR LF splits into "a",
    ''' LF "b" and LF, and only "a" and "b" are kept. Text with no carriage return gives an empty
    ''' list, and any text after the last carriage return is lost.
    ''' </summary>
    Private Function CreateListFromKeyText(o As String) As List(Of String)
        Dim _liste As New List(Of String)
        Dim tmparray As String() = o.Split(New Char() {ChrW(13)})
        Dim i As Integer
        For i = 0 To tmparray.Length - 2
            _liste.Add(tmparray(i).Trim)
        Next
        Return _liste
    End Function
    ''' <summary>
    ''' Returns an empty string for a Nothing or empty list, even when a date field is given. If
    ''' Separator is ";", keys A and B with class K and field F give "DK:K#F;A;DK:K#F;B", and the
    ''' date term follows when Datumsfeld is set.
    ''' </summary>
    Private Function CreateVelbenorSearchString(IdentifierList As List(Of String), DokumentenKlasse As String, IdentifierFeld As String, FromDate As Date, ToDate As Date, Datumsfeld As String) As String
        Dim _SearchString As String = String.Empty
        If (Not IdentifierList Is Nothing) Then
            If (IdentifierList.Count > 0) Then
                For Each IdString As String In IdentifierList
                    _SearchString = _SearchString & "DK:" & DokumentenKlasse & "#" & IdentifierFeld & _ZalbefenSysInfo.Separator & IdString & _ZalbefenSysInfo.Separator
                Next
                ' With a date field, the range from FromDate to ToDate bounds it as in
                ' CreateFilterSearchString; this term has no trailing Separator.
                If Datumsfeld <> String.Empty Then
                    _SearchString = _SearchString & "DK:" & DokumentenKlasse & "#" & Datumsfeld & _ZalbefenSysInfo.Separator & "IGT:" & FromDate.ToString("dd") & "#" & FromDate.ToString("MM") & "#" & FromDate.ToString("yyyy") & "=" & "IST:" & ToDate.ToString("dd") & "#" & ToDate.ToString("MM") & "#" & ToDate.ToString("yyyy")
                End If

                ' Only trims when no date term was added, because the date term ends with the year
                ' rather than a separator.
                If _SearchString.EndsWith(_ZalbefenSysInfo.Separator) Then
                    _SearchString = _SearchString.Substring(0, _SearchString.Length - 1)
                End If
                Return _SearchString
            End If

        End If
        Return String.Empty
    End Function
    ''' <summary>
    ''' Each filter keyword becomes a class#keyword term followed by its value from GetFilterWert,
    ''' each ending with Separator. Unlike CreateVelbenorSearchString, it still returns the date
    ''' term when there are no filter keywords, and it is empty only when there are neither filters
    ''' nor a date field.
    ''' </summary>
    Private Function CreateFilterSearchString(_IniSearch As IniSearch, FromDate As Date, ToDate As Date) As String
        Dim _SearchString As String = String.Empty
        Dim FromDateString As String
        Dim ToDateString As String
        Dim FilterSchlagworte = _IniSearch.GetFilterSchlagworte
        If (Not FilterSchlagworte Is Nothing) Then
            If (FilterSchlagworte.Count > 0) Then
                For Each Schlagwort As String In FilterSchlagworte
                    _SearchString = _SearchString & "DK:" & _IniSearch.DOKUMENTKLASSE & "#" & Schlagwort & _ZalbefenSysInfo.Separator & _IniSearch.GetFilterWert(Schlagwort) & _ZalbefenSysInfo.Separator
                Next
            End If
        End If
        ' In Visual Basic a Nothing string equals String.Empty here, so a missing DATUMSFELD also
        ' leaves the date range out.
        If _IniSearch.DATUMSFELD <> String.Empty Then
            ' Dates are written as dd#MM#yyyy, so the 3rd of February gives 03#02 followed by #
            ' and the four-digit year; IGT takes the From date and IST the To date.
            FromDateString = FromDate.ToString("dd") & "#" & FromDate.ToString("MM") & "#" & FromDate.ToString("yyyy")
            ToDateString = ToDate.ToString("dd") & "#" & ToDate.ToString("MM") & "#" & ToDate.ToString("yyyy")
            _SearchString = _SearchString & "DK:" & _IniSearch.DOKUMENTKLASSE & "#" & _IniSearch.DATUMSFELD & _ZalbefenSysInfo.Separator & "IGT:" & FromDateString & "=" & "IST:" & ToDateString

        End If
        If _SearchString.EndsWith(_ZalbefenSysInfo.Separator) Then
            _SearchString = _SearchString.Substring(0, _SearchString.Length - 1)
        End If
        Return _SearchString
    End Function
    ''' <summary>
    ''' A single field name longer than one character uses DokKlassPrefix, while a list joined with
    ''' Separator writes "DK:" literally before each name. A one-character or empty name with no
    ''' separator gives an empty string. And evaluates both sides, so a Nothing Felder throws.
    ''' </summary>
    Private Function CreateListFieldString(Felder As String, Dokumentenklasse As String) As String
        Dim liste As String = String.Empty
        If Felder.Length > 1 And Not Felder.Contains(_ZalbefenSysInfo.Separator) Then
            liste = _ZalbefenSysInfo.DokKlassPrefix & Dokumentenklasse & "#" & Felder
        ElseIf Felder.Contains(_ZalbefenSysInfo.Separator) Then
            Dim ArrayListFeldNames As String() = Felder.Split(_ZalbefenSysInfo.Separator)
            For x = 0 To ArrayListFeldNames.Length - 1
                If x = 0 Then
                    liste = "DK:" & Dokumentenklasse & "#" & ArrayListFeldNames(x).ToString
                Else
                    liste = liste & _ZalbefenSysInfo.Separator & "DK:" & Dokumentenklasse & "#" & ArrayListFeldNames(x).ToString
                End If


            Next
        End If
        Return liste
    End Function
    ''' <summary>
    ''' Date.Compare(Datum2, Datum1) returns 0 when the dates are equal and 1 when Datum2 is later,
    ''' so the result is True exactly when Datum2 is not before Datum1.
    ''' </summary>
    Private Function IsSecondDateNotEarlier(Datum1 As Date, Datum2 As Date) As Boolean
        Dim erg As Boolean = False
        Dim tmpErg As Int32
        tmpErg = Date.Compare(Datum2, Datum1)
        Select Case tmpErg
            Case 0
                erg = True
            Case -1
                erg = False
            Case 1
                erg = True
        End Select
        Return erg
    End Function
    ''' <summary>
    ''' Returns an empty string when the worker maps the GUID to a numeric ID, and Nothing
    ''' otherwise.
    ''' </summary>
    Public Function GetDokPropertiesWebLink(Datenbank As String, DokGuid As String) As String

        Dim DokumentIdString As String = _IxWorker.GetIdFromGuid(Datenbank, DokGuid)
        Dim iDokId As Integer
        iDokId = 0


        If IsNumeric(DokumentIdString) Then
            iDokId = Integer.Parse(DokumentIdString)
            Return ""
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Builds one string of class#field=value terms, each ending with Separator, from the INI
    ''' keyword list of CobraDokFeldLogical and the keywords the caller supplies. It appends the
    ''' identifier term and creates the document in that field's archive. It returns the worker's
    ''' result, or False after logging any exception, including a malformed keyword entry.
    ''' </summary>
    Public Function AddDokumentBinary(Dateiname As String, CobraDokFeldLogical As String, identifier As String, DokumentenQuelle As IniEnum.DokumentenQuellen, keywords As IEnumerable(Of DmsKeyword)) As Boolean
        Dim KeywordString As String = String.Empty
        Dim erg As Boolean
        Dim KeywordStringTmp As String = String.Empty
        Dim tmpkeywordlist As List(Of String) = _IniSettings.GetSchlagwoerter(CobraDokFeldLogical)
        Try
            If (Not tmpkeywordlist Is Nothing) Then
                If tmpkeywordlist.Count > 0 Then
                    For Each s As String In tmpkeywordlist
                        Dim KeywordString0 As String
                        Dim KeywordString1 As String
                        Dim KeywordString2 As String = String.Empty
                        ' Each entry needs a Separator and a dot after it. If Separator is ";",
                        ' "F1;Firma.Name" gives field F1, class Firma and name Name; an entry
                        ' missing either part throws and ends the call with False.
                        Dim aryKeyword As String() = s.Split(_ZalbefenSysInfo.Separator)
                        KeywordString0 = aryKeyword(0)
                        Dim aryKeyword1 As String() = aryKeyword(1).Split(".")
                        KeywordString1 = aryKeyword1(0)
                        KeywordString2 = aryKeyword1(1)
                        'Abruf der Schlagworte bei denen der Kurzname übereinstimmt und Bildung eines Stringes
                        If KeywordString1.StartsWith(_ZalbefenSysInfo.KeywordPrefix) Then
                            For i = 0 To keywords.Count - 1
                                If keywords(i).KeywordDef.DmsKeywordType <> DmsKeywordType.Date Then
                                    ' A prefixed entry is prefix, category path and name, as CobraSchlagWoerterlesen builds it; its last part is the keyword's name.
                                    If aryKeyword1(aryKeyword1.Length - 1) = keywords(i).KeywordName Then
                                        '' check Datum
                                        KeywordStringTmp = CheckDateString(keywords(i).KeywordValue)
                                        KeywordString = KeywordString & _IniSettings.GetSetDokfeld(CobraDokFeldLogical, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "") & "#" & KeywordString0 & "=" & KeywordStringTmp & _ZalbefenSysInfo.Separator
                                        ' Only the first keyword with a matching name is used for
                                        ' each entry.
                                        Exit For
                                    End If

                                End If

                            Next
                        Else
                            ' The compared name is the formatted class and field joined by "#"; it
                            ' also goes through CheckDateString, which leaves it unchanged unless
                            ' it looks like a date.
                            KeywordStringTmp = Formatting.TextFormatter.FormatKeywordClass(KeywordString1) & "#" & Formatting.TextFormatter.FormatKeywordField(KeywordString1, KeywordString2)
                            For i = 0 To keywords.Count - 1
                                If keywords(i).KeywordDef.DmsKeywordType = DmsKeywordType.Date Then

                                    '' check Datum
                                    KeywordStringTmp = CheckDateString(KeywordStringTmp)
                                    If KeywordStringTmp = keywords(i).KeywordName Then
                                        Dim datestring As String = CheckDateString(keywords(i).KeywordValue)
                                        KeywordString = KeywordString & _IniSettings.GetSetDokfeld(CobraDokFeldLogical, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "") & "#" & KeywordString0 & "=" & datestring & _ZalbefenSysInfo.Separator
                                        Exit For
                                    End If
                                End If

                            Next
                        End If


                    Next


                End If

            End If

            ' The identifier term is always appended last, even when no keyword matched, and it
            ' keeps its trailing separator.
            KeywordString = KeywordString & _IniSettings.GetSetDokfeld(CobraDokFeldLogical, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "") & "#" & _IniSettings.GetSetDokfeld(CobraDokFeldLogical, IniEnum.DocKey.IDENTIFIERFELD, IniEnum.eGetSetMode.GetMode, "") & "=" & identifier & _ZalbefenSysInfo.Separator
            erg = _IxWorker.createBinaryDocument(Dateiname, _IniSettings.GetSetDokfeld(CobraDokFeldLogical, IniEnum.DocKey.ARCHIVDB, IniEnum.eGetSetMode.GetMode, ""), KeywordString, "")
            Return erg

        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & Me.GetType().Name & "$" & ex.Message)
        End Try


        Return False
    End Function
    ''' <summary>
    ''' Values that IsDate accepts are parsed and converted back to a string by Visual Basic's
    ''' DateTime-to-String conversion. Otherwise a 10- or 19-character value containing a dot, whose
    ''' first three characters are numeric and which holds only digits, dots and spaces, is
    ''' rewritten: two dots become "#", as in dd#MM#yyyy. Four dots turn a "dd.MM.yyyy hh.mm.ss"
    ''' form into date "$" time with colons. The rewritten text is parsed if IsDate accepts it and
    ''' is otherwise returned as it is; any other value comes back unchanged.
    ''' </summary>
    Private Function CheckDateString(valueString As String) As String
        Dim resultString As String
        Dim DatumTmp As String
        Dim bIsDate As Boolean = False
        DatumTmp = valueString

        Try
            If IsDate(DatumTmp) Then
                bIsDate = True
                resultString = DateTime.Parse(DatumTmp)
                Return resultString
            Else
                Dim alreadyhasDate As Boolean = False
                ' Both lengths are at least three, so the three-character Substring below cannot
                ' run past the end.
                If (DatumTmp.Length = 19 Or DatumTmp.Length = 10) Then
                    If DatumTmp.Contains(".") Then

                        'Weitere Überprüfung auf numerische Werte
                        Dim ersteZeichen As String = DatumTmp.Substring(0, 3)
                        If (IsNumeric(ersteZeichen)) Then

                            Dim strfDate As String = "0123456789. "
                            Dim strRes As String
                            alreadyhasDate = True
                            Dim i As Integer
                            ' bIsDate ends True only if every character is a digit, a dot or a
                            ' space; the first other character sets it False and stops the loop.
                            For i = 0 To DatumTmp.Length - 1
                                strRes = DatumTmp.Substring(i, 1)
                                If strfDate.IndexOf(strRes) < 0 Then
                                    bIsDate = False
                                    Exit For
                                Else
                                    bIsDate = True
                                End If
                            Next
                        End If
                    End If


                End If


                If bIsDate = False Then
                    'Kein Datum dann kann ich auch keins checken
                    Return valueString

                Else
                    ' Dot counts other than 2 and 4 leave the value unchanged before the IsDate
                    ' check.
                    Select Case New cobraFunctions(_ZalbefenSysInfo, _IniSettings).StringCount(DatumTmp, ".", StringComparison.Ordinal)
                        Case 2

                            DatumTmp = DatumTmp.Replace(".", "#")
                        Case 4

                            Dim datumString As String = DatumTmp.Substring(0, 10)
                            ' Expects the 19-character form with the time starting at position 11;
                            ' a 10-character value with four dots throws here, and the outer Catch
                            ' returns the original value.
                            Dim zeitString As String = DatumTmp.Substring(11, 8)
                            datumString = datumString.Replace(".", "#")
                            zeitString = zeitString.Replace(".", ":")
                            DatumTmp = datumString & "$" & zeitString
                    End Select


                    If IsDate(DatumTmp) Then
                        Try

                            Dim dtmp As DateTime
                            dtmp = DateTime.Parse(DatumTmp)

                            resultString = dtmp
                            Return resultString

                        Catch ex As Exception
                            ' Error converting string to date or time.
                            resultString = DatumTmp
                            Return resultString

                        End Try
                    Else
                        'String nicht zu konvertieren
                        Return DatumTmp
                    End If

                End If

            End If

        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & Me.GetType().Name & ":CheckDateString$" & ex.Message)

            resultString = valueString
        End Try

        Return resultString
    End Function


    ''' <summary>
    ''' Splits the identifier on ZalbefenSeparator and needs at least three parts, or the indexing
    ''' throws to the caller; a non-numeric indicator also throws from Integer.Parse. Case 1 matches
    ''' the identifiers built in GetQuery, where the key is the archive document ID and the third
    ''' part is the archive name. In case 0 the third part names an INI section, and in case 3 the
    ''' key must parse as a GUID.
    ''' </summary>
    Public Function GetDokumentFromArchiv(Identifier As String) As String
        Dim Velbenordokument As String

        Dim DokumentId As Integer

        ' An identifier has the form indicator, ZalbefenSeparator, key, ZalbefenSeparator, third part.
        ' Identifiers without ZalbefenSeparator, and indicators other than 0, 1 or 3, return Nothing.
        If Identifier.Contains(_ZalbefenSysInfo.ZalbefenSeparator) Then

            Dim ArrayIdentifier As String() = Identifier.Split(_ZalbefenSysInfo.ZalbefenSeparator)
            Dim Indikator As Integer = Integer.Parse(ArrayIdentifier(0))
            Dim Key As String = ArrayIdentifier(1)
            Dim IniSettingsPfad As String = ArrayIdentifier(2)
            Select Case Indikator
                Case 0
                    Dim Archive As String = _IniSettings.GetSetDokfeld(IniSettingsPfad, IniEnum.DocKey.ARCHIVDB, IniEnum.eGetSetMode.GetMode, "")
                    ' The whole identifier string, not just the key, is the value searched for in
                    ' the identifier field of the section's document class.
                    Dim Searchitem As String = _ZalbefenSysInfo.DokKlassPrefix & _IniSettings.GetSetDokfeld(IniSettingsPfad, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "") & "#" & _IniSettings.GetSetDokfeld(IniSettingsPfad, IniEnum.DocKey.IDENTIFIERFELD, IniEnum.eGetSetMode.GetMode, "") & _ZalbefenSysInfo.Separator & Identifier
                    ' Asks the search to return the identifier field and the class's R field.
                    Dim Searchreturnstring As String = _ZalbefenSysInfo.DokKlassPrefix & _IniSettings.GetSetDokfeld(IniSettingsPfad, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "") & "#" & _IniSettings.GetSetDokfeld(IniSettingsPfad, IniEnum.DocKey.IDENTIFIERFELD, IniEnum.eGetSetMode.GetMode, "") & _ZalbefenSysInfo.Separator & _ZalbefenSysInfo.DokKlassPrefix & _IniSettings.GetSetDokfeld(IniSettingsPfad, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "") & "#R"
                    Dim DokIds As List(Of DrataNo.DrataNo.InxWorker.Documents) = _IxWorker.SearchDocument(Archive, Searchitem, Searchreturnstring, "IRLIKE")
                    Dim DokId As String = GetDokumentIDFromDocumentsList(DokIds)
                    ' The ID of the first hit is converted with CInt; a search with no hits gives an
                    ' empty path, as a failed fetch below does.
                    If DokId = String.Empty Then Return String.Empty
                    Return _IxWorker.GetDokument(_IniSettings.GetSetDokfeld(IniSettingsPfad, IniEnum.DocKey.ARCHIVDB, IniEnum.eGetSetMode.GetMode, ""), CInt(DokId))
                Case 1
                    ' CInt throws to the caller if the key is not numeric; unlike case 3, this
                    ' fetch has no Try.
                    DokumentId = CInt(Key)
                    Return _IxWorker.GetDokument(IniSettingsPfad, DokumentId)
                Case 3
                    ' Guid.Parse is outside the Try, so a malformed GUID throws to the caller, and
                    ' only a failed fetch returns an empty string.
                    Dim GuidDokId As Guid = Guid.Parse(Key)
                    Try
                        Velbenordokument = _IxWorker.GetDokument(IniSettingsPfad, GuidDokId)
                        Return Velbenordokument
                    Catch ex As Exception

                        Return String.Empty
                    End Try



            End Select
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Shows a modal save dialog that starts in the user's Personal folder with Dateiname filled
    ''' in, and returns the chosen path, or an empty string on cancel or error. As with any WinForms
    ''' dialog, it must be called on a thread that can show UI.
    ''' </summary>
    Function DateiSpeichernDialog(Dateiname As String, DateiExtension As String) As String
        Dim Dateipfad As String = String.Empty
        Dim saveFileDialog1 As New SaveFileDialog()

        Try


            With saveFileDialog1
                ' With extension pdf the filter reads "pdf Dateien(*.pdf)|*.pdf|All files
                ' (*.*)|*.*", so the extension must be given without a leading dot.
                .Filter = DateiExtension & " Dateien(*." & DateiExtension & ")|*." & DateiExtension & "|All files (*.*)|*.*"
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                .FileName = Dateiname
                .AutoUpgradeEnabled = True
                .Title = "Speicherort von " & Dateiname
                .ValidateNames = True

            End With

            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dateipfad = saveFileDialog1.FileName
            Else
                Dateipfad = String.Empty
            End If
            saveFileDialog1.Dispose()
            Return Dateipfad


        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "$" & Environment.MachineName & "$" & Me.GetType().Name & ":DateiSpeichernDialog$" & ex.Message)


            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Returns the ID of the first entry only, or an empty string when the list is Nothing or empty
    ''' or its first entry is Nothing; later entries are never examined.
    ''' </summary>
    Private Function GetDokumentIDFromDocumentsList(Documents As List(Of DrataNo.DrataNo.InxWorker.Documents)) As String
        If Not Documents Is Nothing AndAlso Documents.Count > 0 Then
            For Each tmpDocuments As DrataNo.DrataNo.InxWorker.Documents In Documents


                If Not tmpDocuments Is Nothing And Documents.Count > 0 Then

                    Return tmpDocuments.ID
                Else
                    Return String.Empty
                End If
            Next
        Else
            Return String.Empty
        End If
        Return String.Empty

    End Function

End Class
