' Holds the archive menu item's context. The constructor initialises the licence DLL with a
' character-code string, stores the system info, fixes the log path and builds a private
' IniSettings from the system info's IniInxSettings. The private helpers split archive filing
' strings on globaleSystemInfo.Separator, so they depend on the constructor having stored that
' object.
Imports tools

Public Class DokAusArchivMenuItem
    ''' <summary>
    ''' Mit globalne BasisSystemdaten aufrufen
    ''' </summary>
    ''' <remarks></remarks>
    Private globaleSystemInfo As ZalbefenSysinfo


    ''' <summary>
    ''' INI objekt
    ''' </summary>
    ''' <remarks></remarks>
    Private myini As IniSettings


    Public Sub New(ZalbefenSysInfo As ZalbefenSysinfo, ini As IniSettings)
        Call Lizenztool.InitializeDLL(Chr(111) + Chr(112) + Chr(116) + Chr(105) + Chr(111) + Chr(110) + Chr(101) + Chr(110))

        Me.globaleSystemInfo = ZalbefenSysInfo
        ' The log path is fixed before the IniSettings object is created, and the same
        ' SystemLogfad is handed to it.
        Call tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)

        ' Unlike Einstellungen, which receives an existing IniSettings, this class creates its own
        ' from the system info.
        Me.myini = New IniSettings(Me.globaleSystemInfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
    End Sub

    ''' <summary>
    ''' Letztes Array feld auswerfen
    ''' </summary>
    ''' <param name="FilablageFeld"></param>
    ''' <param name="Separator"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LetztenArrayWertAuslesen(FilablageFeld As String, Separator As String, Title As String, rootId As String) As String
        Dim Rückgabwert As String = String.Empty
        Dim RückgabeString As String = String.Empty
        Dim myListe As List(Of String) = New List(Of String)
        Try
            If Not myListe Is Nothing Then
                For Each item In myListe
                    Rückgabwert = item.Split(Me.globaleSystemInfo.Separator).Last
                    Return Rückgabwert
                Next
            End If
            Return Rückgabwert
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Searchnode mit inhalt aufbauen
    ''' </summary>
    ''' <param name="Ablageort"></param>
    ''' <param name="searchwerte"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchnodeAufbauen(Ablageort As String, searchwerte As String) As String
        Return Nothing

    End Function

    ''' <summary>
    ''' Wert aus Archiv Filablagefeld auslesen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FilablageWertAuslesen(filablagestring As String, pos As Integer) As String
        Try
            ' The string is split on the configured separator and the zero-based pos-th part is
            ' returned. A pos past the end, or a Nothing filablagestring, throws, and the catch
            ' turns that into Nothing.
            Dim i As String() = filablagestring.Split(Me.globaleSystemInfo.Separator)
            If i.Length >= 0 Then
                Return i(pos)
            End If
        Catch ex As Exception
            Return Nothing
        End Try
        Return Nothing
    End Function

End Class
