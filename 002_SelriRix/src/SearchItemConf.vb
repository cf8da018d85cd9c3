' Keeps the search item collection in FileHelpers.DmsSettings and moves it to and from ini files.
' IniDateiListeLesen lists the files in a folder, and SearchInisInSearchItemsUmbauen turns each
' one into a SearchItem. SeachItemsSpeichern or SearchItemSave replaces the shared collection with
' those items or with fixed ones. SearchItemsInINISchreiben and SearchItemCaptionsLiefern read
' that collection, so it must be set first; otherwise the property access throws, and the method
' logs the error and returns Nothing. Log lines join user, machine, class name and message with
' "<I>".
Imports Cobra.Common.DocumentManagement
Imports Configuration2
''' <summary>
''' 2014.10.29 Fertig für Ausprogrammierung
''' </summary>
Public Class SearchItemConf

    Dim _ZalbefenSysInfo As ZalbefenSysinfo
    Dim _iniSettings As IniSettings

    ''' <param name="ZalbefenSysInfo">Entählt Systemkonfiguration</param>
    ''' <param name="ini">
    ''' Der Konfigurationsabschnitt des 
    ''' aktuellen Moduls
    ''' </param>
    Public Sub New(ByVal ZalbefenSysInfo As ZalbefenSysinfo, ByVal ini As IniSettings)

        tools.Lizenztool.InitializeDLL("<LICENSE_KEY>")
        _ZalbefenSysInfo = ZalbefenSysInfo
        tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        ' The field is built from the system info's IniInxSettings and log path.
        _iniSettings = New IniSettings(_ZalbefenSysInfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
    End Sub


    ''' <summary>
    ''' 2014.10.29 Verwendet, um die SearchItem zu laden und zu speichern.
    ''' </summary>
    Public Sub SearchItemSave()

        '1.SearchItem erstellen 
        Dim sitem As New SearchItem
        Dim sitem2 As New SearchItem
        Dim sitem3 As New SearchItem
        ' Replacing the collection discards any earlier items, so afterwards it holds exactly the
        ' two items below, in the order Cobra Suche 2 and then Cobra Suche 3.
        FileHelpers.DmsSettings.SearchItemCollection = New SearchItemCollection
        FileHelpers.DmsSettings.SearchItemCollection.SearchItems = New System.Collections.Generic.List(Of SearchItem)
        FileHelpers.DmsSettings.SearchItemCollection.SearchItems.Clear()


        Dim sitemListe As New List(Of SearchItem)

        sitem2.Caption = "Cobra Suche 2"
        sitem2.Enabled = True
        ' The two items differ only in caption and in scope, which is personal addresses here and
        ' workgroup addresses below.
        sitem2.Options = SearchItemOptions.PersonalAddresses
        sitem2.ProviderSettings = "Cobra Suche 2"


        sitem3.Caption = "Cobra Suche 3"
        sitem3.Enabled = True
        sitem3.Options = SearchItemOptions.WorkgroupAddresses
        sitem3.ProviderSettings = "Cobra Suche 3"


        sitemListe.Add(sitem2)
        sitemListe.Add(sitem3)

        For Each sitem In sitemListe
            FileHelpers.DmsSettings.SearchItemCollection.SearchItems.Add(sitem)
        Next
    End Sub

    Public Sub SeachItemsSpeichern(ByVal SearchList As List(Of SearchItem))
        Try
            '1.SearchItem erstellen 
            FileHelpers.DmsSettings.SearchItemCollection = New SearchItemCollection
            FileHelpers.DmsSettings.SearchItemCollection.SearchItems = New System.Collections.Generic.List(Of SearchItem)
            FileHelpers.DmsSettings.SearchItemCollection.SearchItems.Clear()


            If SearchList IsNot Nothing Then

                ' Items go in in the given order and duplicates are kept, and the same order is
                ' later used for ini files and captions.
                For Each sitem In SearchList
                    FileHelpers.DmsSettings.SearchItemCollection.SearchItems.Add(sitem)
                Next

            Else
                Dim logstring As String = String.Concat(Environment.UserName, "<I>", Environment.MachineName, "<I>", Me.GetType.Name, "<I>Es wurde eine leere SearchItem-Liste zum Speichern übergeben. ")
                tools.log.Logschreiben(logstring)
            End If

        Catch ex As Exception
            Dim logstring As String = String.Concat(Environment.UserName, "<I>", Environment.MachineName, "<I>", Me.GetType.Name, "<I>Es wurde eine leere SearchItem-Liste zum Speichern übergeben. ")
            tools.log.Logschreiben(logstring)
        End Try
    End Sub


    ''' <summary>
    ''' 2014.10.30 Verwendet, um Cobra Ini-Settings in ein SearchItem umzubauen ( IniInxSearch....... )
    ''' </summary>
    Public Function SearchInisInSearchItemsUmbauen(ByVal IniDateiListe As List(Of String)) As List(Of SearchItem)
        Try
            Dim SearchItemListe As New List(Of SearchItem)


            ' A Nothing list yields an empty list, while any exception during parsing yields
            ' Nothing.
            If IniDateiListe IsNot Nothing Then

                For Each inidatei In IniDateiListe
                    ' IniSearch is given the file path and the log path, and its CAPTION,
                    ' SUCHEAKTIV and ADRESSSCOPE values become the item's caption, enabled flag
                    ' and address scope.
                    Dim iniset As New IniSearch(inidatei, _ZalbefenSysInfo.SystemLogfad)
                    Dim sitem As New SearchItem
                    sitem.Caption = iniset.CAPTION
                    sitem.Enabled = iniset.SUCHEAKTIV
                    sitem.Options = iniset.ADRESSSCOPE

                    ' The whole file text is stored as ProviderSettings, read in the system
                    ' default code page, which is the same encoding SearchItemsInINISchreiben
                    ' writes with. If the file is missing, ProviderSettings keeps its default.
                    If IO.File.Exists(inidatei) Then
                        Dim inihalt As String = IO.File.ReadAllText(inidatei, System.Text.Encoding.Default)
                        sitem.ProviderSettings = inihalt
                    End If

                    SearchItemListe.Add(sitem)
                Next

            End If

            Return SearchItemListe

        Catch ex As Exception
            Dim logstring As String = String.Concat(Environment.UserName, "<I>", Environment.MachineName, "<I>", Me.GetType.Name, "<I>Es ist ein Fehler in der Methode SearchInisInSearchItemsUmbauen passiert. ", ex.Message)
            tools.log.Logschreiben(logstring)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' 2014.10.29 Verwendet, um alle INI Dateien eines Pfades ( in diesem Fall der SearchItem Vorlagepfad ) auszulesen.
    ''' </summary>
    Public Function IniDateiListeLesen(ByVal Pfad As String, ByVal Extension As String) As List(Of String)
        Dim l As New List(Of String)
        Dim fileinfo As IO.FileInfo
        Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(Pfad)

        Try
            ' Extension is used as a search pattern, so callers pass a wildcard such as "*.ini". A
            ' missing folder throws and is logged.
            Dim FInfo As IO.FileInfo() = di.GetFiles(Extension)

            If FInfo.Length > 0 Then

                For Each fileinfo In FInfo
                    l.Add(fileinfo.FullName.ToString)
                Next

            Else
                ' No matching file returns Nothing rather than an empty list, so callers see the
                ' same result as for an error.
                l = Nothing
            End If

            Return l

        Catch ex As Exception
            Dim logstring As String = String.Concat(Environment.UserName, "<I>", Environment.MachineName, "<I>", Me.GetType.Name, "<I>Es ist ein Fehler in der Methode IniDateiListeLesen mit dem Eingabeparameter ", Pfad, " passiert. ", ex.Message)
            tools.log.Logschreiben(logstring)
            Return Nothing
        End Try
    End Function

    Public Function SearchItemsInINISchreiben() As List(Of String)
        Try
            Dim l As New List(Of String)

            For Each sitem In FileHelpers.DmsSettings.SearchItemCollection.SearchItems
                l.Add(sitem.Caption)
                ' The caption is appended directly to CobraServerBenutzerPfad, so that path must
                ' end with a separator; for example, C:\Srv\ and Cobra Suche 2 give C:\Srv\Cobra
                ' Suche 2.ini. FileHelpers.SuchIniDatei keeps the last file written after the
                ' loop.
                FileHelpers.SuchIniDatei = _ZalbefenSysInfo.CobraServerBenutzerPfad & sitem.Caption & ".ini"

                ' An existing file is removed before it is written again. Two items with the same
                ' caption therefore share one file, and the later item wins.
                If IO.File.Exists(FileHelpers.SuchIniDatei) Then
                    IO.File.Delete(FileHelpers.SuchIniDatei)
                End If
                ' Append is False and the encoding is the system default, so each file is written
                ' fresh in the code page that SearchInisInSearchItemsUmbauen reads.
                Using iniwrite As New IO.StreamWriter(FileHelpers.SuchIniDatei, False, System.Text.Encoding.Default)

                    ' Only text that already holds the INXSUCHENAME= key is written as is. Anything
                    ' else becomes one empty INXSUCHENAME= line, so "Cobra Suche 2" from
                    ' SearchItemSave ends up as that single line. A ProviderSettings of Nothing throws
                    ' here, and files written before it stay on disk; Using closes this one.
                    If sitem.ProviderSettings.Contains("INXSUCHENAME=") Then
                        iniwrite.Write(sitem.ProviderSettings)
                        iniwrite.Flush()
                        iniwrite.Close()
                        iniwrite.Dispose()
                    Else
                        iniwrite.WriteLine("INXSUCHENAME=")
                        iniwrite.Flush()
                        iniwrite.Close()
                        iniwrite.Dispose()
                    End If
                End Using
                System.GC.Collect()
            Next

            ' The list holds one caption per item in collection order, even where captions repeat.
            Return l

        Catch ex As Exception
            Dim logstring As String = String.Concat(Environment.UserName, "<I>", Environment.MachineName, "<I>", Me.GetType.Name, "<I>Es ist ein Fehler in der Methode SearchItemsInINISchreiben passiert. ", ex.Message)
            tools.log.Logschreiben(logstring)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 2014.10.28 Verwendet, um Liste mit Searchitem Caption auszulesen.
    ''' </summary>
    Public Function SearchItemCaptionsLiefern() As List(Of String)
        Try
            Dim coll As New List(Of String)

            ' Captions come back in collection order with duplicates kept; an empty collection
            ' gives an empty list.
            For Each sitem In FileHelpers.DmsSettings.SearchItemCollection.SearchItems
                coll.Add(sitem.Caption)
            Next

            System.GC.Collect()
            Return coll
        Catch ex As Exception
            Dim logstring As String = String.Concat(Environment.UserName, "<I>", Environment.MachineName, "<I>", Me.GetType.Name, "<I>Es ist ein Fehler in der Methode SearchItemCaptionsLiefern passiert. ", ex.Message)
            tools.log.Logschreiben(logstring)
            Return Nothing
        End Try
    End Function

End Class
