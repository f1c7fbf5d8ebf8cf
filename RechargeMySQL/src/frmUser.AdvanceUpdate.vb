' Applies the advanced-settings panel of the user form to the userinfo table. AdvanceUpdate reads
' which fields the operator filled in or ticked, and turns the single true/false radio choice into
' a 0 or 1 for each ticked flag. It then either updates the whole tree below an admin, or passes
' each named user to UpdateQuery. UpdateQuery filters on the column name that AdvanceUpdate stores
' in the shared Queryparameter field, so that field must be set before UpdateQuery runs. Blank
' boxes and unticked options are never written, and the cancel handler leaves the panel without
' writing anything.
Imports MySql.Data.MySqlClient
Partial Public Class frmUser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The relation between parent and uname decides the scope. Equal values mean an admin editing
    ''' its own tree; otherwise uname is either one name or a comma-separated list of names.
    ''' </summary>
    Private Sub AdvanceUpdate(ByVal parent As String, ByVal uname As String)
        Dim DoAccnt As Integer
        Dim GprsApp As Integer
        Dim GprsWeb As Integer
        Dim IsAct As Integer
        Dim Sms As Integer
        Dim JsonWeb As Integer
        Dim Gtalk As Integer
        Dim Api As Integer
        Dim cmdh As MySqlCommand

        ' Queryparameter becomes the WHERE column in UpdateQuery. With AdvUserTrue the given names
        ' match the users themselves; otherwise they match every user whose parent has that name.
        If (AdvUserTrue = True) Then
            Queryparameter = "uname"
        Else
            Queryparameter = "parent"
        End If

        ' One radio pair drives every flag: if rdbTrue is checked, each ticked option becomes 1,
        ' otherwise 0. Unticked options keep the default 0, but that value is never sent, because
        ' each flag's UPDATE is guarded by the same checkbox.
        If (chkAdvIsActive.Checked) Then
            If rdbTrue.Checked Then
                IsAct = 1
            Else
                IsAct = 0
            End If
        End If
        If (chkAdvDoAcc.Checked) Then
            If rdbTrue.Checked Then
                DoAccnt = 1
            Else
                DoAccnt = 0
            End If
        End If
        If (chkAdvSms.Checked) Then
            If rdbTrue.Checked Then
                Sms = 1
            Else
                Sms = 0
            End If
        End If
        If (chkAdvGprs.Checked) Then
            If rdbTrue.Checked Then
                GprsApp = 1
            Else
                GprsApp = 0
            End If
        End If
        If (chkAdvGprsWeb.Checked) Then
            If rdbTrue.Checked Then
                GprsWeb = 1
            Else
                GprsWeb = 0
            End If
        End If
        If (chkAdvJson.Checked) Then
            If rdbTrue.Checked Then
                JsonWeb = 1
            Else
                JsonWeb = 0
            End If
        End If
        If (chkAdvMessenger.Checked) Then
            If rdbTrue.Checked Then
                Gtalk = 1
            Else
                Gtalk = 0
            End If
        End If
        If (chkAdvApi.Checked) Then
            If rdbTrue.Checked Then
                Api = 1
            Else
                Api = 0
            End If
        End If
        ' In the admin-wide case Queryparameter is not used, and uname is taken as one name with
        ' no comma splitting.
        If parent = uname Then
            ' Only the admin's own tree is written. An admin is its own parent, so its rows are
            ' those whose parent is the admin, one of its distributors or one of their dealers. The
            ' inner select is a derived table because MySQL refuses a subquery on the updated table.
            Dim underAdmin As String = " where parent in (select uname from (select y.uname from userinfo y join userinfo x on y.parent=x.uname where x.parent=@uname) as t)"
            ' Text values are bound as typed through @val, and an empty box leaves that column
            ' untouched. Each UPDATE is built and executed on its own, in the order shown.
            If txtAdvLimit.Text <> "" Then
                cmdh = New MySqlCommand("update userinfo set Limits=@val" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.Parameters.AddWithValue("@val", txtAdvLimit.Text)
                cmdh.ExecuteNonQuery()
            End If
            If txtAdvBalCap.Text <> "" Then
                cmdh = New MySqlCommand("update userinfo set BalanceCap=@val" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.Parameters.AddWithValue("@val", txtAdvBalCap.Text)
                cmdh.ExecuteNonQuery()
            End If
            If txtAdvFailAttempt.Text <> "" Then
                cmdh = New MySqlCommand("update userinfo set FailAttempt=@val" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.Parameters.AddWithValue("@val", txtAdvFailAttempt.Text)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvIsActive.Checked Then
                ' Flags go into the statement text as quoted literals of the computed 0 or 1, so
                ' only @uname has to be bound here.
                cmdh = New MySqlCommand("update userinfo set IsActive='" & IsAct & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvDoAcc.Checked Then
                cmdh = New MySqlCommand("update userinfo set DoAccounting='" & DoAccnt & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvSms.Checked Then
                cmdh = New MySqlCommand("update userinfo set Sms='" & Sms & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvApi.Checked Then
                cmdh = New MySqlCommand("update userinfo set Api='" & Api & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvJson.Checked Then
                cmdh = New MySqlCommand("update userinfo set Json='" & JsonWeb & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvMessenger.Checked Then
                cmdh = New MySqlCommand("update userinfo set Gtalk='" & Gtalk & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvGprs.Checked Then
                cmdh = New MySqlCommand("update userinfo set gprsapp='" & GprsApp & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
            If chkAdvGprsWeb.Checked Then
                cmdh = New MySqlCommand("update userinfo set gprsweb='" & GprsWeb & "'" & underAdmin, frmcon1)
                cmdh.Parameters.AddWithValue("@uname", uname)
                cmdh.ExecuteNonQuery()
            End If
        Else
            ' A list is split on commas and empty entries are skipped. For example, "a,,b," yields
            ' two UpdateQuery calls, for a and b. A name without commas is passed through
            ' unchanged, even an empty one.
            If uname.Contains(",") Then
                Dim unames As String() = uname.Split(","c)
                For Each singleuser As String In unames
                    If singleuser <> "" Then
                        UpdateQuery(singleuser, IsAct, DoAccnt, Sms, GprsApp, GprsWeb, JsonWeb, Api, Gtalk)
                    End If
                Next
            Else
                UpdateQuery(uname, IsAct, DoAccnt, Sms, GprsApp, GprsWeb, JsonWeb, Api, Gtalk)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sends a separate UPDATE for each filled text box and each ticked flag, in a fixed order,
    ''' executing each one at once on frmcon1. Rows are chosen by Queryparameter = uname, so this
    ''' relies on AdvanceUpdate having set that column name first.
    ''' </summary>
    Private Sub UpdateQuery(ByVal uname As String, ByVal IsAct As Int32, ByVal DoAccnt As Int32, ByVal Sms As Int32, _
                            ByVal GprsApp As Int32, ByVal GprsWeb As Int32, ByVal JsonWeb As Int32, ByVal Api As Int32, ByVal Gtalk As Int32)
        Dim cmdh As MySqlCommand
        If txtAdvLimit.Text <> "" Then
            ' The column name is spliced into the text because a column name cannot be bound as a
            ' parameter; AdvanceUpdate sets it to uname or parent.
            cmdh = New MySqlCommand("update userinfo set Limits=@val where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@val", txtAdvLimit.Text)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If txtAdvBalCap.Text <> "" Then
            cmdh = New MySqlCommand("update userinfo set BalanceCap=@val where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@val", txtAdvBalCap.Text)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If txtAdvFailAttempt.Text <> "" Then
            cmdh = New MySqlCommand("update userinfo set FailAttempt=@val where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@val", txtAdvFailAttempt.Text)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvIsActive.Checked Then
            ' The flag value was fixed by AdvanceUpdate from the one radio choice, so every ticked
            ' flag for this user receives the same 0 or 1.
            cmdh = New MySqlCommand("update userinfo set IsActive='" & IsAct & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvDoAcc.Checked Then
            cmdh = New MySqlCommand("update userinfo set DoAccounting='" & DoAccnt & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvSms.Checked Then
            cmdh = New MySqlCommand("update userinfo set Sms='" & Sms & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvApi.Checked Then
            cmdh = New MySqlCommand("update userinfo set Api='" & Api & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvJson.Checked Then
            cmdh = New MySqlCommand("update userinfo set Json='" & JsonWeb & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvMessenger.Checked Then
            cmdh = New MySqlCommand("update userinfo set Gtalk='" & Gtalk & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvGprs.Checked Then
            cmdh = New MySqlCommand("update userinfo set gprsapp='" & GprsApp & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
        If chkAdvGprsWeb.Checked Then
            cmdh = New MySqlCommand("update userinfo set gprsweb='" & GprsWeb & "' where " & Queryparameter & "=@uname", frmcon1)
            cmdh.Parameters.AddWithValue("@uname", uname)
            cmdh.ExecuteNonQuery()
        End If
    End Sub


    ''' <summary>
    ''' Returns from the advanced panel without writing anything: Panel2 is shown again, the
    ''' settings panel is hidden, and ShowGrid is called.
    ''' </summary>
    Private Sub btnAdvCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvCancel.Click
        Panel2.Visible = True
        pnlAdvanceSetting.Visible = False
        ShowGrid()
    End Sub

End Class
