''' <summary>
''' Maps a manufacturer name to the Hersteller enum and falls back to Keine_Formatierung whenever
''' the name is Nothing or can't be parsed.
''' </summary>
Public Class EnumERP
    ''' <summary>
    ''' über ine ERP Hersteller welches
    ''' </summary>
    ''' <param name="EnumWertName">Hersteller Name des zu Auslesenden Wert</param>
    ''' <returns>Rückgabeklasse</returns>
    ''' <remarks></remarks>
    Public Shared Function ErpHersteller(EnumWertName As String) As Hersteller
        Dim HerstellerRückgabe As Hersteller
        Try
            If Not EnumWertName Is Nothing Or Not EnumWertName = "" Or Not EnumWertName = String.Empty Then
                ' Enum.Parse is case-sensitive here, so "selectline" throws and ends in the catch.
                ' Numeric text such as "1" also parses.
                HerstellerRückgabe = [Enum].Parse(GetType(Hersteller), EnumWertName)
            Else
                HerstellerRückgabe = Hersteller.Keine_Formatierung
            End If
        Catch ex As Exception
            HerstellerRückgabe = Hersteller.Keine_Formatierung
        End Try

        Return HerstellerRückgabe
    End Function

    Public Enum Hersteller
        Keine_Formatierung = 0
        Selectline = 1
    End Enum
End Class
