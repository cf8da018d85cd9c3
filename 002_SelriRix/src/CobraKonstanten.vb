Namespace Global.Cobra

    ''' <summary>
    ''' Rückgabewerte von InoxFunctions.QualifierZerlegen
    ''' </summary>
    Public Module InoxKonstanten

        ''' <summary>
        ''' These are Const fields, so each text is copied into the calling code at compile time;
        ''' changing a value needs the callers rebuilt.
        ''' </summary>
        Public Const InoxAnsiMode As String = "AnsiMode"
        Public Const InoxDokKlassen As String = "DokumentenKlasse"
        Public Const Schlagworte As String = "Schlagworte"

    End Module

End Namespace
