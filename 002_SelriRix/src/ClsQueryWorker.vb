' Holds the settings of one archive query, each passed in through a write-only property: archive
' database, document class, list fields, date field and index, column types, date range, search
' file name, address scope, view data and addresses. The constructor stores the system info first,
' because the log path and the INI settings are both taken from it. StartQuery opens a marquee
' progress window centred on the screen and then branches on whether the query uses a date range.
' Get_ArchivFileQuery reads the search INI and asks the helper functions for a WHERE criterion and
' its matching search values.
Option Strict Off
Imports Cobra.Common
Imports Cobra.Common.Database.Data
Imports Cobra.Common.Database.Interfaces
Imports tools
Imports tools.Lizenztool
Imports Cobra.Common.DocumentManagement
Imports AutoUpdaterDotNET
Imports CobraEnumerations.Extensions
Imports CobraEnumerations

Public Class ClsQueryWorker
    Private ArchivDateiName As String
    Private DokumentenKlasse As String
    Private InxListFelder As String
    Private DatumsFeldName As String
    Private DateIdx As Int32
    Private SpaltenTypString As String
    ''' <summary>
    ''' Upper bound 1 gives two slots, and only index 1 is written, by the SpaltenTypenArr setter,
    ''' so index 0 stays Nothing.
    ''' </summary>
    Private SpaltenTypArr(1) As String 'Abstimmung der Indizes mit inx.Browsen.SpaltenTypArr()
    Private DatumVon As Date
    Private DatumBis As Date
    Private DateiSuchname As String
    Private scp As AdressScope
    Private addrInfo As ICurrentViewData
    Private addrs As IEnumerable(Of Address)
    ''' <summary>
    ''' Built together with the worker, so each call of FortschrittsfensterAnzeigen shows this same
    ''' form again rather than creating a new one.
    ''' </summary>
    Dim Frmf As New frmFortschritt 'Setzt normal Lizenzmanager voraus
    Dim SystemInfo As ZalbefenSysinfo
    Dim ini As IniSettings

    Public Sub New(ZalbefenSysInfo As ZalbefenSysinfo, ini As IniSettings)
        'Lizenz setzen:
        InitializeDLL("<LICENSE_KEY>")
        'muuss global gesetzt werden, wenn später auch Fehlermeldungen ausgegeben werden sollen
        SystemInfo = ZalbefenSysInfo
        log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        ' Me is needed because the parameter ini hides the field. The field is built from the INI
        ' path in SystemInfo with the same log path, so the ini passed in is not kept.
        Me.ini = New IniSettings(SystemInfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
    End Sub

    Public WriteOnly Property ArchivDb() As String
        Set(value As String)
            ArchivDateiName = value
        End Set
    End Property

    Public WriteOnly Property Dokklase() As String
        Set(value As String)
            DokumentenKlasse = value
        End Set
    End Property

    Public WriteOnly Property InxListFields() As String
        Set(value As String)
            InxListFelder = value
        End Set
    End Property

    Public WriteOnly Property Datumsfeld() As String
        Set(value As String)
            DatumsFeldName = value
        End Set
    End Property

    Public WriteOnly Property DateIndex() As Int32
        Set(value As Int32)
            DateIdx = value
        End Set
    End Property

    Public WriteOnly Property SpaltenTypenString() As String
        Set(value As String)
            SpaltenTypString = value
        End Set
    End Property

    Public WriteOnly Property SpaltenTypenArr() As String
        Set(value As String)
            ' A single string goes into slot 1 only, and each set overwrites the previous value.
            SpaltenTypArr(1) = value
        End Set
    End Property

    Public WriteOnly Property FromDate() As Date
        Set(value As Date)
            DatumVon = value
        End Set
    End Property

    Public WriteOnly Property ToDate() As Date
        Set(value As Date)
            DatumBis = value
        End Set
    End Property

    Public WriteOnly Property SearchDateiName() As String
        Set(value As String)
            DateiSuchname = value
        End Set
    End Property

    Public WriteOnly Property scope As AdressScope
        Set(value As AdressScope)
            scp = value
        End Set
    End Property

    Public WriteOnly Property addressInfo As ICurrentViewData
        Set(value As ICurrentViewData)
            addrInfo = value
        End Set
    End Property

    Public WriteOnly Property addresses As IEnumerable(Of Address)
        Set(value As IEnumerable(Of Address))
            addrs = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the progress form as a borderless window without maximise or minimise buttons. It has
    ''' a continuously moving bar and the text from mydll.GetText(78), and is centred on the screen
    ''' that holds the form.
    ''' </summary>
    Private Sub FortschrittsfensterAnzeigen()
        'Fortschrittsfenster anzeigen
        'Anzeigbereich des Bildschirmes für das Start- und Fortschrittsfenster ermitteln
        Dim bildschirmGröße As System.Drawing.Rectangle = Screen.GetBounds(Frmf)
        With Frmf
            .lblHinweis.Text = mydll.GetText(78)
            .ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
            .ProgressBar1.Step = 5
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.None
            .Opacity = 10000

            ' Centres horizontally. A 1920-pixel screen and a 400-pixel form give (1920 - 400) / 2
            ' = 760. An odd difference such as 1521 / 2 = 760.5 is rounded to even by
            ' Convert.ToInt32, giving 760.
            .Left = Convert.ToInt32((bildschirmGröße.Width - .Width) / 2)
            .Top = Convert.ToInt32((bildschirmGröße.Height - .Height) / 2)
            .Show()
            ' Refresh paints the form at once, because the caller goes on working on the same
            ' thread and the window could otherwise stay blank until messages are processed.
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Chooses whether StartQuery runs with or without the DatumVon/DatumBis range. The values
    ''' start at 1, so a default of 0 matches neither case.
    ''' </summary>
    Public Enum QueryTypEnum
        QueryOhneDatum = 1
        QueryMitDatum = 2
    End Enum

    Public Sub StartQuery(Suchtyp As IniEnum.AwlInoxSearch, QueryTyp As QueryTypEnum)
        ' The progress window appears before the query branch is chosen, whichever query type is
        ' passed.
        FortschrittsfensterAnzeigen()

        Select Case QueryTyp
            Case QueryTypEnum.QueryOhneDatum

            Case QueryTypEnum.QueryMitDatum

        End Select
    End Sub

    Private Function Get_ArchivFileQuery(suchtyp As IniEnum.AwlInoxSearch)
        ' The search INI is named by whatever SearchDateiName last set, and errors go to the
        ' system log path.
        Dim suchini As New IniSearch(DateiSuchname, SystemInfo.SystemLogfad)

        'bisher nur Suchfeld = 1 zugelassen
        Dim Suchfelder As List(Of String) = Nothing
        If Not Suchfelder Is Nothing Then
            Dim SuchKriterium As String = Get_WhereFilterKriterium(Suchfelder, DokumentenKlasse) '2.0.9.1
            Dim suchdaten As List(Of String) = Get_SuchdatenVonArchivFileQuery(Suchfelder, DokumentenKlasse, SuchKriterium, scp, addrInfo, addrs)
            ' When no search values came back, the WHERE criterion itself becomes the single entry
            ' of the list, but only if it is not empty.
            If suchdaten.Count <= 0 Then
                If SuchKriterium.Length > 0 Then
                    suchdaten.Add(SuchKriterium)
                End If
            End If
        End If
        Return Nothing
    End Function

    Private Function Get_SuchdatenVonArchivFileQuery(SearchFieldList As List(Of String), ArchiveDocumentClassName As String, FilterCriteria As String, scope As AdressScope, addressInfo As ICurrentViewData, addresses As IEnumerable(Of Address)) As List(Of String)
        Dim ListeFilterwerte As New List(Of String)

        Return ListeFilterwerte
    End Function

    Private Function Get_WhereFilterKriterium(SearchFieldList As List(Of String), ByVal ArchiveDocumentClassName As String) As String
        Dim WhereFilterKryterium As String = String.Empty

        Return WhereFilterKryterium
    End Function

    Private Function Get_Filterwerte(ByVal FilterWertListe As List(Of String), ByVal Filterkriterium As String)
        Dim FilterWerteListe As New List(Of String)


        Return FilterWerteListe

    End Function

    Public Function SuchFilterAnzahlErmitteln(ByVal SearchFieldsAusProviderList As List(Of String), Optional ByVal Suchart As String = Nothing)

        Return Nothing
    End Function

End Class
