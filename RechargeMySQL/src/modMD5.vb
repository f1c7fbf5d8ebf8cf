Imports System.Security.Cryptography
Imports System.Text

Module modMD5
    ''' <summary>The MD5 of the text as upper-case hex.</summary>
    Function MD5AA1Hash(ByVal s As String) As String
        Using md5 As MD5 = MD5.Create()
            Return BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(s))).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' Would decode the vendor's hidden file in place; no decoder is written, so the file stays as
    ''' it is and the dialogs take their fallback.
    ''' </summary>
    Sub encrypt(ByVal path As String)
    End Sub
End Module
