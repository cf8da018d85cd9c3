' Wraps the DMS configuration reachable through Configuration2.FileHelpers.DmsSettings and the
' security module's user list, plus a string-counting helper. The constructor must run first: it
' initialises the licensing DLL, points the log at the system log path and builds the ini
' settings, and it keeps the system info whose KeywordPrefix is later used to build keyword names.
' Most members walk DocumentFieldInfos and each field's DmsKeywordDefs and project one property
' per keyword into a list. Failures are mostly shown in a message box and turned into a Nothing
' result, while GetUserHashTable writes them to the log instead.
Imports Cobra.Common.DocumentManagement
Imports Cobra.APUtil
Imports Cobra.Security
Imports System.Runtime.InteropServices


Public Class cobraFunctions

    ''' <summary>
    ''' Kept from the constructor so that CobraSchlagWoerterlesen can put KeywordPrefix in front of
    ''' the qualified keyword names it builds.
    ''' </summary>
    Private _sysInfo As ZalbefenSysinfo
    Private _ini As IniSettings

    ''' <summary>
    ''' Order matters here: the licensing DLL is initialised before anything else, and the log path
    ''' is set before IniSettings is constructed, which receives the same log path along with the
    ''' ini path taken from the system info.
    ''' </summary>
    Sub New(ByVal ZalbefenSysInfo As ZalbefenSysinfo, ByVal ini As IniSettings)
        tools.Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        _sysInfo = ZalbefenSysInfo
        tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        _ini = New IniSettings(_sysInfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
    End Sub

    'Liest die gewünschten Keywords aus dem DMS aus und gibt eine Liste mit den keywords zurück
    Public Function KeyWordslesen(ByVal Keyword As String) As List(Of String)
        Dim KeywordInhalte As New List(Of String)
        Dim i As Integer = 0
        Try
            ' Every keyword of every document field is visited in order, so the result has one
            ' entry per keyword definition and keeps duplicates.
            For Each DmsDocumentField In Configuration2.FileHelpers.DmsSettings.DocumentFieldInfos
                For Each inoxKeyword In DmsDocumentField.DmsKeywordDefs
                    Select Case Keyword
                        Case "FullCaption"
                            KeywordInhalte.Add(inoxKeyword.DocumentFieldInfo.FullCaption)
                        Case "Name"
                            KeywordInhalte.Add(inoxKeyword.Name)
                        Case "FullName"
                            KeywordInhalte.Add(inoxKeyword.DocumentFieldInfo.FullName)
                        Case "TableName"
                            KeywordInhalte.Add(inoxKeyword.DocumentFieldInfo.Table.DisplayName)
                        Case "DocumentFieldId"
                            KeywordInhalte.Add(inoxKeyword.DocumentFieldInfo.ID.ToString)
                        Case Else
                            ' An unknown selector ends the whole call with Nothing at the first
                            ' keyword met, but if there are no keywords at all, an empty list
                            ' comes back even for an unknown selector.
                            Return Nothing
                    End Select
                    i += 1
                Next
            Next
            Return KeywordInhalte
        Catch ex As Exception
            ' Any exception, for example a keyword without a DocumentFieldInfo, is shown to the
            ' user and the caller gets Nothing instead of a partial list.
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function


    Public Function CobraDatenbankLesen() As String

        Dim liste As String = String.Empty
        Dim i As Integer = 0
        Dim tempSet As String()
        Dim keywordTyp As Cobra.Common.DocumentManagement.DmsKeywordType
        tempSet = Nothing
        Try

            For Each DmsDocumentField In Configuration2.FileHelpers.DmsSettings.DocumentFieldInfos
                For i = 0 To keywordTyp

                Next


            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


        Return liste

    End Function

    ''' <summary>
    ''' Shows the provider settings text in a message box before returning it; nothing is caught
    ''' here, so exceptions reach the caller.
    ''' </summary>
    Public Function SettingsHolen() As String
        Dim Setting As String = Nothing
        Setting = Configuration2.FileHelpers.DmsSettings.ProviderSettings.ToString
        MsgBox(Setting)
        Return Setting
    End Function

    ''' <summary>
    ''' Replaces ProviderSettings with the given string unchanged; SettingsHolen reads it back
    ''' through ToString.
    ''' </summary>
    Public Sub SettingsSchreiben(ByVal WerteString As String)
        Try
            ' A failure is shown to the user, as the other members here do.
            Configuration2.FileHelpers.DmsSettings.ProviderSettings = WerteString

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'Liest die Schlagwörter aus dem Cobra DMS aus und gibt eine Liste mit den Schlagwörtern zurück
    Public Function CobraSchlagWoerterlesen(ByVal CobraDokumentFeld As String) As List(Of String)
        Try
            Dim schlagwortliste As New List(Of String)
            ' Only the second dot-separated segment is used, so "Prefix.Name" and
            ' "Prefix.Name.More" both match on "Name". Input with no dot makes tempset(1) throw,
            ' which the catch turns into a message and a Nothing result.
            Dim tempset As String() = CobraDokumentFeld.Split(".")
            Dim NameOhnePrefix As String = tempset(1)
            Dim schlagwort As String = String.Empty
            For Each DmsDocumentField In Configuration2.FileHelpers.DmsSettings.DocumentFieldInfos
                For Each inoxKeyword In DmsDocumentField.DmsKeywordDefs
                    ' The match is made on the field's DisplayName, so every keyword bound to a
                    ' field with that display name adds one entry to the list.
                    If inoxKeyword.DocumentFieldInfo.DisplayName = NameOhnePrefix Then
                        Select Case inoxKeyword.DmsKeywordType
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.Document
                                schlagwort = inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.DocumentField
                                ' Qualified names are KeywordPrefix, a group path and the keyword
                                ' name; with prefix "X" and a customer address keyword "Ort", the
                                ' CustomerAddress branch gives "X.Kunde.Adresse.Ort".
                                schlagwort = _sysInfo.KeywordPrefix & ".DokumentFeld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.CustomerProperty
                                schlagwort = _sysInfo.KeywordPrefix & ".Kunde.Eigenschaft." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.CustomerAddress
                                schlagwort = _sysInfo.KeywordPrefix & ".Kunde.Adresse." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.ProductProperty
                                schlagwort = _sysInfo.KeywordPrefix & ".Produkt.Eigenschaft." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.DocumentStatus
                                schlagwort = _sysInfo.KeywordPrefix & ".Dokument.Status." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.User
                                schlagwort = _sysInfo.KeywordPrefix & ".Benutzer." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.Internal
                                schlagwort = _sysInfo.KeywordPrefix & ".Internes.Feld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.Language
                                schlagwort = _sysInfo.KeywordPrefix & ".System.Feld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.ServerTime
                                schlagwort = _sysInfo.KeywordPrefix & ".Server.Feld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.CobraVersion
                                schlagwort = _sysInfo.KeywordPrefix & ".Cobra.Feld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.CobraDocumentVersion
                                schlagwort = _sysInfo.KeywordPrefix & ".DokuVersion.Feld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.Constant
                                schlagwort = _sysInfo.KeywordPrefix & ".Konstantes.Feld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.Workflow
                                schlagwort = _sysInfo.KeywordPrefix & ".Workflow.Feld." & inoxKeyword.Name
                            Case Cobra.Common.DocumentManagement.DmsKeywordType.Path
                                schlagwort = _sysInfo.KeywordPrefix & ".Pfad.Feld." & inoxKeyword.Name


                            ' Document keywords and any type not listed here keep their bare name,
                            ' without the prefix.
                            Case Else
                                schlagwort = inoxKeyword.Name
                        End Select
                        schlagwortliste.Add(schlagwort)

                    End If
                Next
            Next
            Return schlagwortliste
        Catch ex As Exception
            MessageBox.Show(Me.GetType.Name & "  " & ex.Message)
        End Try
        Return Nothing
    End Function

    Public Function GetUserHashTable() As Hashtable
        Try
            Dim sec As IAPSecNew = CType(APModules.GetModule(Nothing, APModules.ModTYPE.APSEC), IAPSecNew)
            Dim userhash As New Hashtable()
            For i As Integer = 0 To sec.Users.Count - 1
                ' Hashtable.Add throws on a repeated or Nothing ShortName, so one duplicate user
                ' makes the whole call log the error and return Nothing.
                userhash.Add(sec.Users(i).ShortName, sec.Users(i).LongName)
            Next
            Return userhash
        Catch ex As Exception
            ' The current Windows user and machine name go into the log line so the failure can be
            ' placed.
            tools.log.Logschreiben(Environment.UserName & "  " & Environment.MachineName & " " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Counts overlapping matches, because each new search starts one character after the previous
    ''' hit rather than after its end. With Text "aaa" and Find "aa", the searches find 0 and then 1
    ''' and then nothing, giving 2. A Nothing or empty Find returns -1 to tell it apart from zero
    ''' matches.
    ''' </summary>
    Public Function StringCount(ByVal Text As String, ByVal Find As String, ByVal CompareType As System.StringComparison) As Integer

        If IsNothing(Find) OrElse Find.Length = 0 Then Return -1

        Dim count As Integer = 0
        Dim index As Integer = -1
        Do
            ' Starting from index -1 makes the first search begin at 0, and a hit can be at most
            ' Text.Length minus Find.Length, so index + 1 never passes the end of Text.
            index = Text.IndexOf(Find, index + 1, CompareType)

            If index >= 0 Then count += 1

        Loop While Not (index < 0)

        Return count

    End Function


End Class
