' Builds an income table per service and type for a chosen user and date range, and saves purchase
' and sell rates per service. On load the user combo is filled from userinfo, and the date pickers
' copy their choice into text boxes that the search reads. The search turns the chosen name into a
' list of user names by the user's type, sums successful recharge amounts from rechargetable,
' looks up rates in incometable and computes column 7, keeping the Amount (+) and Amount (-)
' values typed before the reload. The rate text boxes overwrite columns 3 and 4 of the grid, and
' Button1 writes those columns back to incometable.
Imports MySql.Data.MySqlClient
Public Class frmIncomeTab

    ''' <summary>
    ''' Button1 stays disabled until one of the rate boxes has text. If loading the names fails, the
    ''' error is shown in a message and the form still opens with an empty combo.
    ''' </summary>
    Private Sub frmIncomeTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            GetWalkInUser()
            Button1.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The combo is cleared first, so a repeated call does not list names twice. The timeout of
    ''' 14400 seconds, four hours, is used by every command in this form.
    ''' </summary>
    Sub GetWalkInUser()
        cmbWalkInUName.Items.Clear()
        Using MySqlCon As New MySqlConnection(ConStr)
            Using SqlCmd As New MySqlCommand("Select UName from userinfo order by Uname", MySqlCon)
                SqlCmd.CommandTimeout = 14400
                MySqlCon.Open()
                Using sdr As MySqlDataReader = SqlCmd.ExecuteReader
                    While sdr.Read
                        cmbWalkInUName.Items.Add(sdr("UName").ToString())
                    End While
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' CloseUp fires only when the drop-down closes. A date typed straight into the picker does not
    ''' reach txtdtfrom, which is the value the search reads.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    ''' <summary>
    ''' The inputs are locked while the search runs so the name, dates and rates cannot change
    ''' halfway through.
    ''' </summary>
    Private Sub btnSrch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrch.Click
        Try

            btnSrch.Enabled = False
            cmbWalkInUName.Enabled = False
            txtdtfrom.Enabled = False
            txtdtto.Enabled = False
            txtPurchase.Enabled = False
            txtSell.Enabled = False

            ' Each array starts with 101 entries, indexes 0 to 100, one per result row, and grows
            ' when the search returns more rows.
            Dim userNames(100) As String
            Dim RechargeTotal(100) As String
            Dim oldPlus As New Dictionary(Of String, String)
            Dim oldMinus As New Dictionary(Of String, String)
            Dim irow As Integer
            Dim Current_Row As Integer = 0
            Dim dgrowCount As Integer = 0
            Dim purchasePer As Decimal = 0
            Dim SellPer As Decimal = 0
            Dim purchasesellper As Decimal = 0
            Dim UType As String = ""
            Dim strUNames As String = ""
            ' The carried values are read before any branch below runs, so they are taken even
            ' when the name turns out to be unknown.
            dgrowCount = dgIncomeTab.Rows.Count
            If dgrowCount > 1 Then
                For irow = 0 To dgrowCount - 1

                    ' Column 5 is "Amount (+)" and column 6 is "Amount (-)". They are kept here
                    ' because the grid is cleared before the reload. They are put back by Service
                    ' and Type.
                    Dim oldKey As String = Convert.ToString(dgIncomeTab.Rows(irow).Cells(0).Value) & vbTab & Convert.ToString(dgIncomeTab.Rows(irow).Cells(1).Value)
                    oldPlus(oldKey) = dgIncomeTab.Rows(irow).Cells(5).Value
                    oldMinus(oldKey) = dgIncomeTab.Rows(irow).Cells(6).Value

                Next
            End If

            ' A name missing from ModifyUserDictionary skips everything below, and the grid keeps
            ' its earlier rows with no message.
            If ModifyUserDictionary.ContainsKey(cmbWalkInUName.Text.Trim) Then
                Dim ModifiedUserInfo As New DictModifyUserDetail
                ModifiedUserInfo = ModifyUserDictionary.Item(cmbWalkInUName.Text.Trim)
                UType = ModifiedUserInfo.TypeNamee
                If UType = "User" Then
                    strUNames = cmbWalkInUName.Text.Trim
                ElseIf UType = "Admin" Then
                    Using MySQL As New MySqlConnection(ConStr)
                        ' The first select has no filter, so the result holds every user name in
                        ' UserInfo. The union also drops duplicates.
                        Using SqlCmd As New MySqlCommand("select uname from UserInfo union select uname from UserInfo where parent in (select uname from UserInfo where parent=@parent)", MySQL)
                            SqlCmd.Parameters.AddWithValue("@parent", cmbWalkInUName.Text.Trim)
                            SqlCmd.CommandTimeout = 14400
                            MySQL.Open()
                            Using sdr As MySqlDataReader = SqlCmd.ExecuteReader
                                While sdr.Read
                                    Dim UNames As String = sdr("uname").ToString
                                    ' Names are added as they are stored, each followed by "|".
                                    If UNames.Contains(" ") Then
                                        strUNames &= UNames & "|"
                                    Else
                                        strUNames &= UNames & "|"
                                    End If
                                End While
                            End Using
                        End Using
                    End Using

                Else
                    Using MySQL As New MySqlConnection(ConStr)
                        ' Returns the chosen user, its direct children and the children of those
                        ' children, each name once because of the union.
                        Using SqlCmd As New MySqlCommand("select uname from UserInfo where parent=@uname  OR uname=@uname union select uname from UserInfo where parent in (select uname from UserInfo where parent=@uname)", MySQL)
                            SqlCmd.Parameters.AddWithValue("@uname", cmbWalkInUName.Text.Trim)
                            SqlCmd.CommandTimeout = 14400
                            MySQL.Open()
                            Using sdr As MySqlDataReader = SqlCmd.ExecuteReader
                                While sdr.Read
                                    Dim UNames As String = sdr("uname").ToString
                                    If UNames.Contains(" ") Then
                                        strUNames &= UNames & "|"
                                    Else
                                        strUNames &= UNames & "|"
                                    End If
                                End While
                            End Using
                        End Using
                    End Using
                End If
                ' Turns the pipe list into a quoted list. For example "a b|c|"
                ' becomes "a b','c','", and the split below gives "a b", "c" and a trailing empty
                ' entry. A single "User" name has no pipe and stays one entry.
                strUNames = strUNames.Trim
                strUNames = strUNames.Replace("|", ",")
                strUNames = strUNames.Replace(",", "','")
                dgIncomeTab.Rows.Clear()
                Dim UNameValues As String() = strUNames.Split(New String() {"','"}, StringSplitOptions.None)
                ' One parameter name is made per value. For example "a b", "c" and "" give
                ' @uname0, @uname1 and @uname2, so the trailing empty entry becomes a parameter
                ' too.
                Dim UNameParams(UNameValues.Length - 1) As String
                For iname As Integer = 0 To UNameValues.Length - 1
                    UNameParams(iname) = "@uname" & iname
                Next

                Using SqlCon As New MySqlConnection(ConStr)
                    ' Only parameter names are joined into the IN list, and the values are bound
                    ' below. SUM counts only rows whose status is Success, so a service with only
                    ' failed recharges still gets a row with 0.
                    Using SqlCmd As New MySqlCommand("SELECT Service,SerType,SUM(IF(STATUS='Success',Amount ,0)) AS Success FROM rechargetable WHERE DATE_FORMAT(CurTime, '%Y-%m-%d') between @fromdt and  @todt and Username in (" & String.Join(",", UNameParams) & ") group by Service,SerType order by Service", SqlCon)
                        ' Both dates are turned into "yyyy-MM-dd" strings to match DATE_FORMAT on
                        ' CurTime, so both end days are included in full. An empty or unreadable
                        ' date box makes Convert.ToDateTime throw, and the catch below shows the
                        ' message.
                        SqlCmd.Parameters.AddWithValue("@fromdt", Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd"))
                        SqlCmd.Parameters.AddWithValue("@todt", Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd"))
                        For iname As Integer = 0 To UNameValues.Length - 1
                            SqlCmd.Parameters.AddWithValue(UNameParams(iname), UNameValues(iname))
                        Next
                        SqlCmd.CommandTimeout = 14400
                        SqlCon.Open()
                        Using Sdr As MySqlDataReader = SqlCmd.ExecuteReader
                            While Sdr.Read
                                ' Rows.Add returns the index of the new row, which also indexes
                                ' the two arrays, so they are grown to that index before use.
                                Current_Row = dgIncomeTab.Rows.Add()
                                If Current_Row > userNames.GetUpperBound(0) Then
                                    ReDim Preserve userNames(Current_Row)
                                    ReDim Preserve RechargeTotal(Current_Row)
                                End If
                                dgIncomeTab.Rows(Current_Row).Cells(0).Value = Sdr("Service").ToString
                                dgIncomeTab.Rows(Current_Row).Cells(1).Value = Sdr("SerType").ToString
                                dgIncomeTab.Rows(Current_Row).Cells(2).Value = Sdr("Success").ToString
                                Dim rowKey As String = Sdr("Service").ToString & vbTab & Sdr("SerType").ToString
                                ' The Service and Type key finds the value typed before the
                                ' reload. A row with no earlier entry leaves the array slot as
                                ' Nothing.
                                If oldPlus.ContainsKey(rowKey) Then userNames(Current_Row) = oldPlus(rowKey)
                                If oldMinus.ContainsKey(rowKey) Then RechargeTotal(Current_Row) = oldMinus(rowKey)
                                ' In VB Nothing equals "", so rows with no earlier adjustment get
                                ' "0".
                                If userNames(Current_Row) = "" Then
                                    dgIncomeTab.Rows(Current_Row).Cells(5).Value = "0"
                                Else
                                    dgIncomeTab.Rows(Current_Row).Cells(5).Value = userNames(Current_Row)
                                End If
                                If RechargeTotal(Current_Row) = "" Then
                                    dgIncomeTab.Rows(Current_Row).Cells(6).Value = "0"
                                Else
                                    dgIncomeTab.Rows(Current_Row).Cells(6).Value = RechargeTotal(Current_Row)
                                End If
                                Using SqlCon1 As New MySqlConnection(ConStr)
                                    ' A separate connection is used because the first is still
                                    ' busy with the open reader Sdr. Both sides are lowercased so
                                    ' the match ignores case, and only the first matching row is
                                    ' read.
                                    Using SqlCmd1 As New MySqlCommand("SELECT purchase,sell from incometable where lcase(service)=@service and lcase(AppType)=@apptype order by Service", SqlCon1)
                                        SqlCmd1.Parameters.AddWithValue("@service", LCase(Sdr("Service")).ToString)
                                        SqlCmd1.Parameters.AddWithValue("@apptype", LCase(Sdr("SerType")).ToString)
                                        SqlCmd1.CommandTimeout = 14400
                                        SqlCon1.Open()
                                        Using Sdr1 As MySqlDataReader = SqlCmd1.ExecuteReader()
                                            If Sdr1.Read Then
                                                dgIncomeTab.Rows(Current_Row).Cells(3).Value = Sdr1("purchase").ToString
                                                dgIncomeTab.Rows(Current_Row).Cells(4).Value = Sdr1("sell").ToString
                                            Else
                                                dgIncomeTab.Rows(Current_Row).Cells(3).Value = "0"
                                                dgIncomeTab.Rows(Current_Row).Cells(4).Value = "0"
                                            End If
                                        End Using
                                    End Using
                                End Using


                                ' The cells are compared as text with "0", so a service with no
                                ' incometable row gets 0 in column 7. For example purchase 3, sell
                                ' 2 and success 1000 give an incentive of (3 - 2) * 1000 / 100 =
                                ' 10. With Amount (+) 5 and Amount (-) 2 the first branch gives 10
                                ' + (5 - 2) = 13.
                                If dgIncomeTab.Rows(Current_Row).Cells(3).Value <> "0" And dgIncomeTab.Rows(Current_Row).Cells(4).Value <> "0" Then
                                    purchasePer = dgIncomeTab.Rows(Current_Row).Cells(3).Value
                                    SellPer = dgIncomeTab.Rows(Current_Row).Cells(4).Value
                                    purchasesellper = purchasePer - SellPer
                                    ' The branch depends on which carried amounts are nonzero.
                                    ' Each branch starts from the same incentive and adds the plus
                                    ' amount, subtracts the minus amount, or does both.
                                    If RechargeTotal(Current_Row) <> 0 And userNames(Current_Row) <> 0 Then
                                        ' A Decimal keeps the decimals of the percentage part, as
                                        ' in the last branch.
                                        Dim incentiveTotal As Decimal = 0
                                        incentiveTotal = ((purchasesellper * dgIncomeTab.Rows(Current_Row).Cells(2).Value) / 100)
                                        dgIncomeTab.Rows(Current_Row).Cells(7).Value = incentiveTotal + (userNames(Current_Row) - RechargeTotal(Current_Row))
                                    ElseIf userNames(Current_Row) <> 0 Then
                                        Dim incentiveTotal As Decimal = 0
                                        incentiveTotal = ((purchasesellper * dgIncomeTab.Rows(Current_Row).Cells(2).Value) / 100)
                                        dgIncomeTab.Rows(Current_Row).Cells(7).Value = incentiveTotal + userNames(Current_Row)
                                    ElseIf RechargeTotal(Current_Row) <> 0 Then
                                        Dim incentiveTotal As Decimal = 0
                                        incentiveTotal = ((purchasesellper * dgIncomeTab.Rows(Current_Row).Cells(2).Value) / 100)
                                        dgIncomeTab.Rows(Current_Row).Cells(7).Value = incentiveTotal - RechargeTotal(Current_Row)
                                    Else

                                        dgIncomeTab.Rows(Current_Row).Cells(7).Value = (purchasesellper * dgIncomeTab.Rows(Current_Row).Cells(2).Value) / 100
                                    End If
                                Else
                                    ' When either rate is "0" the result is "0", and the carried
                                    ' amounts are left out of it.
                                    dgIncomeTab.Rows(Current_Row).Cells(7).Value = "0"
                                End If
                                Current_Row += 1

                            End While
                        End Using
                    End Using
                End Using

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Any error above ends the search with a message. These lines run afterwards in every
        ' case and re-enable the inputs.
        btnSrch.Enabled = True
        cmbWalkInUName.Enabled = True
        txtdtfrom.Enabled = True
        txtdtto.Enabled = True
        txtPurchase.Enabled = True
        txtSell.Enabled = True

    End Sub

    ''' <summary>
    ''' Button1 is enabled when either rate box has text and disabled only when both are empty. Each
    ''' change writes the same sell value into column 4 of every row the loop covers.
    ''' </summary>
    Private Sub txtSell_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSell.TextChanged
        Dim irow As Integer
        Dim dgrowCount As Integer
        If txtSell.Text = "" And txtPurchase.Text = "" Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If
        dgrowCount = dgIncomeTab.Rows.Count
        If dgrowCount > 1 Then
            ' The loop stops at Count - 2, so the last grid row is never written.
            For irow = 0 To dgrowCount - 2
                dgIncomeTab.Rows(irow).Cells(4).Value = txtSell.Text
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handles the purchase box the same way as the sell box, but writes column 3.
    ''' </summary>
    Private Sub txtPurchase_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPurchase.TextChanged
        Dim irow As Integer
        Dim dgrowCount As Integer
        If txtSell.Text = "" And txtPurchase.Text = "" Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If
        dgrowCount = dgIncomeTab.Rows.Count
        If dgrowCount > 1 Then
            For irow = 0 To dgrowCount - 2
                dgIncomeTab.Rows(irow).Cells(3).Value = txtPurchase.Text
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves the purchase and sell values of each grid row except the last to incometable. A row
    ''' that already exists is updated and any other row is inserted.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            Dim dgCount As Integer
            Dim icount As Integer
            Dim pVar As Object

            dgCount = dgIncomeTab.Rows.Count

            If dgCount > 1 Then
                For icount = 0 To dgCount - 2
                    Using SqlCon As New MySqlConnection(ConStr)
                        ' Service and Apptype are matched exactly here, while the search matches
                        ' them without regard to case.
                        Using SqlCmd As New MySqlCommand("select * from incometable where Service=@service and Apptype=@apptype", SqlCon)
                            SqlCmd.Parameters.AddWithValue("@service", dgIncomeTab.Rows(icount).Cells(0).Value)
                            SqlCmd.Parameters.AddWithValue("@apptype", dgIncomeTab.Rows(icount).Cells(1).Value)
                            SqlCmd.CommandTimeout = 14400
                            SqlCon.Open()
                            Using Sdr As MySqlDataReader = SqlCmd.ExecuteReader
                                If Sdr.Read Then
                                    pVar = dgIncomeTab.Rows(icount).Cells(3).Value
                                    Using SqlCon1 As New MySqlConnection(ConStr)
                                        Using SqlCmd1 As New MySqlCommand("update incometable set purchase=@purchase,sell=@sell where Service=@service and Apptype=@apptype", SqlCon1)
                                            SqlCmd1.Parameters.AddWithValue("@purchase", dgIncomeTab.Rows(icount).Cells(3).Value)
                                            SqlCmd1.Parameters.AddWithValue("@sell", dgIncomeTab.Rows(icount).Cells(4).Value)
                                            SqlCmd1.Parameters.AddWithValue("@service", dgIncomeTab.Rows(icount).Cells(0).Value)
                                            SqlCmd1.Parameters.AddWithValue("@apptype", dgIncomeTab.Rows(icount).Cells(1).Value)
                                            SqlCon1.Open()
                                            SqlCmd1.ExecuteNonQuery()
                                        End Using
                                    End Using
                                Else
                                    Using SqlCon1 As New MySqlConnection(ConStr)
                                        ' The insert gives no column list, so incometable's
                                        ' columns must be in the order service, apptype, purchase,
                                        ' sell.
                                        Using SqlCmd1 As New MySqlCommand("insert into incometable values (@service,@apptype,@purchase,@sell) ", SqlCon1)
                                            SqlCmd1.Parameters.AddWithValue("@service", dgIncomeTab.Rows(icount).Cells(0).Value)
                                            SqlCmd1.Parameters.AddWithValue("@apptype", dgIncomeTab.Rows(icount).Cells(1).Value)
                                            SqlCmd1.Parameters.AddWithValue("@purchase", dgIncomeTab.Rows(icount).Cells(3).Value)
                                            SqlCmd1.Parameters.AddWithValue("@sell", dgIncomeTab.Rows(icount).Cells(4).Value)
                                            SqlCon1.Open()
                                            SqlCmd1.ExecuteNonQuery()
                                        End Using
                                    End Using
                                End If
                            End Using
                        End Using
                    End Using
                Next
            End If
            ' The loop has no transaction around it, so when a row fails the rows before it stay
            ' written and the message shows the error with its stack trace instead.
            MsgBox("Submitted Successfully")
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
