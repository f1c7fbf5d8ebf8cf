' Opens a connection to an Access file and one to MySQL, then runs one import routine for each
' table the user has checked in two checklists. Both connections are shared fields, so each
' routine reaches them rather than receiving them. A table whose routine throws is logged and the
' loop moves on to the next one. At the end, only the log text added during this run decides which
' message appears. The select-all box checks or unchecks every entry in the second checklist.
Imports System.Data.OleDb
Imports RechargeMySQL.MainModule
Imports MySql.Data.MySqlClient

Partial Public Class frmImportDatabase
    Inherits System.Windows.Forms.Form

    Private Sub btnImport_Click_1(sender As Object, e As EventArgs) Handles btnImport.Click
        ' The button stays disabled for the whole run so a second click cannot start another pass
        ' over the same connections. Both the early exit and the normal end turn it back on.
        btnImport.Enabled = False
        ' A connection that cannot open ends the run here, with its error shown and the button back.
        Try
            ' Made here rather than with the form: where no OleDb provider is installed, the form still opens.
            If OledbCon Is Nothing Then OledbCon = New OleDbConnection
            ' A new connection string is set only while the connection is closed. A connection
            ' left open by an earlier run is reused as it is, even if the folder text has changed
            ' since then.
            If OledbCon.State = ConnectionState.Closed Then
                ' The file name is appended to the folder typed by the user. For example, a folder
                ' of C:\Data opens C:\Data\RechargeData.accdb.
                OledbCon.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & txtsfile1.Text & "\RechargeData.accdb"
                OledbCon.Open()
            End If
            ' The MySQL connection follows the same rule and takes its settings from
            ' MainModule.ConStr.
            If MySqlCon.State = ConnectionState.Closed Then
                MySqlCon.ConnectionString = MainModule.ConStr
                MySqlCon.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            btnImport.Enabled = True
            Exit Sub
        End Try
        ' Each table logs its own failures as "Error while ..." lines at the top of the log, so the
        ' log text above the earlier text tells whether this run had any.
        Dim earlierLog As Integer = txt_log.Text.Length
        ' Items run in the order they appear in the list. Names are compared in lower case, so
        ' letter case in the list does not matter. A name with no matching case is skipped without
        ' any log entry.
        For I As Integer = 0 To chkTableList.CheckedItems.Count - 1
            Try
                Dim M As String = ""
                M = chkTableList.CheckedItems(I).ToString
                Select Case LCase(M)
                    Case "channelbalance"
                        channelbalance()
                    Case "cominfo"
                        cominfo()
                    Case "comportsetting"
                        comportsettting()
                    Case "couponentry"
                    Case "couponsetting"
                        CouponSetting()
                    Case "extracommision"
                        ExtraCommision()
                    Case "fbsetting"
                        fbsettting()
                    Case "globalservice"
                        GlobalSerivce()
                    Case "globalsettings"
                        GlobalSettings()
                    Case "gtalksetting"
                        Gtalksettting()
                    Case "messageparser"
                        MessageParser()
                    Case "mobilecircle"
                        MobileCircle()
                    Case "offersettings"
                        OfferSettings()
                    Case "preussdsetting"
                        PreUssdsettting()
                    Case "preussdstksetting"
                        PreUssdStksettting()
                    Case "purchasesettings"
                        PurchaseSettings()
                    Case "quantum"
                        Quantum()
                    Case "rechargeapisetting"
                        RechargeApisettting()
                    Case "reprocess"
                        Reprocess()
                    Case "rechargeparam"
                        RechargeParam()
                    Case "rechargeparamsetting"
                        RechargeParamSetting()
                    Case "settings"
                        Settings()
                    Case "simsetting"
                        Simsettting()
                    Case "smssetting"
                        Smssettting()
                    Case "surplus"
                        SurPlus()
                    Case "ussdsetting"
                        Ussdsettting()
                    Case "ussdstksetting"
                        UssdStksettting()
                    Case "smstemplate"
                        SmsTemplate()
                    Case "yahoosetting"
                        Yahoosettting()
                    Case Else
                End Select
            Catch ex As Exception
                ' The table name comes first, followed by " Error while Importing ". That phrase
                ' is what the check after both loops looks for.
                txt_log.Text = txt_log.Text.Insert(0, chkTableList.CheckedItems(I) & " Error while Importing " & ex.Message & vbNewLine)
            End Try
        Next
        ' The second list runs only after every checked item in the first list has been tried. Its
        ' "inbox" entry is handled by Received.
        For I As Integer = 0 To chkTableList1.CheckedItems.Count - 1
            Try
                Dim N As String = ""
                N = chkTableList1.CheckedItems(I).ToString
                Select Case LCase(N)
                    Case "crdrdetail"
                        CrDrDetail()
                    Case "creditdetail"
                        CreditDetail()
                    Case "debitdetail"
                        DebitDetail()
                    Case "inbox"
                        Received()
                    Case "rechargetable"
                        RechargeTable()
                    Case "userinfo"
                        UserInfo()
                    Case Else
                End Select
            Catch ex As Exception
                txt_log.Text = txt_log.Text.Insert(0, chkTableList1.CheckedItems(I) & " Error while Importing " & ex.Message & vbNewLine)
            End Try
        Next

        ' All entries are inserted at position 0, so this run's text is the first (current length
        ' − earlierLog) characters. For example, a log of 40 characters that has grown to 95 means
        ' the first 55 characters are checked.
        If txt_log.Text.Substring(0, txt_log.Text.Length - earlierLog).Contains(" Error while ") Then
            MsgBox("Imported with errors; see the log.")
        Else
            MsgBox("Imported Successfully")
        End If
        btnImport.Enabled = True
    End Sub

    ''' <summary>
    ''' Only chkTableList1 is changed here; the first checklist keeps whatever items the user chose.
    ''' </summary>
    Private Sub ChkAll1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAll1.CheckedChanged
        If ChkAll1.Checked = True Then
            For I As Integer = 0 To chkTableList1.Items.Count - 1
                chkTableList1.SetItemChecked(I, True)
            Next
        Else
            For I As Integer = 0 To chkTableList1.Items.Count - 1
                chkTableList1.SetItemChecked(I, False)
            Next
        End If
    End Sub

End Class
