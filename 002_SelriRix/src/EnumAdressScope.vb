Public Class EnumAdressScope
    ''' <summary>
    ''' Enum für erstellung von ini einstellungen
    ''' </summary>
    ''' <remarks></remarks>
    <Flags()>
    Public Enum AdressScope
        ''' <summary>
        ''' NichtsGewaehlt is 0; the others are single bits, so they combine as flags.
        ''' </summary>
        NichtsGewaehlt = 0
        AktuelleAdresse = 1
        RecherchierteAdressen = 2
        AdressHirachie = 4
        Einstellbar = 8
    End Enum
End Class
