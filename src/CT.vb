' Connection test: True when the SQL Server at DataSource answers with the setup database.
Public Class CT
    Public Function ServerTest() As Boolean
        Try
            Call New clsdbConnect("TPPSETUP").GetID("SELECT COUNT(*) FROM [tblCompany]")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
