Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' The MD5 digest of a text as lowercase hex: 32 digits, or with a length of 16 the short form
''' made of digits 9 to 24.
''' </summary>
Module MD55
    Public Function Encrypt(ByVal strSource As String, ByVal length As Integer) As String
        Dim bytes As Byte() = MD5.Create().ComputeHash(Encoding.Default.GetBytes(strSource))
        Dim sb As New StringBuilder
        For Each b As Byte In bytes
            sb.Append(b.ToString("x2"))
        Next
        If length = 16 Then Return sb.ToString().Substring(8, 16)
        Return sb.ToString()
    End Function
End Module
