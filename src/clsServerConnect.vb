' Server-level data access: a connection to master, so every name it is given is
' database-qualified ([TPPSETUP].[dbo].[t]) or a server statement (RESTORE, ALTER DATABASE).
Public Class clsServerConnect
    Inherits clsdbConnect

    Public Sub New()
        MyBase.New("master")
    End Sub

    Public Overloads Function GetDataTable(ByVal Query As String) As DataTable
        Return GetDataTable(Query, False)
    End Function
End Class
