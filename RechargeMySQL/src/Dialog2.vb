Imports System.IO
Public Class Dialog2
    ''' <summary>
    ''' str1 receives the code read from the ActiveLock control and str2 an eight-character value
    ''' derived from the data file; Load interleaves the two into SoftwareCode.
    ''' </summary>
    Dim str1 As String
    Dim str2 As String
    Dim strtemp1 As String
    Dim strtemp2 As String
    Dim SoftwareCode As String
    ''' <summary>
    ''' Holds the first eleven lines read from sample.brix, at indices 0 to 10.
    ''' </summary>
    Dim diskidData(11) As String
    Dim i As Integer
    Dim ts As StreamReader
    ''' <summary>
    ''' Builds the code shown in txtsoftcode: removes leftover working files, copies sampleA.Brix
    ''' and passes the copy to encrypt, runs a batch file, reads the file it writes, hashes chosen
    ''' fields, mixes the result with the control's code, then removes the working files again.
    ''' </summary>
    Private Sub Dialog2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim p As Boolean
            ' Stale copies are removed first, so the later existence check on sample.brix only
            ' finds a file written during this run.
            p = MainModule.fileexist("c:\Brasatix\special\sampleA.exe")
            If p = True Then
                deletefile("c:\Brasatix\special\sampleA.exe")
            End If
            p = MainModule.fileexist("c:\Brasatix\special\sample.brix")
            If p = True Then
                deletefile("c:\Brasatix\special\sample.brix")
            End If
            copyfile("c:\Brasatix\special\sampleA.Brix", "c:\Brasatix\special\sampleA.exe")
            Dim b As String
            b = "c:\Brasatix\special\sampleA.exe"
            encrypt(b)
            MainModule.Dia = New Dialog
            str1 = MainModule.Dia.AxActiveLock1.SoftwareCode
            Process.Start("C:\brasatix\special\test.bat")
            ' Process.Start does not wait for the batch file to finish, so this one-second pause
            ' gives it time to write sample.brix.
            System.Threading.Thread.Sleep(1000)
            p = MainModule.fileexist("c:\Brasatix\special\sample.brix")
            If p = True Then
                ts = New StreamReader("c:\Brasatix\special\sample.brix")
                For i = 0 To 10
                    diskidData(i) = ts.ReadLine
                Next
            Else
                diskidData(0) = "Unknown"
            End If
            ts.Close()
            ts = Nothing

            strtemp1 = modMD5.MD5AA1Hash(Trim(Mid(diskidData(3), 36, Len(diskidData(3)) - 35)) & Trim(Mid(diskidData(4), 36, Len(diskidData(4)) - 35)))
            strtemp2 = modMD5.MD5AA1Hash(Trim(Mid(diskidData(10), 36, Len(diskidData(10)) - 35)))
            ' Only the first four characters of each hash are kept, which makes str2 eight
            ' characters long when both hashes have at least four.
            strtemp1 = Mid(strtemp1, 1, 4)
            strtemp2 = Mid(strtemp2, 1, 4)
            str2 = strtemp1 & strtemp2
            ' Any other length falls back to a fixed eight-character value, so the interleave
            ' below always has eight str2 characters to take.
            p = (Len(str2) = 8)
            If p = False Then
                str2 = "3FB267DE"
            End If
            ' Characters alternate in the order str1, str2, str1, str1, str2, str2, str1, str2,
            ' str1, str1, str2, str1, str2, str2, str1, str2, taking eight from each; Mid yields
            ' an empty string for any position past the end of str1.
            SoftwareCode = Mid(str1, 1, 1) & Mid(str2, 1, 1) & Mid(str1, 2, 1) & Mid(str1, 3, 1) & Mid(str2, 2, 1) _
            & Mid(str2, 3, 1) & Mid(str1, 4, 1) & Mid(str2, 4, 1) & Mid(str1, 5, 1) & Mid(str1, 6, 1) _
            & Mid(str2, 5, 1) & Mid(str1, 7, 1) & Mid(str2, 6, 1) & Mid(str2, 7, 1) & Mid(str1, 8, 1) _
            & Mid(str2, 8, 1)

            ' Four characters of a hash of the code joined with "signature" are appended as a
            ' check suffix, so the displayed text is at most twenty characters.
            txtsoftcode.Text = SoftwareCode & Mid(modMD5.MD5AA1Hash(SoftwareCode & "signature"), 1, 4)
            p = MainModule.fileexist("c:\Brasatix\special\sampleA.exe")
            If p = True Then
                deletefile("c:\Brasatix\special\sampleA.exe")
            End If
            p = MainModule.fileexist("c:\Brasatix\special\sample.brix")
            If p = True Then
                deletefile("c:\Brasatix\special\sample.brix")
            End If
        Catch ex As Exception
            ' Any exception in the steps above lands here, and the code is then built from the
            ' control's code and the fixed fallback value instead of data from disk.
            If Err.Number <> 0 Then
                If MainModule.Dia Is Nothing Then MainModule.Dia = New Dialog
                str1 = MainModule.Dia.AxActiveLock1.SoftwareCode
                str2 = "3FB267DE"
                SoftwareCode = Mid(str1, 1, 1) & Mid(str2, 1, 1) & Mid(str1, 2, 1) & Mid(str1, 3, 1) & Mid(str2, 2, 1) _
                 & Mid(str2, 3, 1) & Mid(str1, 4, 1) & Mid(str2, 4, 1) & Mid(str1, 5, 1) & Mid(str1, 6, 1) _
                 & Mid(str2, 5, 1) & Mid(str1, 7, 1) & Mid(str2, 6, 1) & Mid(str2, 7, 1) & Mid(str1, 8, 1) _
                 & Mid(str2, 8, 1)
                txtsoftcode.Text = SoftwareCode & Mid(modMD5.MD5AA1Hash(SoftwareCode & "signature"), 1, 4)
                Dim p As Boolean
                p = MainModule.fileexist("c:\Brasatix\special\sampleA.exe")
                If p = True Then
                    deletefile("c:\Brasatix\special\sampleA.exe")
                End If
                p = MainModule.fileexist("c:\Brasatix\special\sample.brix")
                If p = True Then
                    deletefile("c:\Brasatix\special\sample.brix")
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is attached to cmdunregister.
    ''' </summary>
    Private Sub cmdregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdunregister.Click
        Dim unregcode As String
        Dim strtemp As String
        MainModule.Dia = New Dialog
        strtemp = System.Windows.Forms.MessageBox.Show("Are you sure that you want to unregister this software?", "Unregister", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If strtemp = vbYes Then
            ' When SupportSystem is false, the unregistration is also sent to the license server;
            ' any failure there is swallowed, so the local reset below still runs.
            If Not SupportSystem Then
                Try
                    Dim nw As System.Net.NetworkInformation.NetworkInterface = Nothing
                    Dim strdiskid As String = ""
                    Dim struserpass As String = ""
                    Dim strRegUrl As String = ""
                    Dim strRes As String = ""  'To Hold Response
                    Dim DiskId As Object
                    Dim AcMgmt As Object
                    ' WMI baseboard serial numbers are concatenated into strdiskid, which is sent
                    ' as the macadd parameter.
                    DiskId = GetObject("WinMgmts:")
                    AcMgmt = DiskId.InstancesOf("Win32_BaseBoard")

                    For Each d As Object In AcMgmt
                        strdiskid = strdiskid & d.SerialNumber
                    Next
                    If strdiskid = "" Then
                        AcMgmt = DiskId.InstancesOf("Win64_BaseBoard")
                        For Each d As Object In AcMgmt
                            strdiskid = strdiskid & d.SerialNumber
                        Next
                    End If
                    Dim date1 As Date = Date.Now

                    struserpass = date1.ToString("yyyyMMddHHmmss")

                    strRegUrl = UrlLic & "/UnRegMode?macadd=<macadd>&unregcode=<unregcode>&unlibkey=<unlibkey>&mode=UnRegister&unregdate=<unregdate>&swname=<swname>&isactive=0"

                    ' Each placeholder in the URL template is replaced with its value; the current
                    ' time formatted as yyyyMMddHHmmss goes in as unregdate.
                    strRegUrl = strRegUrl.Replace("<macadd>", strdiskid) _
                            .Replace("<unregcode>", txtsoftcode.Text.Trim) _
                            .Replace("<unlibkey>", txtunregcode.Text.Trim) _
                            .Replace("<unregdate>", struserpass) _
                            .Replace("<swname>", "RechargeRetailer")

                    Try
                        strRes = GetUserSever(strRegUrl)
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                End Try
            End If
            ' The unregistration code is the first eight characters of a hash of the control's
            ' code, password and name plus "unregister", so it is computed before Reset changes
            ' the control.
            unregcode = modMD5.MD5AA1Hash(MainModule.Dia.AxActiveLock1.SoftwareCode & MainModule.Dia.AxActiveLock1.SoftwarePassword & MainModule.Dia.AxActiveLock1.SoftwareName & "unregister")
            unregcode = Mid(unregcode, 1, 8)
            txtunregcode.Text = unregcode
            MainModule.Dia.AxActiveLock1.Reset()
            MsgBox("Please confirm your software code and unregistration code at Brasatix Software Systems")
            ' Disabling the button keeps the control from being reset a second time in this
            ' session.
            cmdunregister.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sends a request with a 20-second timeout and returns the whole response body, trimmed; any
    ''' exception from the request reaches the caller.
    ''' </summary>
    Public Function GetUserSever(ByVal Url As String) As Object
        Dim Client As System.Net.WebRequest = System.Net.WebRequest.Create([Url])
        Client.Timeout = 20000
        Dim ClientResp As System.Net.WebResponse = Client.GetResponse()
        Dim s As System.IO.Stream = ClientResp.GetResponseStream()
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(s)
        Dim Response As String = sr.ReadToEnd()

        Response = Trim(Response)

        Return Response
    End Function


    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Me.Close()
        ' Closing the dialog alone does not end the program, so the application is exited as well.
        Application.Exit()
    End Sub
    Sub deletefile(ByVal f)
        Dim fi As FileInfo = New FileInfo(f)
        fi.Delete()
    End Sub
    ''' <summary>
    ''' Copies only when the source exists, overwriting any existing target; when the source is
    ''' missing, it returns without doing anything.
    ''' </summary>
    Sub copyfile(ByVal f1 As Object, ByVal f2 As Object)
        Dim fi1 As FileInfo = New FileInfo(f1)
        Dim fi2 As FileInfo = New FileInfo(f2)
        If fi1.Exists Then
            fi1.CopyTo((f2), True)
        End If
    End Sub
End Class
