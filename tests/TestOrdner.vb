''' <summary>
''' Ein leerer temporärer Ordner je Test
''' </summary>
Public Class TestOrdner
    Implements IDisposable

    ''' <summary>
    ''' A new GUID for each instance gives every test its own folder under the shared SelriRix temp
    ''' root, so tests never see each other's files.
    ''' </summary>
    Public ReadOnly Pfad As String = Path.Combine(Path.GetTempPath(), "SelriRixTests", Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Pfad)
    End Sub

    Public Function Datei(Name As String) As String
        Return Path.Combine(Pfad, Name)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Errors on deletion are swallowed, so cleanup cannot fail a test.
        Try
            Directory.Delete(Pfad, True)
        Catch
        End Try
    End Sub

End Class
