' Queries of background workers: each call opens its own connection to the current company
' database, so it never runs inside the shared connection or its transaction.
Module SQL
    Public Function GetDataTable(ByVal Query As String) As DataTable
        Return New clsdbConnect("TPP" & GCompanyCode).GetDataTable(Query, False)
    End Function
End Module
