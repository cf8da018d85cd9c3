' Keeps program settings and per-document-field settings in one INI file whose path is fixed in
' the constructor. The constructor initialises the licence helper and the log path, then makes
' sure the file and its folder exist. After that, every property and function reads or writes one
' section/key pair through the tools.tool INI helpers. The enum member names from IniEnum, turned
' into text with ToString, serve as the section and key names. Document fields are stored as their
' own sections. Their numbered keyword keys are read by GetSchlagwoerter and rewritten by
' SetSchlagwoerter.
Imports SelriRix.IniEnum
Imports tools
Imports System.IO

Public Class IniSettings

    ''' <summary>
    ''' Full path of the INI file, set once in the constructor and used by every read and write.
    ''' </summary>
    Private iniFile As String

    ''' <summary>
    ''' The log path is set before BuildIniPath runs so that any folder or file creation error it
    ''' logs goes to the given path.
    ''' </summary>
    Sub New(iniFile As String, Logpfad As String)

        Me.iniFile = iniFile

        Lizenztool.InitializeDLL(Localization.StringTable.CBoard(6016))
        'LogPfadFestlegen setzen
        log.LogPfadFestlegen(Logpfad)

        ' BuildIniPath returns False on failure, but that result is discarded here, so the object
        ' is still created and later reads simply fall back to their defaults.
        Call BuildIniPath(iniFile)

    End Sub

#Region "neue Settings Systematik"

    ''' <summary>
    ''' Stored as free text under the USERCHANGED key of the CONFIG section; reading trims
    ''' surrounding blanks, and writing replaces the whole value.
    ''' </summary>
    Public Property USERCHANGED As String
        Get
            Return GetSet_SettingsValue(eGetSetMode.GetMode, Settingsheader.CONFIG, SettingsKey.USERCHANGED, "")
        End Get
        Set(value As String)
            GetSet_SettingsValue(eGetSetMode.SetMode, Settingsheader.CONFIG, SettingsKey.USERCHANGED, value)
        End Set
    End Property

    ''' <summary>
    ''' Dokumentfeld is the section name and the DocKey member name is the key. GetMode returns the
    ''' trimmed value, or an empty string if the key is missing. SetMode writes Wert and returns an
    ''' empty string.
    ''' </summary>
    Function GetSetDokfeld(Dokumentfeld As String, IniKey As DocKey, GetSetMode As eGetSetMode, Optional Wert As String = "") As String

        Select Case GetSetMode
            Case eGetSetMode.GetMode
                Return tools.tool.INI_Read(Dokumentfeld, IniKey.ToString, String.Empty, iniFile).Trim
            Case eGetSetMode.SetMode
                tools.tool.INI_Write(Dokumentfeld, IniKey.ToString, Wert, iniFile)
                Return String.Empty
        End Select
        ' Reached only for a mode value outside the enum, which yields Nothing rather than an
        ' empty string.
        Return Nothing
    End Function

    ''' <summary>
    ''' Lists of all Documents in all Sektions from Inifile
    ''' </summary>
    ''' <param name="GetShowname">optional - enter Feldfullcaption instead of Dokumentfeld in list</param>
    ''' <returns>List of all Dokumentfields</returns>
    ''' <remarks>Do not Read all Settings of a Dokumentfield with this function. The function just checks all sektions in ini file.</remarks>
    Function GetAllDokumentFields(Optional GetShowname As Boolean = False) As List(Of String)
        Dim Liste As List(Of String) = tools.tool.INI_CountSektions(iniFile)
        Dim FullListe As List(Of String)

        ' If the file has no sections, Nothing is returned instead of an empty list, so callers
        ' must check for Nothing.
        If Liste IsNot Nothing AndAlso Liste.Count > 0 Then
            ' The first section in the file is always dropped. For sections A, B and C the result
            ' is B and C. If the file has only one section, the result is an empty list, not
            ' Nothing.
            Liste.RemoveRange(0, 1)

            If GetShowname = False Then Return Liste

            FullListe = New List(Of String)

            For Each winame As String In Liste
                ' A section without a caption adds an empty string, so the positions in the
                ' caption list still match the section order.
                FullListe.Add(tools.tool.INI_Read(winame, IniEnum.DocKey.FIELDFULLCAPTION.ToString, "", iniFile))
            Next
            Return FullListe
        Else
            Return Nothing
        End If


    End Function

    ''' <summary>
    ''' Returns a list of all Schlagwoerter of a Dokumentfeld
    ''' </summary>
    ''' <param name="DokumentenFeld">Sektion des Dokumentenfeldes</param>
    Function GetSchlagwoerter(DokumentenFeld As String) As List(Of String)
        Dim list As New List(Of String)
        Dim anzahl As Integer
        Dim anzahlDecimal As Integer = 0
        ' Counts the keys in the section whose name starts with the keyword prefix string; the
        ' reads below assume they are numbered from 1 without gaps.
        anzahlDecimal = tools.tool.INI_CountSektionKeys(iniFile, DokumentenFeld, Localization.StringTable.CBoard(36108))

        anzahl = 0
        If anzahlDecimal > 0 Then
            For i As Integer = 0 To anzahlDecimal - 1
                anzahl += 1
                ' anzahl runs from 1 to the count, so a count of 3 reads prefix1, prefix2 and
                ' prefix3. A missing number yields an empty string in the list.
                list.Add(tools.tool.INI_Read(DokumentenFeld, Localization.StringTable.CBoard(36108) & anzahl, "", iniFile))
            Next
        End If
        Return list
    End Function

    ''' <summary>
    ''' Schreibt Liste mit Schlagwoertern in Ini in Sektion des Dokumentenfeldes
    ''' </summary>
    ''' <param name="SchlagwortListe">Liste mit Werten</param>
    ''' <returns>true, wenn die Liste geschrieben wurde</returns>
    Function SetSchlagwoerter(SchlagwortListe As List(Of String), DokumentenFeld As String) As Boolean

        ' A Nothing or empty list returns False and leaves the stored keywords untouched, so this
        ' method cannot clear a field's keyword list.
        If SchlagwortListe IsNot Nothing AndAlso SchlagwortListe.Count > 0 Then

            ' All existing prefix keys are deleted first. Otherwise, writing 2 keywords over an
            ' old list of 5 would leave keys 3 to 5 behind, and GetSchlagwoerter would read them
            ' back.
            Dim zuLoeschendeSchl As List(Of String) = tools.tool.INI_GetSektionKeyList(iniFile, DokumentenFeld, Localization.StringTable.CBoard(36108))
            If zuLoeschendeSchl IsNot Nothing AndAlso zuLoeschendeSchl.Count > 0 Then
                For Each key As String In zuLoeschendeSchl
                    tools.tool.INI_DeleteKey(DokumentenFeld, key, iniFile)
                Next
            End If
            For i As Integer = 0 To SchlagwortListe.Count - 1
                ' Keys are numbered from 1, which matches the numbering GetSchlagwoerter reads.
                tools.tool.INI_Write(DokumentenFeld, Localization.StringTable.CBoard(36108) & CStr(i + 1), SchlagwortListe(i), iniFile)
            Next
            Return True
        Else
            Return False
        End If

    End Function

    Private Function GetSet_BoolValue(GetSet As eGetSetMode, header As Settingsheader, Key As SettingsKey, Optional InputValue As Boolean = False) As Boolean
        Select Case GetSet
            Case eGetSetMode.GetMode
                ' A missing key falls back to the table string at index 35658, and that string is
                ' one of the cases that map to False below.
                Dim tmpVal As String = tools.tool.INI_Read(header.ToString, Key.ToString, Localization.StringTable.CBoard(35658), iniFile)
                ' The value is lowercased before it is compared with the table strings as they
                ' stand. Only a match with index 17628 gives True; every other value, including
                ' unknown text, gives False. SetMode writes Boolean.ToString, that is "True" or
                ' "False".
                Select Case tmpVal.ToLower
                    Case ""
                        Return False
                    Case Localization.StringTable.CBoard(35658)
                        Return False
                    Case Localization.StringTable.CBoard(35672)
                        Return False
                    Case Localization.StringTable.CBoard(22252)
                        Return False
                    Case Localization.StringTable.CBoard(17628)
                        Return True
                End Select
                Return False

            Case eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, InputValue.ToString, iniFile)
                Return False

            Case Else
                Return False

        End Select

    End Function

    Private Function GetSet_IntValue(GetSet As eGetSetMode, header As Settingsheader, Key As SettingsKey, Optional InputValue As Integer = 0) As Integer
        Select Case GetSet
            Case eGetSetMode.GetMode
                Dim tmpVal As String = tools.tool.INI_Read(header.ToString, Key.ToString, Localization.StringTable.CBoard(22252), iniFile)
                ' Non-numeric text, including an empty value, reads as 0, so a stored 0 cannot be
                ' told apart from a missing or unreadable value.
                If IsNumeric(tmpVal) Then
                    Return Integer.Parse(tmpVal)
                Else
                    Select Case tmpVal.ToLower
                        Case ""
                            Return 0
                    End Select
                    Return 0
                End If


            Case eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, InputValue.ToString, iniFile)
                Return 0

            Case Else
                Return 0

        End Select

    End Function

    Private Function GetSet_SettingsValue(GetSet As eGetSetMode, header As Settingsheader, Key As SettingsKey, Optional InputValue As String = "") As String
        Select Case GetSet
            Case eGetSetMode.GetMode
                ' Reading returns the trimmed text, or an empty string for a missing key.
                Return tools.tool.INI_Read(header.ToString, Key.ToString, String.Empty, iniFile).Trim

            Case eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, InputValue, iniFile)


            Case Else

        End Select
        ' SetMode and unknown modes both end here and return Nothing; only GetMode returns text.
        Return Nothing
    End Function

    Private Function GetSet_DateValue(GetSet As eGetSetMode, header As Settingsheader, Key As SettingsKey, Optional Value As Date = #1/1/1900#) As Date
        Select Case GetSet
            Case eGetSetMode.GetMode
                ' Both the default and the parsed text depend on the current culture's date
                ' format, because CStr, IsDate and Date.Parse all use it.
                Dim tmpVal As String = tools.tool.INI_Read(header.ToString, Key.ToString, CStr(#1/1/1900#), iniFile)
                If IsDate(tmpVal) Then
                    Return Date.Parse(tmpVal)
                Else
                    Select Case tmpVal.ToLower
                        Case ""
                            ' Nothing converts to the Date default value (1 January 0001), not to
                            ' the 1900 default, so callers see that value for empty or unparseable
                            ' entries.
                            Return Nothing
                        Case Localization.StringTable.CBoard(35684)
                            Return Nothing
                    End Select
                    Return Nothing
                End If

            Case eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, Value.ToString, iniFile)
                Return Nothing

            Case Else
                Return Nothing

        End Select
    End Function

#End Region

#Region "helpers"

    ''' <summary>
    ''' Returns False as soon as creating the folder fails; in that case no file creation is
    ''' attempted.
    ''' </summary>
    Private Function BuildIniPath(iniFile As String) As Boolean

        Dim dicName As String = System.IO.Path.GetDirectoryName(iniFile)
        ' GetDirectoryName gives an empty string for a bare file name, so no folder is created and
        ' the file goes in the current directory.
        If dicName <> "" AndAlso Directory.Exists(dicName) = False Then
            Try
                Directory.CreateDirectory(dicName)
            Catch ex As Exception
                log.Logschreiben(Environment.UserName & Localization.StringTable.CBoard(6068) & Environment.MachineName & Localization.StringTable.CBoard(6068) & Me.GetType.Name & Localization.StringTable.CBoard(35708) & ex.ToString)
                Return False
            End Try
        End If
        ' An existing file is never changed; only a missing file gets the starter content.
        If Not System.IO.File.Exists(iniFile) Then
            Try
                Using oStreamWriter As New StreamWriter(iniFile)
                    ' Writes the CONFIG section header followed by an INOXCONFIGSTATUS entry and a
                    ' LASTCHANGE entry holding the current time. The key and value separator comes
                    ' from the string table.
                    oStreamWriter.WriteLine(Localization.StringTable.CBoard(35792) & Settingsheader.CONFIG.ToString & Localization.StringTable.CBoard(29334))
                    oStreamWriter.WriteLine("" & SettingsKey.INOXCONFIGSTATUS.ToString & Localization.StringTable.CBoard(9374))
                    oStreamWriter.WriteLine("" & SettingsKey.LASTCHANGE.ToString & Localization.StringTable.CBoard(9374) & Date.Now.ToString)

                End Using
                Return True
            Catch ex As Exception
                log.Logschreiben(Environment.UserName & Localization.StringTable.CBoard(6068) & Environment.MachineName & Localization.StringTable.CBoard(35798) & ex.ToString)
                Return False
            End Try
        Else
            Return True
        End If



    End Function

#End Region


End Class
