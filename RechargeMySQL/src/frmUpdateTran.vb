' Declares the designer-side half of a form: its Windows Forms controls and the form-level fields
' that its code shares. The controls are declared WithEvents, so event handlers can attach to them
' with Handles clauses. A grid whose first column is a checkbox column, followed by text columns,
' sits beside a user ID box with search and cancel buttons and a group box holding a text box with
' its own pair of buttons. The constructor runs the base Form constructor, then
' InitializeComponent. Dispose releases the component container before the base disposal.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Net
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdsearch As System.Windows.Forms.Button
    ''' <summary>
    ''' The grid's columns are declared below as separate fields, so code can refer to a column
    ''' object directly instead of looking it up by index or name.
    ''' </summary>
    Friend WithEvents dgvRecharge As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents GbTxidMain As System.Windows.Forms.GroupBox
    Friend WithEvents txtTransMain As System.Windows.Forms.TextBox
    Friend WithEvents Label230 As System.Windows.Forms.Label
    Friend WithEvents btnTransMainCancel As System.Windows.Forms.Button
    Friend WithEvents btnTransMain As System.Windows.Forms.Button
    Friend WithEvents btnSwitch As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A checkbox column, unlike the text columns after it, holds a Boolean-style cell value per
    ''' row.
    ''' </summary>
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AutoNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mob As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Typ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Chnnl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChnnlBal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SimBall As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReqDur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RespDur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProcTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SimTransId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TranId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClntTransId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SmsTxt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SmsFrm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CurTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Uname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SimorSms As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SndSms As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Smsto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RepCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Source As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IpAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Auth_Key As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These fields live for the life of the form instance, so any values written to them persist
    ''' between event handler calls.
    ''' </summary>
    Dim str, filename, pname, query, expquery, ext, ClientID, Switch As String
    ''' <summary>
    ''' The bound 50 in fls(50) is an upper index, so the array has 51 elements, from 0 through 50;
    ''' files() is declared without a size and stays Nothing until assigned.
    ''' </summary>
    Dim files(), fls(50), chnl, mes, strdttime, strdttime1 As String
    Dim f As FileInfo
    Dim sr As StreamReader
    Dim i, j, k, l, count, no, sum As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim first, flag As Boolean
    Dim operation As Object
    Dim ChannelBal, SimBal, BalanceDiff As String
    Dim ans As String
    Dim ToDate As String
    Dim FromDate As String
    Dim GetAns() As String
    Dim RepDelete As Boolean
    Dim _IsSelectAllChecked As Boolean
    Dim SrchDate, AllClick As Boolean
    Dim SwitchFlag As Boolean
    ''' <summary>
    ''' Being Integer fields, these counters all start at 0 until code assigns them.
    ''' </summary>
    Dim totrow, pgnum, totpg, Total As Integer

    Public Sub New()
        ' The base Form must be constructed before InitializeComponent adds controls to it.
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing check limits the release of managed components to an explicit Dispose
        ' call. The Nothing check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whatever the container held.
        MyBase.Dispose(disposing)
    End Sub

End Class
