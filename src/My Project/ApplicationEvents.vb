Imports System.IO

Namespace My

    Partial Friend Class MyApplication

        ' Copies the settings into the globals the code reads, and turns the template company
        ' database into Resources\TPPTEMP.BAK the first time the program starts.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            DataSource = My.Settings.DataSource
            Dim bak As String = System.Windows.Forms.Application.StartupPath & "\Resources\TPPTEMP.BAK"
            If File.Exists(bak) Then Exit Sub
            Try
                Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\Resources")
                Using con As New SqlClient.SqlConnection(clsdbConnect.ConnectionString("master"))
                    Dim cmd As New SqlClient.SqlCommand("BACKUP DATABASE [TPPTEMP] TO DISK = @Path", con)
                    cmd.Parameters.AddWithValue("@Path", bak)
                    con.Open()
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                ' frmMain's own server test tells the user when the server does not answer.
            End Try
        End Sub
    End Class
End Namespace
