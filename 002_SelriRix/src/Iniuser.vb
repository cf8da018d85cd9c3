' Maps Cobra user abbreviations to Velbenor logins in an INI file, with one section per
' abbreviation holding the InxUser and InxPasswort keys. The constructor stores the path, calls
' InitializeDLL and sets the log path. It then lets PruefeIni create the folder and a file holding
' only a comment line when they are missing. GetCobraKurzel lists the sections, while
' GetVelbenorUser and GetinxPasswort each read or write one key. The password passes through Crypt
' on write and DeCrypt on read.
Imports System.IO
Imports tools.tool
Imports tools.log
Imports tools
Imports tools.Lizenztool

''' <summary>
''' Zuordnung der Cobrakürzel zu den Velbenor Benutzern
''' </summary>
Public Class IniUser

    Private sIniuserFile As String 'enthält dateiname von Ini

    Public Sub New(iniFile As String, Logpfad As String)
        sIniuserFile = iniFile
        InitializeDLL("DLL_LICENSE_KEY_PLACEHOLDER")
        log.LogPfadFestlegen(Logpfad)
        ' As in IniSearch, the result of PruefeIni is dropped, so a failure is visible only in the
        ' log.
        PruefeIni(iniFile)
    End Sub

    ''' <summary>
    ''' Liefert alle Cobrakürzel (Sektionen der Ini)
    ''' </summary>
    Public Function GetCobraKurzel() As List(Of String)
        Return INI_CountSektions(sIniuserFile)
    End Function

    ''' <summary>
    ''' Holt oder setzt den Velbenor Benutzer zu einem Cobrakürzel
    ''' </summary>
    Public Function GetVelbenorUser(cobrauserkuerzel As String, GetSet As IniEnum.eGetSetMode, Optional VelbenorUser As String = "") As String
        ' Get returns the stored login, or an empty string when the abbreviation has no section or
        ' key. Set writes VelbenorUser, which defaults to empty, and returns an empty string.
        If GetSet = IniEnum.eGetSetMode.GetMode Then
            Return INI_Read(cobrauserkuerzel, IniEnum.UserKey.InxUser.ToString(), String.Empty, sIniuserFile)
        End If
        If GetSet = IniEnum.eGetSetMode.SetMode Then
            INI_Write(cobrauserkuerzel, IniEnum.UserKey.InxUser.ToString(), VelbenorUser, sIniuserFile)
            Return String.Empty
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Holt oder setzt das verschlüsselte Velbenor Passwort zu einem Cobrakürzel
    ''' </summary>
    Public Function GetinxPasswort(cobrauserkuerzel As String, GetSet As IniEnum.eGetSetMode, Optional VelbenorPasswort As String = "") As String
        Try
            If GetSet = IniEnum.eGetSetMode.GetMode Then
                Dim strPasswort As String = INI_Read(cobrauserkuerzel, IniEnum.UserKey.InxPasswort.ToString(), String.Empty, sIniuserFile)
                ' An empty stored value is returned as is, without calling DeCrypt. Set with an
                ' empty password writes an empty key without calling Crypt, so an empty string
                ' stands for no password in both directions.
                If strPasswort <> String.Empty Then
                    Return DeCrypt(strPasswort)
                End If
                Return String.Empty
            End If
            If GetSet = IniEnum.eGetSetMode.SetMode Then
                If VelbenorPasswort = String.Empty Then
                    INI_Write(cobrauserkuerzel, IniEnum.UserKey.InxPasswort.ToString(), String.Empty, sIniuserFile)
                Else
                    INI_Write(cobrauserkuerzel, IniEnum.UserKey.InxPasswort.ToString(), Crypt(VelbenorPasswort), sIniuserFile)
                End If
                Return String.Empty
            End If
            Return String.Empty
        Catch ex As Exception
            ' Any failure, including in Crypt or DeCrypt, yields an empty string, the same as no
            ' password. The log line carries the exception text.
            log.Logschreiben(Environment.UserName + vbTab + System.Environment.MachineName + vbTab + MyBase.GetType().Name + vbTab + "Fehler beim Zugriff auf das Passwort: " + ex.ToString())
            Return String.Empty
        End Try
    End Function

    Private Function PruefeIni(iniPath As String) As Boolean

        Dim strPath As String = Path.GetDirectoryName(iniPath)
        If Directory.Exists(strPath) = False Then
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception
                log.Logschreiben(Environment.UserName + vbTab + System.Environment.MachineName + vbTab + MyBase.GetType().Name + vbTab + "Kann Verzeichnis nicht anlegen: " + ex.ToString())
                Return False
            End Try
        End If
        If File.Exists(iniPath) = False Then
            Try
                Using sw As New StreamWriter(iniPath)
                    ' The new file holds only this comment line. Sections appear through the Set
                    ' paths of GetVelbenorUser and GetinxPasswort.
                    sw.WriteLine("; Benutzerzuordnung")
                    sw.Flush()
                    sw.Close()
                End Using
                Return True
            Catch ex As Exception
                log.Logschreiben(Environment.UserName + vbTab + System.Environment.MachineName + vbTab + "Kann Schreiben nicht anlegen: " + ex.ToString())
                Return False
            End Try
        Else
            Return True
        End If
    End Function

End Class
