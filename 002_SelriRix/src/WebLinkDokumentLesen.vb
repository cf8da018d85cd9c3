' Holds the metadata of a document identified by archive and document UID: name without extension,
' date, extension, class, id and keywords as a list and as a string. Read-only properties expose
' each item by returning its field directly. The constructor stores the archive and UID and then
' runs _aktuelleDokumentDaten, so all lookup work happens during construction rather than on
' property access.
Imports PDFTechLib.PdfTech
Imports Cobra.Common.CobraMain
Imports DrataNo
Imports Cobra.Db.CobraFunctions
Imports Cobra.Common
Imports DrataNo.DrataNo

''' <summary>
''' liest die Daten des Originaldokuments eines Velbenor Links und gibt die Dokumentbestandteile raus
''' </summary>
Public Class WebLinkDokumentLesen




    Dim _InxDokumentname As String
    Dim _VelbenorWebOriginalDokumentName As String
    Dim _VelbenorWebOriginalDokDatum As DateTime
    Dim _VelbenorWebOriginalDokExtension As String
    Dim _VelbenorWebOriginalDokDokId As String
    Dim _VelbenorWebOriginalDokDokKlasse As String
    Private _ArchiveDb As String
    Dim _VelbenorWebOriginalDokLV As List(Of String)
    Dim _VelbenorWebOriginalDokLvtolongstring As String

    ''' <summary>
    ''' The DokUid is kept as _InxDokumentname. The date field is reset to Nothing, which for
    ''' DateTime means DateTime.MinValue.
    ''' </summary>
    Public Sub New(ArchivDb As String, DokUid As String)
        _InxDokumentname = DokUid
        _ArchiveDb = ArchivDb
        _VelbenorWebOriginalDokDatum = Nothing
        _VelbenorWebOriginalDokumentName = Nothing
        _aktuelleDokumentDaten()

    End Sub
    Private Enum WebLink
        dokexport
        existingfile
        won
    End Enum

    Private Enum WEBLINK_PARA
        Archiv
        dokumentenUid
    End Enum


    Protected Overrides Sub Finalize()
        MyBase.Finalize()
    End Sub

    Public ReadOnly Property GetDokumentNameOhneExtension() As String

        Get
            Return _VelbenorWebOriginalDokumentName
        End Get

    End Property
    ''' <summary>
    ''' DateTime is a value type, so this property returns DateTime.MinValue rather than Nothing
    ''' when no date has been assigned.
    ''' </summary>
    Public ReadOnly Property GetDokumentDatum() As DateTime
        Get

            Return _VelbenorWebOriginalDokDatum

        End Get

    End Property
    Public ReadOnly Property GetDokumentExtension() As String
        Get
            Return _VelbenorWebOriginalDokExtension
        End Get
    End Property
    Public ReadOnly Property GetDokumentenklasse() As String
        Get
            Return _VelbenorWebOriginalDokDokKlasse
        End Get
    End Property
    Public ReadOnly Property GetDokumentenId() As String
        Get
            Return _VelbenorWebOriginalDokDokId
        End Get
    End Property
    Public ReadOnly Property GetSchlagwortList() As List(Of String)
        Get
            Return _VelbenorWebOriginalDokLV
        End Get
    End Property
    Public ReadOnly Property GetSchlagwortString() As String
        Get
            Return _VelbenorWebOriginalDokLvtolongstring
        End Get
    End Property
#Region "private"


    Private Sub _aktuelleDokumentDaten()


        Dim dokumentenklassen As New List(Of String)
        Dim dokumentenid As String = ""
        ' The list created above is replaced by the list that DokKlassenAusQualifierLesen returns
        ' for dokumentenid.
        dokumentenklassen = InoxFunctions.DokKlassenAusQualifierLesen(dokumentenid)

    End Sub

#End Region

End Class
