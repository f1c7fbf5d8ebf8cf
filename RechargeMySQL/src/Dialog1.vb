' Builds a machine-specific registration code when the dialog loads, then registers a liberation
' key and reports the activation to a license server. Load copies a file, runs a batch step and
' reads eleven lines from the file that step leaves. It hashes three of those lines and
' interleaves the result with the licensing control's code on Dia to fill txtsoftcode. The
' register button later sends that text with the baseboard serial. Load resets the registry flag
' that the register button checks.
Imports System.IO
Imports System.Net
Public Class Dialog1
    Dim str1 As String
    Dim str2 As String
    Dim strtemp1 As String
    Dim strtemp2 As String
    Dim SoftwareCode As String
    ''' <summary>
    ''' Twelve slots, but only indexes 0 to 10 are filled from the file; ReadLine gives Nothing past
    ''' the end of the file.
    ''' </summary>
    Dim diskidData(11) As String
    Dim i As Integer
    Dim ts As System.IO.StreamReader
    Dim GetClient_Code As String

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Cleared first so that the later check in cmdregister_Click only sees "True" if
            ' something during this session's Register call sets it.
            Application.CommonAppDataRegistry.SetValue("RegistrationSuccesfull", "False")
            txtuser.Text = Application.CommonAppDataRegistry.GetValue("CName")
            ' A name already saved by an earlier registration is locked so the same name is sent
            ' again.
            If txtuser.Text <> "" Then
                txtuser.Enabled = 0
            End If
            ' Leftovers from an earlier run are removed so that a stale sample.brix is not read as
            ' fresh output.
            If fileexist("c:\Brasatix\special\sampleA.exe") Then
                deletefile("c:\Brasatix\special\sampleA.exe")
            End If
            If fileexist("c:\Brasatix\special\sample.brix") Then
                deletefile("c:\Brasatix\special\sample.brix")
            End If
            copyfile("c:\Brasatix\special\sampleA.Brix", "c:\Brasatix\special\sampleA.exe")
            encrypt("c:\Brasatix\special\sampleA.exe")
            ' Process.Start returns without waiting for the batch to exit, so the fixed one-second
            ' sleep is all the time the batch gets to write sample.brix.
            Process.Start("C:\brasatix\special\test.bat")
            Threading.Thread.Sleep(1000)
            If fileexist("c:\Brasatix\special\sample.brix") Then
                ts = New System.IO.StreamReader("c:\Brasatix\special\sample.brix")
                For i = 0 To 10
                    diskidData(i) = ts.ReadLine()
                Next i

            Else
                diskidData(0) = "Unknown"
            End If
            Call ts.Close()
            ts = Nothing
            Dia = New Dialog
            str1 = Dia.AxActiveLock1.SoftwareCode
            ' Each used line keeps its text from character 36 on. A line shorter than 35
            ' characters, or Nothing, gives a negative length, Mid raises, and the Catch block
            ' builds the code with the fallback value.
            strtemp1 = MD5AA1Hash(Trim(Mid(diskidData(3), 36, Len(diskidData(3)) - 35)) + Trim(Mid(diskidData(4), 36, Len(diskidData(4)) - 35)))
            strtemp2 = MD5AA1Hash(Trim(Mid(diskidData(10), 36, Len(diskidData(10)) - 35)))
            strtemp1 = Mid(strtemp1, 1, 4)
            strtemp2 = Mid(strtemp2, 1, 4)
            str2 = strtemp1 & strtemp2
            ' The code needs exactly eight characters; if either hash is shorter than four
            ' characters, the fixed fallback is used instead.
            If Len(str2) <> 8 Then
                str2 = "3FB267DE"
            End If
            ' Characters of the two eight-character strings are interleaved in a fixed order. For
            ' example, str1 "ABCDEFGH" and str2 "12345678" give "A1BC23D4EF5G67H8".
            SoftwareCode = Mid(str1, 1, 1) & Mid(str2, 1, 1) & Mid(str1, 2, 1) & Mid(str1, 3, 1) & Mid(str2, 2, 1) & Mid(str2, 3, 1) & Mid(str1, 4, 1) & Mid(str2, 4, 1) & Mid(str1, 5, 1) & Mid(str1, 6, 1) & Mid(str2, 5, 1) & Mid(str1, 7, 1) & Mid(str2, 6, 1) & Mid(str2, 7, 1) & Mid(str1, 8, 1) & Mid(str2, 8, 1)
            ' Four hash characters are appended as a check suffix, so the displayed code is
            ' normally 20 characters.
            txtsoftcode.Text = SoftwareCode & Mid(MD5AA1Hash(SoftwareCode & "signature"), 1, 4)

            If fileexist("c:\Brasatix\special\sampleA.exe") Then
                deletefile("c:\Brasatix\special\sampleA.exe")
            End If
            If fileexist("c:\Brasatix\special\sample.brix") Then
                deletefile("c:\Brasatix\special\sample.brix")
            End If
        Catch ex As Exception
            ' Dia may still be Nothing if the failure came before it was created.
            If Dia Is Nothing Then Dia = New Dialog
            str1 = Dia.AxActiveLock1.SoftwareCode
            str2 = "3FB267DE"
            SoftwareCode = Mid(str1, 1, 1) & Mid(str2, 1, 1) & Mid(str1, 2, 1) & Mid(str1, 3, 1) & Mid(str2, 2, 1) & Mid(str2, 3, 1) & Mid(str1, 4, 1) & Mid(str2, 4, 1) & Mid(str1, 5, 1) & Mid(str1, 6, 1) & Mid(str2, 5, 1) & Mid(str1, 7, 1) & Mid(str2, 6, 1) & Mid(str2, 7, 1) & Mid(str1, 8, 1) & Mid(str2, 8, 1)
            txtsoftcode.Text = SoftwareCode & Mid(MD5AA1Hash(SoftwareCode & "signature"), 1, 4)
            If fileexist("c:\Brasatix\special\sampleA.exe") Then
                deletefile("c:\Brasatix\special\sampleA.exe")
            End If
            If fileexist("c:\Brasatix\special\sample.brix") Then
                deletefile("c:\Brasatix\special\sample.brix")
            End If

        End Try
    End Sub
    ''' <summary>
    ''' FileInfo.Delete does not raise when the file is already gone.
    ''' </summary>
    Public Sub deletefile(ByVal f)
        Dim f1 As New System.IO.FileInfo(f)
        f1.Delete()
    End Sub
    ''' <summary>
    ''' The copy happens only if the source exists and overwrites any existing target.
    ''' </summary>
    Public Sub copyfile(ByVal f1, ByVal f2)
        Dim fil As New System.IO.FileInfo(f1)
        Dim fil2 As New System.IO.FileInfo(f2)
        If (fil.Exists = True) Then
            fil.CopyTo(f2, True)
        End If
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Me.Close()
        ' Closing the dialog alone is not enough, so the whole application is ended.
        Application.Exit()
    End Sub

    Private Sub cmdregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdregister.Click
        GetClient_Code = ""
        Dim temp As String
        Dim strmacAdd As String
        Dim objMC As System.Net.NetworkInformation.NetworkInterface
        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object
        Dim CName As String
        Dim tmpDtLic As String
        Dim tmpAmcLic As String
        Dim UrRetVal As String
        Dim Url As String
        If txtuser.Text = "" Then
            MsgBox("You must enter your name.", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If
        If txtlibkey.Text = "" Then
            MsgBox("You must enter your liberation key.", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If
        GetClient_Code = Application.CommonAppDataRegistry.GetValue("CC")
        Application.CommonAppDataRegistry.SetValue("CName", txtuser.Text.Trim())
        ' Without a client code in the registry, registration stops here. The deactivation button
        ' is offered only when Dia's demo button is disabled.
        If SupportSystem = False Then
            If GetClient_Code = "" Then
                MsgBox("Fill About Us Detail First...")
                If Dia.cmddemo.Enabled = False Then
                    btnDeact.Visible = True
                End If
                Exit Sub
            End If
        End If
        ' Success is not returned by this call; it is read back from the registry flag below.
        Dia.AxActiveLock1.Register(txtlibkey.Text)
        If SupportSystem = False Then
            temp = CStr(Application.CommonAppDataRegistry.GetValue("RegistrationSuccesfull"))
            If temp = "True" Then
                Try
                    objMC = Nothing
                    strmacAdd = ""
                    tmpDtLic = ""
                    tmpAmcLic = ""
                    Url = ""
                    CName = ""
                    UrRetVal = ""
                    objWMIService = GetObject("WinMgmts:")
                    objItems = objWMIService.InstancesOf("Win32_BaseBoard")
                    ' Serial numbers of all baseboard instances are concatenated into the
                    ' identifier sent as macadd.
                    For Each objItem In objItems
                        strmacAdd &= objItem.SerialNumber
                    Next
                    If (strmacAdd = "") Then
                        objItems = objWMIService.InstancesOf("Win64_BaseBoard")
                        For Each objItem In objItems
                            strmacAdd &= objItem.SerialNumber
                        Next
                    End If
                    ' The registration date is now, and the second date is exactly one year later,
                    ' both as yyyyMMddHHmmss.
                    tmpDtLic = DateTime.Now.ToString("yyyyMMddHHmmss")
                    tmpAmcLic = DateTime.Now.AddYears(1).ToString("yyyyMMddHHmmss")
                    ' Only this value is URL-encoded; the name and client code are joined with
                    ' "*".
                    CName = System.Web.HttpUtility.UrlEncode(txtuser.Text.Trim() & "*" & GetClient_Code)
                    Url = UrlLic & "/RegMode?macadd=<macadd>&regcode=<regcode>&libkey=<libkey>&mode=Register&regdate=<regdate>&amcdate=<amcdate>&limit=<limit>&cname=<cname>&swname=<swname>&isactive=1"
                    ' Each placeholder in the template is replaced with its value, and the
                    ' software name is fixed.
                    Url = Url.Replace("<macadd>", strmacAdd).Replace("<regcode>", txtsoftcode.Text.Trim()).Replace("<libkey>", txtlibkey.Text.Trim()).Replace("<cname>", CName).Replace("<regdate>", tmpDtLic).Replace("<limit>", Limit).Replace("<amcdate>", tmpAmcLic).Replace("<swname>", "RechargeRetailer")
                    Try
                        ' The server reply is stored but not checked, and any network error is
                        ' ignored, so local registration stands regardless.
                        UrRetVal = GetUserSever(Url)
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
            End If

        End If
    End Sub
    Function GetUserSever(ByVal Url As String)

        Dim retdata As String
        Dim request As WebRequest = WebRequest.Create(Url)
        ' The request gives up after 20 seconds and raises, which the caller ignores.
        request.Timeout = 20000
        Dim response As WebResponse = request.GetResponse()
        Dim dataStream As Stream = response.GetResponseStream()
        Dim reader As New StreamReader(dataStream)
        ' The whole reply body is read and trimmed of surrounding spaces.
        retdata = reader.ReadToEnd()
        retdata = Trim(retdata)
        GetUserSever = retdata
    End Function

    Private Sub btnDeact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeact.Click
        PanelPwd.Show()
        ' The box is cleared each time the panel opens.
        txtPword.Text = ""
    End Sub
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Dim strpass As String = ""

        strpass = "<DEMO_RESET_PASSWORD>"

        ' On a match, the licensing control is reset and the user is sent back to fill in the
        ' client details.
        If txtPword.Text = strpass Then
            Dia.AxActiveLock1.Reset()
            MsgBox("Demo Mode DeActivated,Now Fill About Us Detail.")
            Me.Close()
        Else
            MsgBox("Wrong Password,Contact Brasatix Software System.")
            ' On a wrong entry, the deactivation button is hidden; it reappears only through the
            ' missing-client-code path in cmdregister_Click.
            btnDeact.Visible = False
            PanelPwd.Visible = False
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Dismisses the deactivation panel without changing the licensing state.
        btnDeact.Visible = False
        PanelPwd.Visible = False
    End Sub

End Class
