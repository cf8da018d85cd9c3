' Exposes the list of tables through the read-only AlleTabellen property, which delegates on every
' read to a private helper that resolves an IDatabaseSchema from the container.
Imports Cobra.Common.CobraMain.Container
Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.Database.Enums

Namespace CobraTables


''' <summary>
''' benamunsgen
''' </summary>
Public Class TabellenLesen
    Private TableLineParams As String

    Public Sub New()
    End Sub

    Public ReadOnly Property AlleTabellen() As List(Of String)
        Get
            Return _AlleTabellen()
        End Get
    End Property

    Private Function _AlleTabellen() As List(Of String)
        Dim databaseSchema = ResolveType(Of IDatabaseSchema)()
        Return Nothing
    End Function

End Class
End Namespace
