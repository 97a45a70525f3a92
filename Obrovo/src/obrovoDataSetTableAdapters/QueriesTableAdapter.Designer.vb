Namespace obrovoDataSetTableAdapters

    Public Class QueriesTableAdapter

    End Class

End Namespace
