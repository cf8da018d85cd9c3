' Collects the folders, file versions and INI settings that the rest of the program needs, taking
' them from a locally installed program found through the registry. ReNewInfos drives everything.
' It finds the install key and reads the program folder from it, then reads the server data path
' from ce.connection.ini. From that path it derives the system, user and logging folders and
' creates them. Last, it assigns the settings and webserver INI paths, and those setters build the
' IniSettings and iniWebserver containers. UserShortname and CobraDatabaseName must be set before
' ReNewInfos runs, because the derived paths use them.
Imports tools


Public Class ZalbefenSysinfo

    ''' <summary>
    ''' Holds the full registry key name, including its hive, that SuchenRegKey stores.
    ''' GetCobraLocal needs that full name because it passes it to Registry.GetValue, so
    ''' SuchenRegKey must run first.
    ''' </summary>
    Private Cobra5RegistryPfad As String = String.Empty


    Public Sub New()

        ' Every instance initializes the license helper in its constructor, before any other
        ' member can run.
        Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
    End Sub

    Public ReadOnly Property Separator() As String
        Get
            ' The Char literal is converted to a one-character String.
            Separator = "#"c
        End Get
    End Property

    Public ReadOnly Property ZalbefenSeparator() As String
        Get
            ZalbefenSeparator = "|"c
        End Get
    End Property

    Public ReadOnly Property KeywordPrefix() As String
        Get
            KeywordPrefix = "KW~"
        End Get
    End Property

    Public ReadOnly Property DokKlassPrefix() As String
        Get
            DokKlassPrefix = "@"c
        End Get
    End Property

#Region "Cobra DMS Setup"
    ''' <summary>
    ''' Must be set before ReNewInfos, which names the settings INI after it.
    ''' </summary>
    Public Property CobraDatabaseName As String

    Public Property CobraVersionNummer As String


    Public Property CobraVersion As String


    Public ReadOnly Property ProviderBezeichnung() As String
        Get
            ProviderBezeichnung = "Velbenor"
        End Get
    End Property
    Public Property VelbenorConnectorVersion() As String

    Public Property CobraLokalProgPfad() As String

    Public Property CobraServerSystempfad() As String

    Public Property CobraServerBenutzerPfad() As String
#End Region

    Public Property InoxsionWebServer As String
        Get
            ' The container exists only after IniInxWebserver has been assigned, as ReNewInfos
            ' does at its end. Until then, reading or writing this property fails on a null
            ' reference.
            Return Me._iniWebserverContainer.Webserver
        End Get
        Set(value As String)
            Me._iniWebserverContainer.Webserver = value
        End Set
    End Property

    Public Property InoxsionWebServerPort As String
        Get
            Return Me._iniWebserverContainer.WebserverPort
        End Get
        Set(value As String)
            Me._iniWebserverContainer.WebserverPort = value
        End Set

    End Property


    Public Property InxTempVerzeichnis() As String

    Public Property InxTempVerzeichnisDokumentenvorschau() As String

    Public Property LizenzVorhandenUndGueltig() As Boolean


    Public Property UserShortname() As String

    Public Property UserLongname() As String

    Public Property VelbenorUservorhanden As Boolean

    Public Property VelbenorUsername As String

    Public Property VelbenorPasswort As String

    Private _SystemLogfad As String
    Public Property SystemLogfad() As String
        Get
            Return _SystemLogfad
        End Get
        Set(fad As String)
            _SystemLogfad = fad
        End Set
    End Property

#Region "Ini-Files"
    Private _IniFadVelbenorSettings As String
    Private _iniSettingsContainer As IniSettings

    Private _IniFadVelbenorWebserver As String
    Private _iniWebserverContainer As iniWebserver

    Public Property IniInxSettings() As String
        '(Velbenor Provider Settings auf dem Lokalen rechner)
        Get
            Return Me._IniFadVelbenorSettings
        End Get
        Set(fad As String)
            Me._IniFadVelbenorSettings = fad
            ' The container captures SystemLogfad at this moment. Assigning a new log path later
            ' does not reach an existing container, so the log path has to be set first.
            Me._iniSettingsContainer = New IniSettings(fad, SystemLogfad)

        End Set
    End Property

    Public Property CobraInstallationVorhanden() As Boolean

    Public Property InoxsionUserAnmeldeDatei As String
#End Region

    Public Property InoxsionConnectorLizenzVorhanden As Boolean

    Public ReadOnly Property OCRTempPath As String
        Get
            ' This relative path resolves against the current working directory, not against the
            ' program folder.
            Return ".\temp\"
        End Get

    End Property


    Public Property IniInxWebserver As String
        Get
            Return Me._IniFadVelbenorWebserver
        End Get
        Set(value As String)
            Me._IniFadVelbenorWebserver = value

            Me._iniWebserverContainer = New iniWebserver(value, SystemLogfad)

        End Set
    End Property

    ''' <summary>
    ''' Does nothing when no install key is found, and then the derived properties keep their
    ''' earlier values. The order of the steps matters: the local folder comes first and feeds the
    ''' connection INI read, and the log folder comes before the INI setters that capture it.
    ''' </summary>
    Public Sub ReNewInfos()



        Me.CobraInstallationVorhanden = Me.SuchenRegKey()
        If Me.CobraInstallationVorhanden = True Then

            Me.CobraLokalProgPfad = Me.GetCobraLocal(Cobra5RegistryPfad)


            ' CobraLokalProgPfad is concatenated directly, so the registry value must already end
            ' with a backslash.
            Me.CobraServerSystempfad = tool.INI_Read("Common", "DataPath", "", CobraLokalProgPfad & "ce.connection.ini")
            ' Guarantees a trailing backslash, which the seven-character cut below and the
            ' "System\" append rely on.
            If Me.CobraServerSystempfad.EndsWith("\") = False Then
                Me.CobraServerSystempfad = CobraServerSystempfad + "\"
            End If
            Me.VelbenorConnectorVersion = Me.FileVersion(CobraLokalProgPfad & "VelbenorConnector.DLL")
            Me.CobraVersionNummer = Me.FileVersion(CobraLokalProgPfad & "ce.dll")


            Me.InxTempVerzeichnisDokumentenvorschau = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "DocumentPreviewVelbenor")
            tool.VerzeichnisAnlegen(Me.InxTempVerzeichnisDokumentenvorschau)

            ' Cuts the last seven characters and appends the user folder. For example,
            ' "D:\Dms\Server\" (14 characters) becomes "D:\Dms\" and then "D:\Dms\Users\abc\" when
            ' UserShortname is "abc". A data path shorter than seven characters makes Substring
            ' throw, and this method does not catch it. An unset UserShortname gives "Users\\".
            Me.CobraServerBenutzerPfad = (Me.CobraServerSystempfad.Substring(0, Me.CobraServerSystempfad.Length - 7)) + "Users\" & UserShortname & "\"


            ' This line runs after the user path is built, so the seven-character cut above still
            ' works on the bare data path.
            Me.CobraServerSystempfad = Me.CobraServerSystempfad & "System\"
            tool.VerzeichnisAnlegen(CobraServerSystempfad)

            tool.VerzeichnisAnlegen(CobraServerBenutzerPfad)
            ' The log path is set first, as the settings container is created with it.
            Me.SystemLogfad = Me.CobraServerSystempfad & "Logging\"
            tool.VerzeichnisAnlegen(Me.SystemLogfad)
            ' Assigning the setter replaces the settings container, which is built with the
            ' logging folder set just above.
            Me.IniInxSettings = Me.CobraServerSystempfad & Me.CobraDatabaseName + ".ini"

            Me.InoxsionUserAnmeldeDatei = Me.CobraServerSystempfad & "cinox_users.csv"
            Me.IniInxWebserver = Me.CobraServerSystempfad & "Webserver.Ini"

        End If
    End Sub

    Private Function FileVersion(datei As String) As String

        If IO.File.Exists(datei) = True Then
            Dim fvi As FileVersionInfo
            fvi = FileVersionInfo.GetVersionInfo(datei)
            Return fvi.ProductVersion
        End If
        Return "Unbekannt"

    End Function

    ''' <summary>
    ''' Prefers D_InstallPath over InstallPath and returns an empty string when neither value
    ''' exists. A null key name or any registry error shows a message box and also returns an empty
    ''' string.
    ''' </summary>
    Private Function GetCobraLocal(RegPathName As String) As String
        Dim strCobraLocal As String = String.Empty
        Try
            If RegPathName Is Nothing Then
                MessageBox.Show("Cobra Programmverzeichnis konnte nicht ermittelt werden" & vbCrLf & "Bitte Cobra DMS neu installieren", "Kein Eintrag gefunden",
MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                If My.Computer.Registry.GetValue(RegPathName, "D_InstallPath", Nothing) IsNot Nothing Then
                    strCobraLocal = CType(My.Computer.Registry.GetValue(RegPathName, "D_InstallPath", Nothing), String)
                ElseIf My.Computer.Registry.GetValue(RegPathName, "InstallPath", Nothing) IsNot Nothing Then
                    strCobraLocal = CStr(My.Computer.Registry.GetValue(RegPathName, "InstallPath", String.Empty))
                Else
                    strCobraLocal = String.Empty
                End If
            End If
            Return strCobraLocal
        Catch ex As Exception
            MessageBox.Show("Fehler bei der Suche nach dem Cobra Installationsverzeichnis" & vbCrLf & "Bitte fürhren Sie eine Neuinstallation durch", "Fehler bei der Suche",
                             MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            Return String.Empty
        End Try
    End Function

    Private Function SuchenRegKey() As Boolean

        Dim officeMan5x64Key As Microsoft.Win32.RegistryKey = Nothing
        Dim officeMan5x86Key As Microsoft.Win32.RegistryKey = Nothing

        Try

            ' The Wow6432Node key is the 32-bit registry view on a 64-bit Windows, and it wins
            ' when both keys exist.
            officeMan5x64Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\CeWare\Office Manager\")

            officeMan5x86Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CeWare\Office Manager\")

            If officeMan5x64Key IsNot Nothing Then
                ' ToString gives the full key name with its hive, such as
                ' "HKEY_LOCAL_MACHINE\SOFTWARE\...", which is the form Registry.GetValue expects.
                Cobra5RegistryPfad = officeMan5x64Key.ToString()
                officeMan5x64Key.Close()
                ' Both opened keys are closed on every successful branch, even when only one of
                ' them is used.
                If officeMan5x86Key IsNot Nothing Then officeMan5x86Key.Close()
            ElseIf officeMan5x86Key IsNot Nothing Then
                Cobra5RegistryPfad = officeMan5x86Key.ToString()
                officeMan5x86Key.Close()
            Else
                MessageBox.Show("Cobra Programmverzeichnis konnte nicht ermittelt werden" & vbCrLf & "Bitte Cobra DMS neu installieren", "Kein Eintrag gefunden",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)

                Cobra5RegistryPfad = String.Empty
            End If

            If Cobra5RegistryPfad = String.Empty Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show("Fehler bei der Suche nach dem Cobra Installationsverzeichnis" & vbCrLf & "Bitte fürhren Sie eine Neuinstallation durch", "Fehler bei der Suche",
                MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' After an exception Cobra5RegistryPfad keeps whatever value it held before.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The read direction copies the ProviderSettings application setting into the INI file. The
    ''' write direction copies the INI file back into that setting. Exceptions are swallowed and give
    ''' False; the file is closed in either case.
    ''' </summary>
    Public Function ProviderSettingsLesenSchreiben(ReadWrite As IniEnum.ConfigReadWrite) As Boolean
        Dim returnValue As Boolean = False

        Dim SettingsFileStream As System.IO.FileStream
        Dim SettingsStreamWriter As System.IO.StreamWriter
        ' Both directions use the same encoding, so a read followed by a write round-trips the
        ' same characters.
        Dim encoding As System.Text.Encoding = System.Text.Encoding.Default

        Try

            If ReadWrite = SelriRix.IniEnum.ConfigReadWrite.read Then
                Dim ProviderSettingsString As String = Configuration2.FileHelpers.DmsSettings.ProviderSettings
                ' The file is deleted first because OpenOrCreate does not truncate, and an older,
                ' longer file would otherwise keep a stale tail. If the stored settings lack the
                ' CONFIG name that the add-in's settings ini carries, the file stays deleted and False
                ' is returned.
                If (System.IO.File.Exists(Me.IniInxSettings)) Then
                    System.IO.File.Delete(Me.IniInxSettings)
                End If

                If ProviderSettingsString IsNot Nothing Then
                    If ProviderSettingsString.Contains(IniEnum.SettingsKey.CONFIG.ToString) Then
                        returnValue = True

                        ' The stored setting is written exactly as it is, so the INI file receives
                        ' the whole string.
                        SettingsFileStream = New IO.FileStream(Me.IniInxSettings, IO.FileMode.OpenOrCreate,
         IO.FileAccess.Write)
                        SettingsStreamWriter = New IO.StreamWriter(SettingsFileStream, encoding)
                        Using SettingsStreamWriter
                            SettingsStreamWriter.Write(Configuration2.FileHelpers.DmsSettings.ProviderSettings)
                            SettingsStreamWriter.Flush()

                            SettingsStreamWriter.Close()

                            SettingsStreamWriter.Dispose()
                        End Using


                    End If
                Else
                    ' When no setting is stored yet, a file holding only a "[Common]" section
                    ' header is created, and the call counts as successful.
                    SettingsFileStream = New IO.FileStream(Me.IniInxSettings, IO.FileMode.OpenOrCreate,
         IO.FileAccess.Write)
                    SettingsStreamWriter = New IO.StreamWriter(SettingsFileStream, encoding)
                    Using SettingsStreamWriter
                        SettingsStreamWriter.WriteLine("[Common]")

                        SettingsStreamWriter.Flush()

                        SettingsStreamWriter.Close()

                        SettingsStreamWriter.Dispose()
                    End Using
                    returnValue = True
                End If
            End If

            ' This check is independent of the read branch. An enum value that is neither read nor
            ' write leaves the result False.
            If ReadWrite = SelriRix.IniEnum.ConfigReadWrite.write Then
                ' When the INI file is missing, the application setting is left unchanged and
                ' False is returned.
                If (System.IO.File.Exists(Me.IniInxSettings)) Then
                    Using sw As New System.IO.StreamReader(Me.IniInxSettings, System.Text.Encoding.Default)
                        Dim ProviderSettingsString As String = sw.ReadToEnd()
                        sw.Close()
                        Configuration2.FileHelpers.DmsSettings.ProviderSettings = ProviderSettingsString
                    End Using
                    returnValue = True
                Else
                    returnValue = False
                End If

            End If

        Catch ex As Exception
            ' In the read direction the old file may already have been deleted by the time an
            ' error occurs, so False can mean that no INI file exists at all.
            returnValue = False
        End Try

        Return returnValue


    End Function
End Class
