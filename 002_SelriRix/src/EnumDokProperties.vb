''' <summary>
''' Lists the document property kinds, numbered implicitly from zero in declaration order.
''' </summary>
Public Class EnumDokProperties
    <Flags()>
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
End Class
