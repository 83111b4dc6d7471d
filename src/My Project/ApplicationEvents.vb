Imports System.IO

Namespace My

    Partial Friend Class MyApplication

        ' Copies the settings into the globals the code reads.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            DataSource = My.Settings.DataSource
            MakeTemplateBackup()
        End Sub

        ' Turns the template company database into Resources\TPPTEMP.BAK, which new companies are
        ' restored from, the first time the program starts.
        Friend Shared Sub MakeTemplateBackup()
            Dim bak As String = System.Windows.Forms.Application.StartupPath & "\Resources\TPPTEMP.BAK"
            If File.Exists(bak) Then Exit Sub
            Try
                Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\Resources")
                Call New clsServerConnect().ExecuteQuery("BACKUP DATABASE [TPPTEMP] TO DISK = @Path", New SqlClient.SqlParameter("@Path", bak))
            Catch ex As Exception
                ' frmMain's own server test tells the user when the server does not answer.
            End Try
        End Sub
    End Class
End Namespace
