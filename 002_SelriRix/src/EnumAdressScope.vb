Public Class EnumAdressScope
    ''' <summary>
    ''' Enum für erstellung von ini einstellungen
    ''' </summary>
    ''' <remarks></remarks>
    <Flags()>
    Public Enum AdressScope
        ''' <summary>
        ''' Values count up from 0 in declaration order, so NichtsGewaehlt is 0.
        ''' </summary>
        NichtsGewaehlt
        AktuelleAdresse
        RecherchierteAdressen
        AdressHirachie
        Einstellbar
    End Enum
End Class
