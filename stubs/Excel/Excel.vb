' Stand-in for Excel's COM interop (Excel is a host program that can't be had here): the members the program
' calls, with the workbook work done by NPOI.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks
    Public Property DisplayAlerts As Boolean = True

    Public Sub Quit()
    End Sub
End Class

Public Class ApplicationClass
    Inherits Application
End Class

Public Class Workbooks
    Private ReadOnly opened As New Collections.Generic.List(Of Workbook)

    Public Function Open(ByVal Filename As String) As Workbook
        opened.Add(New Workbook(Filename))
        Return opened(opened.Count - 1)
    End Function

    ''' <summary>Closes every workbook opened here, without saving.</summary>
    Public Sub Close()
        For Each book In opened
            book.Close()
        Next
        opened.Clear()
    End Sub
End Class

''' <summary>A workbook loaded from its file; Save writes it back in its own format (.xls or .xlsx).</summary>
Public Class Workbook
    Private ReadOnly path As String
    Private ReadOnly book As IWorkbook

    Friend Sub New(ByVal Filename As String)
        path = Filename
        Using stream As New FileStream(Filename, FileMode.Open, FileAccess.Read)
            book = WorkbookFactory.Create(stream)
        End Using
    End Sub

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return New Worksheet(book.GetSheetAt(book.ActiveSheetIndex))
        End Get
    End Property

    Public Sub Save()
        Using stream As New FileStream(path, FileMode.Create, FileAccess.Write)
            book.Write(stream)
        End Using
    End Sub

    ''' <summary>SaveChanges True writes the workbook first; otherwise unsaved changes are dropped.</summary>
    Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
        book.Close()
    End Sub
End Class

Public Class Worksheet
    Private ReadOnly sheet As ISheet

    Friend Sub New(ByVal sheet As ISheet)
        Me.sheet = sheet
    End Sub

    Public Function Range(ByVal address As String) As Range
        Dim ref As New CellReference(address)
        Dim row As IRow = If(sheet.GetRow(ref.Row), sheet.CreateRow(ref.Row))
        Return New Range(If(row.GetCell(ref.Col), row.CreateCell(ref.Col)))
    End Function
End Class

''' <summary>One cell: numbers are written as numbers, anything else as its text.</summary>
Public Class Range
    Private ReadOnly cell As ICell

    Friend Sub New(ByVal cell As ICell)
        Me.cell = cell
    End Sub

    Public WriteOnly Property Value As Object
        Set(ByVal v As Object)
            If TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Single Then
                cell.SetCellValue(CDbl(v))
            ElseIf v Is Nothing OrElse IsDBNull(v) Then
                cell.SetCellValue("")
            Else
                cell.SetCellValue(v.ToString())
            End If
        End Set
    End Property
End Class
