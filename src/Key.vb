Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

' The licence key of this machine. GetHardDiskSerial and GetAuthenticationCode read a code from
' this machine; Activate stands for the maker's key check, which is not ours, so it always
' refuses and the program stays the trial it already knows.
Module Key
    Public Function GetHardDiskSerial() As String
        If File.Exists("/etc/machine-id") Then Return File.ReadAllText("/etc/machine-id").Trim()
        Return Environment.MachineName
    End Function

    Public Function GetAuthenticationCode() As String
        Using sha As SHA1 = SHA1.Create()
            Dim hash() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(GetHardDiskSerial()))
            Return BitConverter.ToString(hash, 0, 8).Replace("-", "")
        End Using
    End Function

    Public Function Activate(ByVal PKey As String, ByVal SKey As String, ByVal AKey As String, ByVal AuthCode As String) As Boolean
        Return False
    End Function
End Module
