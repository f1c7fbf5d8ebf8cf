Imports System.IO
Imports NPOI.SS.UserModel

''' <summary>A screen's export through the Excel stand-in (a workbook) and its own text writer (a csv).</summary>
Public Class ExportTests
    Public Sub New()
        TestDb.Start()
        ' Fixed AutoNos 9101 and 9102 are cleared first so a rerun does not collide. Both rows are
        ' stamped now(), so the screen's view of today includes them.
        Exec("delete from crdrdetail where AutoNo in (9101, 9102)")
        Exec("insert into crdrdetail values (9101, 'exp1', 'Cash', 'Balance', 150, 'exp1', 'admin', 0, 150, 1000, 850, 'Manually', '127.0.0.1', now(), '*', '*', '*'), (9102, 'exp2', 'Cash', 'Revert', 40, 'admin', 'exp2', 10, 50, 90, 50, 'Manually', '127.0.0.1', now(), '*', '*', '*')")
    End Sub

    Private Shared Function Export(ByVal ext As String) As String
        ' The target path is preset in FileToChoose with a unique name and the wanted extension.
        ' The two tests show that .xlsx produces a workbook and .csv produces text.
        FileToChoose = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "crdr" & Guid.NewGuid().ToString("N") & "." & ext)
        Dim screen As New frmCrDrDetail
        screen.Show()
        screen.exporttool.PerformClick()
        screen.Close()
        ' The path read back from FileToChoose after the screen closes is what the caller opens.
        Return FileToChoose
    End Function

    <Fact>
    Public Sub CrDrDetailExportsTodaysRowsToAnXlsxWorkbook()
        Dim file As String = Export("xlsx")
        Dim sheet As ISheet
        Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
            ' Only the first sheet is used. The stream closes once the workbook is loaded, and the
            ' sheet object is read after that.
            sheet = WorkbookFactory.Create(stream).GetSheetAt(0)
        End Using
        Assert.Equal("UserName", sheet.GetRow(0).GetCell(0).StringCellValue)
        ' LastRowNum is the zero-based index of the last row, so Range(1, LastRowNum) covers every
        ' data row after the header at row 0.
        Dim rows = Enumerable.Range(1, sheet.LastRowNum).Select(Function(r) sheet.GetRow(r)).ToList()
        ' Cells follow the table's columns without AutoNo. For row 9101 that gives 0 = 'exp1', 3 =
        ' 150 and 5 = 'admin'.
        Assert.Contains(rows, Function(r) r.GetCell(0).StringCellValue = "exp1" AndAlso r.GetCell(3).NumericCellValue = 150 AndAlso r.GetCell(5).StringCellValue = "admin")
        Assert.Contains(rows, Function(r) r.GetCell(0).StringCellValue = "exp2" AndAlso r.GetCell(2).StringCellValue = "Revert")
    End Sub

    <Fact>
    Public Sub CrDrDetailSearchesByDateAndUserInTheLiveAndTheArchivedLog()
        Exec("delete from archived_crdrdetail where AutoNo=9103")
        ' The archived copy is for the same user and today, with amount 15, so the archived search
        ' below should list exactly this one row.
        Exec("insert into archived_crdrdetail values (9103, 'exp1', 'Cash', 'Balance', 15, 'exp1', 'admin', 0, 15, 100, 85, 'Manually', '127.0.0.1', now(), '*', '*', '*')")
        Dim screen As New frmCrDrDetail
        screen.Show()
        ' Builds a list of column 1 from each grid row that has a value, which skips the blank
        ' trailing row. The lambda runs again on each call, so it sees the grid as the latest
        ' search left it.
        Dim listed = Function() screen.dgvInbox.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value IsNot Nothing).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
        screen.serachtool.PerformClick()
        ' Searching with no dates is expected to be refused with a prompt rather than run.
        screen.cmdsearch.PerformClick()
        Assert.Equal("Enter Date to Search.", Messages.Last())
        screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        screen.txtuname.Text = "exp1"
        screen.cmdsearch.PerformClick()
        Assert.Equal({"exp1"}, listed().Distinct().ToArray())
        ' After btnSwitch the search panel is opened again and its fields filled again before
        ' searching the archived log.
        screen.btnSwitch.PerformClick()
        screen.serachtool.PerformClick()
        screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        screen.txtuname.Text = "exp1"
        screen.cmdsearch.PerformClick()
        Assert.Equal(1, listed().Count)
        screen.Close()
    End Sub

    <Fact>
    Public Sub CrDrDetailExportsTodaysRowsToACsv()
        Dim lines As String() = File.ReadAllLines(Export("csv"))
        ' The header starts with the table's first four exported columns, and each data line
        ' follows that same order.
        Assert.StartsWith("UserName,PaymentType,CreditType,Amount", lines(0))
        Assert.Contains(lines, Function(l) l.StartsWith("exp1,Cash,Balance,150"))
        Assert.Contains(lines, Function(l) l.StartsWith("exp2,Cash,Revert,40"))
    End Sub
End Class
