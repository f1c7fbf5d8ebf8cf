Imports MySql.Data.MySqlClient
Public Class frmUploadSetting

    Dim UploadMsg As String

    Private Sub frmUploadSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtWalkInPword.Focus()
        txtWalkInPword.Text = ""
        Panel1.Visible = False
        UploadMsg = ""
    End Sub

    Private Sub btnWalkInEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInEnter.Click
        Dim pwd As String = ""
        pwd = "CHANGE_ME"
        If txtWalkInPword.Text = pwd Then
            Panel1.Visible = True
            PanelWalkinPwd.Visible = False


        Else
            lblWalkInWrong.Text = "Wrong Password"

        End If


    End Sub

    Private Sub btnWalkInClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInClose.Click
        Me.Close()
    End Sub
    Private Sub Upload_SimSetting(ByVal settingname As String, ByVal simapps As String, ByVal type As String, ByVal channel As String)
        Dim cmd As MySqlCommand
        Dim con As New MySqlConnection
        Dim reader As MySqlDataReader
        Dim dict As New DictSimSetting
        Dim msg As String
        Dim SimApp As String
        Dim appType As String
        Dim sendid As String
        Dim pausesetting As String
        Dim stk As String
        Dim ofetchsimapp As String
        Dim ofetchtype As String
        Dim ofetchsendid As String
        Dim ofetchpausesetting As String
        Dim ofetchstk As String

        Dim circlecode As String = ""
        Dim circlename As String = ""

        Try
            If con.State = ConnectionState.Closed Then
                con.ConnectionString = connectString
                con.Open()
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try

        If SimSettingDictionary.ContainsKey(LCase(settingname) & "+" & LCase(simapps) & "+" & LCase(type.ToString)) Then
            dict = SimSettingDictionary.Item(LCase(settingname.ToString) & "+" & LCase(simapps) & "+" & LCase(type))

            msg = ""

            ofetchsimapp = LCase(dict.SimApplicationn)
            ofetchtype = LCase(dict.AppTypee)
            ofetchsendid = dict.SenderIDD
            ofetchpausesetting = dict.PauseSettingg
            ofetchstk = dict.Stkk

            Try

                cmd = New MySqlCommand("select * from simsetting where lcase(simapplication)=@simapplication and lcase(apptype)=@apptype", con)
                cmd.Parameters.AddWithValue("@simapplication", If(LCase(ofetchsimapp), ""))
                cmd.Parameters.AddWithValue("@apptype", If(LCase(ofetchtype), ""))
                reader = cmd.ExecuteReader
                While reader.Read
                    SimApp = LCase(reader.Item("simapplication")).ToString
                    appType = LCase(reader.Item("apptype")).ToString
                    sendid = reader.Item("senderid").ToString
                    pausesetting = reader.Item("pausesetting").ToString
                    stk = reader.Item("stk").ToString

                    If SimApp = ofetchsimapp And appType = ofetchtype And sendid = ofetchsendid And pausesetting = ofetchpausesetting And stk = ofetchstk Then
                        msg = msg & "ClientName : " & reader.Item("ccode").ToString & ", Circle: " & reader.Item("circle").ToString & vbNewLine
                    End If
                End While
                reader.Close()
            Catch ex As Exception
                MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
                con.Close()
                Exit Sub
            End Try

            Try
                Dim cn As String = ""
                Dim Cc As String = ""

                Cc = Application.CommonAppDataRegistry.GetValue("CName")
                cn = Application.CommonAppDataRegistry.GetValue("CC")

                If msg = "" Then
                    cmd = New MySqlCommand("insert into simsetting values(@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)", con)
                    cmd.Parameters.AddWithValue("@p1", If(cn, ""))
                    cmd.Parameters.AddWithValue("@p2", If(Cc, ""))
                    cmd.Parameters.AddWithValue("@p3", cmbCircle.Text.Trim)
                    cmd.Parameters.AddWithValue("@p4", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@p5", If(simapps, ""))
                    cmd.Parameters.AddWithValue("@p6", If(type, ""))
                    cmd.Parameters.AddWithValue("@p7", If(ofetchsendid, ""))
                    cmd.Parameters.AddWithValue("@p8", If(ofetchpausesetting, ""))
                    cmd.Parameters.AddWithValue("@p9", If(ofetchstk, ""))
                    cmd.CommandTimeout = 14400
                    cmd.ExecuteNonQuery()
                    UploadMsg = UploadMsg & channel & vbNewLine
                End If

            Catch ex As Exception
                MsgBox("Error while Uploading Data " & ex.Message & ex.StackTrace)
            End Try
        End If
        con.Close()
    End Sub
    Private Sub Upload_SmsSetting(ByVal settingname As String, ByVal simapps As String, ByVal type As String, ByVal channel As String)
        Dim cmd As MySqlCommand
        Dim con As New MySqlConnection
        Dim reader As MySqlDataReader
        Dim dict As New DictSmsSetting
        Dim msg As String
        Dim SimApp As String
        Dim appType As String
        Dim smsfrom As String
        Dim smsto As String
        Dim smsformat As String
        Dim ofetchtype As String
        Dim ofetchsmsfrom As String
        Dim ofetchsmsto As String
        Dim ofetchsimapp As String
        Dim ofetchsmsformat As String

        Dim circlecode As String = ""
        Dim circlename As String = ""

        Try
            If con.State = ConnectionState.Closed Then
                con.ConnectionString = connectString
                con.Open()
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try

        If SmsSettingDictionary.ContainsKey(LCase(settingname.ToString) & "+" & LCase(simapps.ToString) & "+" & LCase(type.ToString)) Then
            dict = SmsSettingDictionary.Item(LCase(settingname.ToString) & "+" & LCase(simapps.ToString) & "+" & LCase(type.ToString))

            msg = ""

            ofetchsimapp = LCase(dict.SMSApplicationn)
            ofetchtype = LCase(dict.AppTypee)
            ofetchsmsformat = dict.SMSFormatt
            ofetchsmsto = dict.SMSToo
            ofetchsmsfrom = dict.SMSFromm

            Try

                cmd = New MySqlCommand("select * from smssetting where lcase(smsapplication)=@smsapplication and lcase(apptype)=@apptype", con)
                cmd.Parameters.AddWithValue("@smsapplication", If(LCase(ofetchsimapp), ""))
                cmd.Parameters.AddWithValue("@apptype", If(LCase(ofetchtype), ""))
                reader = cmd.ExecuteReader
                While reader.Read
                    SimApp = LCase(reader.Item("smsapplication")).ToString
                    appType = LCase(reader.Item("apptype")).ToString
                    smsformat = reader.Item("smsformat").ToString
                    smsto = reader.Item("smsto").ToString
                    smsfrom = reader.Item("smsfrom").ToString


                    If SimApp = ofetchsimapp And appType = ofetchtype And ofetchsmsformat = smsformat And ofetchsmsfrom = smsfrom And ofetchsmsto = smsto Then
                        msg = msg & "ClientName : " & reader.Item("ccode").ToString & ", Circle: " & reader.Item("circle").ToString & vbNewLine
                    End If
                End While
                reader.Close()
            Catch ex As Exception
                MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
                con.Close()
                Exit Sub
            End Try

            Try
                Dim cn As String = ""
                Dim Cc As String = ""

                Cc = Application.CommonAppDataRegistry.GetValue("CName")
                cn = Application.CommonAppDataRegistry.GetValue("CC")

                If msg = "" Then
                    cmd = New MySqlCommand("insert into smssetting values(@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)", con)
                    cmd.Parameters.AddWithValue("@p1", If(cn, ""))
                    cmd.Parameters.AddWithValue("@p2", If(Cc, ""))
                    cmd.Parameters.AddWithValue("@p3", cmbCircle.Text.Trim)
                    cmd.Parameters.AddWithValue("@p4", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@p5", If(simapps, ""))
                    cmd.Parameters.AddWithValue("@p6", If(type, ""))
                    cmd.Parameters.AddWithValue("@p7", If(ofetchsmsformat, ""))
                    cmd.Parameters.AddWithValue("@p8", If(ofetchsmsto, ""))
                    cmd.Parameters.AddWithValue("@p9", If(ofetchsmsfrom, ""))
                    cmd.CommandTimeout = 14400
                    cmd.ExecuteNonQuery()
                    UploadMsg = UploadMsg & channel & vbNewLine
                End If

            Catch ex As Exception
                MsgBox("Error while Uploading Data " & ex.Message & ex.StackTrace)
            End Try
        End If
        con.Close()
    End Sub
    Private Sub Upload_UssdSetting(ByVal settingname As String, ByVal simapps As String, ByVal type As String, ByVal channel As String)
        Dim cmd As MySqlCommand
        Dim con As New MySqlConnection
        Dim reader As MySqlDataReader
        Dim dict As New DictUssdSetting
        Dim msg As String
        Dim SimApp As String
        Dim appType As String
        Dim smsfrom As String
        Dim smsformat As String
        Dim pausesetting As String
        Dim ofetchtype As String
        Dim ofetchsmsfrom As String
        Dim ofetchsimapp As String
        Dim ofetchsmsformat As String
        Dim ofetchpausesetting As String

        Dim circlecode As String = ""
        Dim circlename As String = ""

        Try
            If con.State = ConnectionState.Closed Then
                con.ConnectionString = connectString
                con.Open()
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try

        If UssdSettingDictionary.ContainsKey(LCase(settingname.ToString) & "+" & LCase(simapps.ToString) & "+" & LCase(type.ToString)) Then
            dict = UssdSettingDictionary.Item(LCase(settingname.ToString) & "+" & LCase(simapps.ToString) & "+" & LCase(type.ToString))

            msg = ""

            ofetchsimapp = LCase(dict.UssdApplicationn)
            ofetchtype = LCase(dict.AppTypee)
            ofetchsmsformat = dict.SMSFormatt
            ofetchsmsfrom = dict.SMSFromm
            ofetchpausesetting = dict.PauseSettingg

            Try

                cmd = New MySqlCommand("select * from ussdsetting where lcase(ussdapplication)=@ussdapplication and lcase(apptype)=@apptype", con)
                cmd.Parameters.AddWithValue("@ussdapplication", If(LCase(ofetchsimapp), ""))
                cmd.Parameters.AddWithValue("@apptype", If(LCase(ofetchtype), ""))
                reader = cmd.ExecuteReader
                While reader.Read
                    SimApp = LCase(reader.Item("ussdapplication")).ToString
                    appType = LCase(reader.Item("apptype")).ToString
                    smsformat = reader.Item("smsformat").ToString
                    smsfrom = reader.Item("smsfrom").ToString
                    pausesetting = reader.Item("pausesetting").ToString

                    If SimApp = ofetchsimapp And appType = ofetchtype And ofetchsmsformat = smsformat And pausesetting = ofetchpausesetting And ofetchsmsfrom = smsfrom Then
                        msg = msg & "ClientName : " & reader.Item("ccode").ToString & ", Circle: " & reader.Item("circle").ToString & vbNewLine
                    End If
                End While
                reader.Close()
            Catch ex As Exception
                MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
                con.Close()
                Exit Sub
            End Try

            Try
                Dim cn As String = ""
                Dim Cc As String = ""

                Cc = Application.CommonAppDataRegistry.GetValue("CName")
                cn = Application.CommonAppDataRegistry.GetValue("CC")

                If msg = "" Then
                    cmd = New MySqlCommand("insert into ussdsetting values(@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)", con)
                    cmd.Parameters.AddWithValue("@p1", If(cn, ""))
                    cmd.Parameters.AddWithValue("@p2", If(Cc, ""))
                    cmd.Parameters.AddWithValue("@p3", cmbCircle.Text.Trim)
                    cmd.Parameters.AddWithValue("@p4", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@p5", If(simapps, ""))
                    cmd.Parameters.AddWithValue("@p6", If(type, ""))
                    cmd.Parameters.AddWithValue("@p7", If(ofetchsmsformat, ""))
                    cmd.Parameters.AddWithValue("@p8", If(ofetchsmsfrom, ""))
                    cmd.Parameters.AddWithValue("@p9", If(ofetchpausesetting, ""))
                    cmd.CommandTimeout = 14400
                    cmd.ExecuteNonQuery()
                    UploadMsg = UploadMsg & channel & vbNewLine
                End If

            Catch ex As Exception
                MsgBox("Error while Uploading Data " & ex.Message & ex.StackTrace)
            End Try
        End If
        con.Close()
    End Sub
    Private Sub Upload_UssdStkSetting(ByVal settingname As String, ByVal simapps As String, ByVal type As String, ByVal channel As String)
        Dim cmd As MySqlCommand
        Dim con As New MySqlConnection
        Dim reader As MySqlDataReader
        Dim dict As New DictUssdStkSetting
        Dim msg As String
        Dim SimApp As String
        Dim appType As String
        Dim smsfrom As String
        Dim smsformat As String
        Dim pausesetting As String
        Dim amttag As String
        Dim menutag As String
        Dim offerformat As String
        Dim ofetchtype As String
        Dim ofetchsmsfrom As String
        Dim ofetchsimapp As String
        Dim ofetchsmsformat As String
        Dim ofetchpausesetting As String
        Dim ofetchamttag As String
        Dim ofetchmenutag As String
        Dim ofetchoffertag As String

        Dim circlecode As String = ""
        Dim circlename As String = ""

        Try
            If con.State = ConnectionState.Closed Then
                con.ConnectionString = connectString
                con.Open()
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try

        If UssdStkSettingDictionary.ContainsKey(LCase(settingname) & "+" & LCase(simapps) & "+" & LCase(type)) Then
            dict = UssdStkSettingDictionary.Item(LCase(settingname.ToString) & "+" & LCase(simapps.ToString) & "+" & LCase(type.ToString))

            msg = ""

            ofetchsimapp = LCase(dict.UssdApplicationn)
            ofetchtype = LCase(dict.AppTypee)
            ofetchsmsformat = dict.SMSFormatt
            ofetchsmsfrom = dict.SMSFromm
            ofetchpausesetting = dict.PauseSettingg
            ofetchamttag = dict.AmtTagg
            ofetchmenutag = dict.MenuTagg
            ofetchoffertag = dict.OfferFormatt

            Try
                cmd = New MySqlCommand("select * from ussdstksetting where lcase(ussdapplication)=@ussdapplication and lcase(apptype)=@apptype", con)
                cmd.Parameters.AddWithValue("@ussdapplication", If(LCase(ofetchsimapp), ""))
                cmd.Parameters.AddWithValue("@apptype", If(LCase(ofetchtype), ""))
                reader = cmd.ExecuteReader
                While reader.Read
                    SimApp = LCase(reader.Item("ussdapplication")).ToString
                    appType = LCase(reader.Item("apptype")).ToString
                    smsformat = reader.Item("smsformat").ToString
                    smsfrom = reader.Item("smsfrom").ToString
                    pausesetting = reader.Item("pausesetting").ToString
                    amttag = reader.Item("amttag").ToString
                    menutag = reader.Item("menutag").ToString
                    offerformat = reader.Item("offerformat").ToString


                    If SimApp = ofetchsimapp And appType = ofetchtype And ofetchsmsformat = smsformat And ofetchpausesetting = pausesetting And ofetchsmsfrom = smsfrom And ofetchamttag = amttag And ofetchmenutag = menutag And ofetchoffertag = offerformat Then
                        msg = msg & "ClientName : " & reader.Item("ccode").ToString & ", Circle: " & reader.Item("circle").ToString & vbNewLine
                    End If
                End While
                reader.Close()
            Catch ex As Exception
                MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
                con.Close()
                Exit Sub
            End Try

            Try
                Dim cn As String = ""
                Dim Cc As String = ""

                Cc = Application.CommonAppDataRegistry.GetValue("CName")
                cn = Application.CommonAppDataRegistry.GetValue("CC")

                If msg = "" Then
                    cmd = New MySqlCommand("insert into ussdstksetting (ccode, clientname, circle, datee, UssdApplication, AppType, SmsFormat, SmsFrom, PauseSetting, AmtTag, MenuTag, OfferFormat) values(@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12)", con)
                    cmd.Parameters.AddWithValue("@p1", If(cn, ""))
                    cmd.Parameters.AddWithValue("@p2", If(Cc, ""))
                    cmd.Parameters.AddWithValue("@p3", cmbCircle.Text.Trim)
                    cmd.Parameters.AddWithValue("@p4", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@p5", If(simapps, ""))
                    cmd.Parameters.AddWithValue("@p6", If(type, ""))
                    cmd.Parameters.AddWithValue("@p7", If(ofetchsmsformat, ""))
                    cmd.Parameters.AddWithValue("@p8", If(ofetchsmsfrom, ""))
                    cmd.Parameters.AddWithValue("@p9", If(ofetchpausesetting, ""))
                    cmd.Parameters.AddWithValue("@p10", If(ofetchamttag, ""))
                    cmd.Parameters.AddWithValue("@p11", If(ofetchmenutag, ""))
                    cmd.Parameters.AddWithValue("@p12", If(ofetchoffertag, ""))
                    cmd.CommandTimeout = 14400
                    cmd.ExecuteNonQuery()
                    UploadMsg = UploadMsg & channel & vbNewLine
                End If

            Catch ex As Exception
                MsgBox("Error while Uploading Data " & ex.Message & ex.StackTrace)
            End Try
        End If
        con.Close()
    End Sub

    Private Sub btnUpload_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Dim cmd As MySqlCommand
        Dim reader As MySqlDataReader
        Dim cmd1 As MySqlCommand
        Dim reader1 As MySqlDataReader
        Dim i As Integer
        Dim simapps As String = ""
        Dim simsms As String = ""
        Dim allsms() As String
        Dim simapp As String
        Dim apptype As String
        Dim arr1() As String
        Dim simapp1 As String
        Dim apptype1 As String
        Dim Settingname As String = ""
        Dim arr2() As String
        Dim simapp2 As String
        Dim apptype2 As String

        UploadMsg = ""
        btnUpload.Enabled = False

        For i = InputChannel To getLimit

            If thread_flag(i) = True Then
                cmd = New MySqlCommand("select simsms,SimApp,SettingName from cominfo where channel='Channel" & i & "'", frmcon)
                reader = cmd.ExecuteReader
                If reader.Read Then
                    simsms = reader.Item("simsms").ToString
                    simapps = reader.Item("simapp").ToString.Replace("(", "").Replace(")", "")
                    Settingname = reader.Item("settingname").ToString
                    If simsms = "Sim" Then
                        cmd1 = New MySqlCommand("select *  from rechargeparamsetting where channel='Channel" & i & "'", frmcon1)
                        reader1 = cmd1.ExecuteReader
                        If reader1.Read Then

                            If (reader1.Item("RR")) = 1 Then
                                Upload_SimSetting(Settingname, simapps, "RR", "Channel" & i)
                            End If
                            If (reader1.Item("STV")) = 1 Then
                                Upload_SimSetting(Settingname, simapps, "STV", "Channel" & i)
                            End If
                            If (reader1.Item("DTH")) = 1 Then
                                Upload_SimSetting(Settingname, simapps, "DTH", "Channel" & i)
                            End If
                            If (reader1.Item("PP")) = 1 Then
                                Upload_SimSetting(Settingname, simapps, "PP", "Channel" & i)
                            End If
                            If (reader1.Item("BP")) = 1 Then
                                Upload_SimSetting(Settingname, simapps, "BP", "Channel" & i)
                            End If
                        End If
                        reader1.Close()

                    ElseIf simsms = "Sms" Then
                        If simapps.Contains(",") Then
                            allsms = simapps.Split(","c)
                            For Each sim As String In allsms
                                simapp = sim.Substring(0, sim.IndexOf(" "))
                                apptype = sim.Substring(sim.IndexOf(" "), sim.Length - simapp.Length)
                                Upload_SmsSetting(Settingname, simapp, apptype.Trim, "Channel" & i)
                            Next
                        Else
                            simapp = simapps.Substring(0, simapps.IndexOf(" "))
                            apptype = simapps.Substring(simapps.IndexOf(" "), simapps.Length - simapp.Length)
                            Upload_SmsSetting(Settingname, simapp, apptype.Trim, "Channel" & i)
                        End If
                    ElseIf simsms = "Ussd" Then
                        If simapps.Contains(",") Then
                            arr1 = simapps.Split(","c)
                            For Each sim As String In arr1
                                simapp1 = sim.Substring(0, sim.IndexOf(" "))
                                apptype1 = sim.Substring(sim.IndexOf(" "), sim.Length - simapp1.Length)
                                Upload_UssdSetting(Settingname, simapp1, apptype1.Trim, "Channel" & i)
                            Next
                        Else
                            simapp1 = simapps.Substring(0, simapps.IndexOf(" "))
                            apptype1 = simapps.Substring(simapps.IndexOf(" "), simapps.Length - simapp1.Length)
                            Upload_UssdSetting(Settingname, simapp1, apptype1.Trim, "Channel" & i)
                        End If
                    ElseIf simsms = "UssdStk" Then
                        If simapps.Contains(",") Then
                            arr2 = simapps.Split(","c)
                            For Each sim As String In arr2
                                simapp2 = sim.Substring(0, sim.IndexOf(" "))
                                apptype2 = sim.Substring(sim.IndexOf(" "), sim.Length - simapp2.Length)
                                Upload_UssdStkSetting(Settingname, simapp2, apptype2.Trim, "Channel" & i)
                            Next
                        Else
                            simapp2 = simapps.Substring(0, simapps.IndexOf(" "))
                            apptype2 = simapps.Substring(simapps.IndexOf(" "), simapps.Length - simapp2.Length)
                            Upload_UssdStkSetting(Settingname, simapp2, apptype2.Trim, "Channel" & i)

                        End If

                    End If

                End If
                reader.Close()

            End If
        Next
        btnUpload.Enabled = True
        If UploadMsg <> "" Then

            MsgBox("Setting Uploaded of " & vbNewLine & UploadMsg)
        End If

    End Sub

End Class
