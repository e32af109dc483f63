' Copies tabular data into WinForms controls and out to a new Excel workbook. DataTable rows fill
' combo boxes and list boxes (first column only) or a grid, and a grid's headers and cells are
' written to an Excel sheet. The module also holds public shared strings and flags.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Partial Module Module1
    Public path_open As String, str_xxmc As String = "", str_fileds As String = ""
    Public str_temp As String, str_temp2 As String, str_print_pass As String, str_send_ip As String, yn_pl As Boolean, hfyz As Boolean

    Public Sub TbToExcel(ByVal tb_ As DataGridView, ByVal head_name As String, ByVal page_or As Integer, ByVal sheet_name As String)
        Dim app As Excel.Application = CreateObject("excel.application")
        Dim book As Excel.Workbook = app.Workbooks.Add()
        Dim sheet As Excel.Worksheet = app.Sheets(1)
        ' The workbook stays hidden while cells are filled and is shown only after every cell is
        ' written.
        app.Visible = False
        sheet.Name = sheet_name
        sheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
        sheet.PageSetup.Orientation = page_or
        sheet.PageSetup.LeftMargin = 30
        sheet.PageSetup.RightMargin = 30
        sheet.PageSetup.TopMargin = 30
        sheet.PageSetup.BottomMargin = 30
        ' The title goes in A1 and the headers in row 2, so grid row 0 lands on Excel row 3.
        ' Indexes get +1 because Excel cells are 1-based.
        sheet.Cells(1, 1) = head_name
        Dim colIndex, rowIndex, cellIndex As Integer
        For colIndex = 0 To tb_.ColumnCount - 1
            sheet.Cells(2, colIndex + 1) = tb_.Columns(colIndex).Name
            sheet.Cells(2, colIndex + 1).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        Next
        For rowIndex = 0 To tb_.RowCount - 1
            For cellIndex = 0 To tb_.Columns.Count - 1
                sheet.Cells(rowIndex + 3, cellIndex + 1) = tb_.Rows(rowIndex).Cells(cellIndex).Value
                sheet.Cells(rowIndex + 3, cellIndex + 1).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            Next
        Next
        app.Visible = True
    End Sub

    Public Sub CB_add(ByVal cb As ComboBox, ByVal tb As DataTable, ByVal yn As Boolean)
        cb.Items.Clear()
        Dim i As Integer
        For i = 0 To tb.Rows.Count - 1
            cb.Items.Add(tb.Rows(i)(0))
        Next
        ' Selects the first item only when yn is true and the list is non-empty.
        If cb.Items.Count > 0 And yn Then cb.Text = CStr(cb.Items(0))
    End Sub

    Public Sub list_add(ByVal ls As ListBox, ByVal tb As DataTable)
        ls.Items.Clear()
        Dim i As Integer
        For i = 0 To tb.Rows.Count - 1
            ls.Items.Add(tb.Rows(i)(0))
        Next
    End Sub

    Public Sub TbToDgv(ByVal Dgv As DataGridView, ByVal Tb As DataTable)
        Dgv.Rows.Clear()
        Dgv.Columns.Clear()
        ' Setting ColumnCount creates unnamed columns, which the loop then names from the
        ' DataTable.
        Dgv.ColumnCount = Tb.Columns.Count
        Dim colIndex, rowIndex, newRow, cellIndex As Integer
        For colIndex = 0 To Tb.Columns.Count - 1
            Dgv.Columns(colIndex).Name = Tb.Columns(colIndex).ColumnName
        Next
        For rowIndex = 0 To Tb.Rows.Count - 1
            ' Rows were cleared above, so the returned index equals rowIndex and Tb.Rows(newRow)
            ' reads the matching source row.
            newRow = Dgv.Rows.Add()
            For cellIndex = 0 To Tb.Columns.Count - 1
                Dgv.Rows(newRow).Cells(cellIndex).Value = Tb.Rows(newRow)(cellIndex)
            Next
            ' Row headers show 1-based numbers, e.g. row 0 shows "1".
            Dgv.Rows(rowIndex).HeaderCell.Value = (rowIndex + 1).ToString()
            Dgv.Rows(rowIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        Next
    End Sub
End Module
