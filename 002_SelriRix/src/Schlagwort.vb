''' <summary>
''' Stores two keyword strings, each in a private backing field behind a property whose setter
''' returns early when the new value equals the stored one.
''' </summary>
Public Class Schlagwort

    Public Property InxSchlagwort As String
        Get
            Return _InxSchlagwort
        End Get
        Set(value As String)
            ' The two-argument Equals compares strings by value and treats two Nothing values as
            ' equal, so an unchanged value is not written again.
            If Equals(value, InxSchlagwort) Then Return
            _InxSchlagwort = value
        End Set
    End Property
    Private _InxSchlagwort As String

    Public Property CobraSchlagwort As String
        Get
            Return _CobraSchlagwort
        End Get
        Set(value As String)
            If Equals(value, CobraSchlagwort) Then Return
            _CobraSchlagwort = value
        End Set
    End Property
    Private _CobraSchlagwort As String
End Class
