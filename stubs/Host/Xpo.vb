' Stand-in for DevExpress.Xpo (not served by a registry): XPCollection as a plain collection.
Namespace DevExpress.Xpo

    Public Class XPCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)
    End Class

End Namespace
