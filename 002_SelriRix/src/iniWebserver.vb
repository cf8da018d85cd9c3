' Keeps the web server address and port in their own INI file under the WEBSERVER section. The
' constructor stores the path, initialises the licence helper, sets the log path and then makes
' sure the folder and file exist, seeding the two keys with the table separator and no value. The
' Webserver and WebserverPort properties read and write their keys through GetSet_SettingsValue,
' which passes the enum member names as section and key. The bool, int and date helpers follow the
' same pattern as in IniSettings and read or write the same file.
Imports tools
Imports System.IO


Public Class iniWebserver

    ''' <summary>
    ''' Full path of the web server INI file, set once in the constructor.
    ''' </summary>
    Private iniFile As String

    Sub New(iniFile As String, Logpfad As String)

        Me.iniFile = iniFile

        ' The log path is set before BuildIniPath so that errors logged there go to the given
        ' path; the result of BuildIniPath is discarded, so construction succeeds even if the file
        ' could not be created.
        Lizenztool.InitializeDLL(Localization.StringTable.CBoard(6016))
        'LogPfadFestlegen setzen
        log.LogPfadFestlegen(Logpfad)
        Call BuildIniPath(iniFile)

    End Sub

#Region "neue Settings Systematik"

    Private Function BuildIniPath(iniFile As String) As Boolean

        Dim dicName As String = System.IO.Path.GetDirectoryName(iniFile)

        ' A bare file name has no folder part, so folder creation is skipped.
        If dicName <> "" AndAlso Directory.Exists(dicName) = False Then
            Try
                Directory.CreateDirectory(dicName)
            Catch ex As Exception
                log.Logschreiben(Environment.UserName & Localization.StringTable.CBoard(6068) & Environment.MachineName & Localization.StringTable.CBoard(6068) & Me.GetType.Name & Localization.StringTable.CBoard(35708) & ex.ToString)
                Return False
            End Try
        End If

        ' Only a missing file is seeded; an existing file is left as it is.
        If Not System.IO.File.Exists(iniFile) Then
            Try
                Using oStreamWriter As New StreamWriter(iniFile)
                    ' The section header is built from the table strings around WEBSERVER,
                    ' followed by the two key lines with no value after the separator.
                    oStreamWriter.WriteLine(Localization.StringTable.CBoard(35792) & IniEnum.Settingsheader.WEBSERVER.ToString & Localization.StringTable.CBoard(29334))
                    oStreamWriter.WriteLine("" & IniEnum.SettingsKey.VELBENORWEBSERVER.ToString & Localization.StringTable.CBoard(9374))
                    oStreamWriter.WriteLine("" & IniEnum.SettingsKey.VELBENORWEBSERVERPORT.ToString & Localization.StringTable.CBoard(9374))


                    oStreamWriter.Flush()
                    oStreamWriter.Dispose()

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

    Private Function GetSet_BoolValue(GetSet As IniEnum.eGetSetMode, header As IniEnum.Settingsheader, Key As IniEnum.SettingsKey, Optional InputValue As Boolean = False) As Boolean
        Select Case GetSet
            Case IniEnum.eGetSetMode.GetMode
                ' A missing key falls back to the table string at index 35658, which is one of the
                ' cases that map to False.
                Dim tmpVal As String = tools.tool.INI_Read(header.ToString, Key.ToString, Localization.StringTable.CBoard(35658), iniFile)
                ' The value is lowercased and compared with the table strings as they stand; only
                ' index 17628 yields True.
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

            Case IniEnum.eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, InputValue.ToString, iniFile)
                Return False

            Case Else
                Return False

        End Select

    End Function

    Private Function GetSet_IntValue(GetSet As IniEnum.eGetSetMode, header As IniEnum.Settingsheader, Key As IniEnum.SettingsKey, Optional InputValue As Integer = 0) As Integer
        Select Case GetSet
            Case IniEnum.eGetSetMode.GetMode
                Dim tmpVal As String = tools.tool.INI_Read(header.ToString, Key.ToString, Localization.StringTable.CBoard(22252), iniFile)
                ' Non-numeric or empty text reads as 0.
                If IsNumeric(tmpVal) Then
                    Return Integer.Parse(tmpVal)
                Else
                    Select Case tmpVal.ToLower
                        Case ""
                            Return 0
                    End Select
                    Return 0
                End If


            Case IniEnum.eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, InputValue.ToString, iniFile)
                Return 0

            Case Else
                Return 0

        End Select

    End Function

    Private Function GetSet_SettingsValue(GetSet As IniEnum.eGetSetMode, header As IniEnum.Settingsheader, Key As IniEnum.SettingsKey, Optional InputValue As String = "") As String
        Select Case GetSet
            Case IniEnum.eGetSetMode.GetMode
                ' Returns the trimmed value, or an empty string when the key is missing.
                Return tools.tool.INI_Read(header.ToString, Key.ToString, String.Empty, iniFile).Trim

            Case IniEnum.eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, InputValue, iniFile)

            Case Else

        End Select
        ' SetMode also ends here, so a write returns Nothing.
        Return Nothing
    End Function

    Private Function GetSet_DateValue(GetSet As IniEnum.eGetSetMode, header As IniEnum.Settingsheader, Key As IniEnum.SettingsKey, Optional Value As Date = #1/1/1900#) As Date
        Select Case GetSet
            Case IniEnum.eGetSetMode.GetMode
                ' The 1900 default is formatted with the current culture, and IsDate and
                ' Date.Parse read it the same way.
                Dim tmpVal As String = tools.tool.INI_Read(header.ToString, Key.ToString, CStr(#1/1/1900#), iniFile)
                If IsDate(tmpVal) Then
                    Return Date.Parse(tmpVal)
                Else
                    Select Case tmpVal.ToLower
                        Case ""
                            ' Nothing becomes the Date default (1 January 0001), not the 1900
                            ' value.
                            Return Nothing

                        Case Localization.StringTable.CBoard(35684)
                            Return Nothing

                    End Select
                    Return Nothing
                End If

            Case IniEnum.eGetSetMode.SetMode
                tools.tool.INI_Write(header.ToString, Key.ToString, Value.ToString, iniFile)
                Return Nothing

            Case Else
                Return Nothing

        End Select
    End Function

    Public Property Webserver As String
        Get
            ' An empty result means that no server address has been entered, because the new file
            ' seeds the key without a value.
            Return GetSet_SettingsValue(IniEnum.eGetSetMode.GetMode, IniEnum.Settingsheader.WEBSERVER, IniEnum.SettingsKey.VELBENORWEBSERVER, "")
        End Get
        Set(value As String)
            GetSet_SettingsValue(IniEnum.eGetSetMode.SetMode, IniEnum.Settingsheader.WEBSERVER, IniEnum.SettingsKey.VELBENORWEBSERVER, value)
        End Set
    End Property

    ''' <summary>
    ''' The port is kept as text and never converted to a number here, so callers must parse and
    ''' check it themselves.
    ''' </summary>
    Public Property WebserverPort As String
        Get
            Return GetSet_SettingsValue(IniEnum.eGetSetMode.GetMode, IniEnum.Settingsheader.WEBSERVER, IniEnum.SettingsKey.VELBENORWEBSERVERPORT, "")
        End Get
        Set(value As String)
            GetSet_SettingsValue(IniEnum.eGetSetMode.SetMode, IniEnum.Settingsheader.WEBSERVER, IniEnum.SettingsKey.VELBENORWEBSERVERPORT, value)
        End Set
    End Property

#End Region

End Class
