''' <summary>
''' Groups the enumerations used across the program, including the ones IniSettings and iniWebserver
''' use for the get/set direction and for INI section and key names. For SettingsKey, DocKey and
''' Settingsheader, the member names themselves are written to the file through ToString. Renaming
''' one of those members therefore changes which section or key is read, and values already stored
''' under the old name are no longer found.
''' </summary>
Public Class IniEnum

    Public Enum DokumentenQuellen
        ''' <summary>
        ''' The negative value marks a cancelled assignment and sits apart from the real sources,
        ''' which are numbered from 0.
        ''' </summary>
        DokumentZuordnungAbgebrochen = -1
        Dokument = 0
        gescanntesDokument = 1
        BildDatei = 2
        VorhandeneDateiausArchivLink = 3

    End Enum

    Public Enum DokProperties

        InxDokID
        ComputernameUsername
        Computername
        DateiablageDatum
        InternervelbenorWert
        InxDokGuid
        Dateiname
        Dateiextension
        NichtDefiniert

    End Enum

    Public Enum AufrufDokTyp
        AufrufCobraEinzelDok
        AufrufInoxDokSuche
        AufrufCobraDokSuche
        AufrufVerkuepftesDokument
    End Enum

    Public Enum ConfigMode As Byte

        neu
        konfiguriert

    End Enum

    Public Enum Parameter
        SelectMaxRows
        SQLServerVersion
    End Enum


#Region "KonfigKonstanten"

    ''' <summary>
    ''' The values are given explicitly (0, 1, 2, 4), so any stored or compared number stays the
    ''' same if members are reordered.
    ''' </summary>
    Public Enum InoxConfStatus As Byte
        configured = 0
        InoxNotInstalled = 1
        NotConfigured = 2
        ChangesNotSaved = 4
    End Enum

    Public Enum Spaltentyp As Byte
        Text
        Zahl
        Datum
        DecimalZahl
    End Enum


#End Region

    Public Enum OCRvariant
        Text
        Barcode
        QRCode
        Number
    End Enum

    Public Enum RechercheBindung As Byte
        Und
        Oder
    End Enum

    Public Enum UserLogin As Byte
        erfolgreich
        UserNichtvorhanden
        PAsswortNichtVorhanden
        AnmeldungFehlgeschlagen
        DatenbankFehler

    End Enum

    Public Enum ConfigReadWrite

        read
        write

    End Enum

    ''' <summary>
    ''' Chooses the direction in the GetSet helpers: GetMode reads from the INI file and SetMode
    ''' writes to it.
    ''' </summary>
    Public Enum eGetSetMode
        GetMode
        SetMode
    End Enum

    Public Enum TempKeyStatistik

        [Schlagwort]
        [Suchtyp]
        [Wert]

    End Enum

    ''' <summary>
    ''' Starts at 1, unlike RechercheBindung, whose Und and Oder are 0 and 1; the two are not
    ''' interchangeable as numbers.
    ''' </summary>
    Public Enum UndOder

        Und = 1
        Oder = 2

    End Enum

    ''' <summary>
    ''' Bereich der Adressen zur unmittelbaren Anzeige in Form "Adressscopebereich"
    ''' </summary>
    ''' <remarks>als Enumeration umgesetzt, damit kein Problem bei Sprache. Wird 1:1 als String aus aktueller Dokumentenklasse entnommen.</remarks>
    Public Enum AdressScope
        ''' <summary>
        ''' Handled as names rather than translated text; the remark above says the value is taken
        ''' 1:1 as a string from the document class.
        ''' </summary>
        AlleAdressen
        Datumsbereich
        Adressbereich
        DatumAdressBereich
        KeinBereich
    End Enum

    Public Enum SearchHeader
        SearchItem
    End Enum

    Public Enum SearchKey
        Caption
        ArchivDb
        Berichtstyp
        CobraDokTabelleReal
        CobraDokTabelleShow
        Dokumentklasse
        SucheAktiv
        Spaltentypen
        Listfields
        DatumsFeld
        AdressScope
        RechercheBedingung
        LastChange
        FilterWert
    End Enum

    Public Enum AwlInoxSearch As Byte
        ''' <summary>
        ''' Only 2 and 4 are defined, so 0 or any other number does not match a named member.
        ''' </summary>
        CobraFeldwerte = 2
        FreieEingabe = 4
    End Enum

    Public Enum MenuItems As Byte

        ''' <summary>
        ''' The following members continue implicitly as 1, 2 and 3.
        ''' </summary>
        DokOpenInox = 0
        DokOpenKopie
        DokSaveAs
        DokMailTo
    End Enum

    Public Enum UserKey
        InxUser
        InxPasswort
    End Enum

    ''' <summary>
    ''' The ToString names are the INI key names; CONFIG here is a key name and is separate from
    ''' Settingsheader.CONFIG, which is a section name.
    ''' </summary>
    Public Enum SettingsKey
        CONFIG
        DOKALSKOPIEOEFFNEN
        INOXCONFIGSTATUS
        USERCHANGED
        LASTCHANGE
        VELBENORWEBSERVER
        VELBENORWEBSERVERPORT
    End Enum

    ''' <summary>
    ''' Used as key names inside each document-field section, through GetSetDokfeld and the caption
    ''' lookup in GetAllDokumentFields.
    ''' </summary>
    Public Enum DocKey
        CONFIGSTATUS
        LASTCHANGE
        ARCHIVDB
        DOKUMENTKLASSE
        IDENTIFIERFELD
        FIELDFULLCAPTION
        FIELDFULLREALNAME
        FIELDFULLNAME
        TABLEFULLNAME
    End Enum

    Public Enum Settingsheader
        CONFIG
        WEBSERVER
    End Enum


End Class
