' Stand-in for Microsoft Excel and its interop (Microsoft.Office.Interop.Excel), a host program
' that is not rebuilt here: only the members that the timetable program calls. Cell values are
' kept for real (row insert, copy and paste, a merge keeping its first cell's value); formatting
' is recorded and otherwise ignored. Once the program makes Excel visible, each sheet's used
' cells are written to a UTF-8 CSV file in the folder "excel" of the system's temporary folder,
' rewritten on every later change, and the file's path is printed on standard output.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlPaperSize
        xlPaperA4 = 9
    End Enum

    Public Enum XlPageOrientation
        xlPortrait = 1
        xlLandscape = 2
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    Public Enum XlOrientation
        xlVertical = -4166
    End Enum

    Public Enum XlPasteType
        xlPasteAll = -4104
    End Enum

    Public Enum XlPasteSpecialOperation
        xlPasteSpecialOperationNone = -4142
    End Enum

    <System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Private _visible As Boolean
        Public DisplayAlerts As Boolean = True
        Public ReadOnly Workbooks As New Workbooks(Me)
        Public Selection As Object
        Friend Clipboard As Range
        Friend ActiveBook As Workbook

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If value Then
                    For Each b As Workbook In Workbooks.List
                        For Each s As Worksheet In b.List
                            s.Save()
                        Next
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property Sheets(ByVal Index As Object) As Worksheet
            Get
                ' Takes a sheet number only; a sheet name, which Excel's Sheets accepts, fails in
                ' CInt here.
                Return ActiveBook.List(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                ' Always the first sheet of the most recently added workbook, unlike Excel, where
                ' the active sheet follows activation.
                Return ActiveBook.List(0)
            End Get
        End Property

        Public ReadOnly Property Rows(ByVal Index As Object) As Range
            Get
                Return CType(ActiveSheet, Worksheet).Rows(Index)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                Return CType(ActiveSheet, Worksheet).Range(Cell1)
            End Get
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly app As Application
        Friend ReadOnly List As New List(Of Workbook)

        Friend Sub New(ByVal a As Application)
            app = a
        End Sub

        ''' <summary>
        ''' Template is ignored, so every new book holds one sheet named Sheet1; Excel opens the
        ''' template when one is given.
        ''' </summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Dim b As New Workbook(app)
            List.Add(b)
            app.ActiveBook = b
            Return b
        End Function
    End Class

    Public Class _Workbook
        Friend ReadOnly List As New List(Of Worksheet)
    End Class

    Public Class Workbook
        Inherits _Workbook
        Private Shared count As Integer

        Friend Sub New(ByVal app As Application)
            count += 1
            List.Add(New Worksheet(app, "Book" & count & "_" & System.Diagnostics.Process.GetCurrentProcess().Id))
        End Sub
    End Class

    Public Class PageSetup
        Public PaperSize As Object, Orientation As Object
        Public LeftMargin As Object, RightMargin As Object, TopMargin As Object, BottomMargin As Object
    End Class

    Public Class Borders
        Public LineStyle As Object
    End Class

    Public Class Font
        Public Size As Object, Name As Object
    End Class

    Public Class _Worksheet
        Public Const MaxRows As Integer = 1048576, MaxColumns As Integer = 16384
        Friend ReadOnly App As Application
        Private ReadOnly book As String
        Friend ReadOnly Data As New Dictionary(Of Long, Object)
        Public Name As String = "Sheet1"
        Public ReadOnly PageSetup As New PageSetup

        Friend Sub New(ByVal a As Application, ByVal bookName As String)
            App = a
            book = bookName
        End Sub

        Friend Shared Function Key(ByVal r As Integer, ByVal c As Integer) As Long
            Return CLng(r) * 100000 + c
        End Function

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxColumns, "cells")
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxColumns, "rows")
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxColumns, "columns")
            End Get
        End Property

        ''' <summary>An address such as "A1", "B2:H9" or "a12".</summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                ' Only A1-style cells and rectangles are read; whole rows or columns such as "1:3"
                ' or "A:A", names and comma-separated areas throw ArgumentException here, while
                ' Excel accepts them.
                Dim m As Match = Regex.Match(CStr(Cell1).ToUpperInvariant(), "^([A-Z]+)(\d+)(?::([A-Z]+)(\d+))?$")
                If Not m.Success Then Throw New ArgumentException("Invalid range: " & CStr(Cell1))
                Dim r1 As Integer = CInt(m.Groups(2).Value), c1 As Integer = ColumnNumber(m.Groups(1).Value)
                If Not m.Groups(3).Success Then Return New Range(Me, r1, c1, r1, c1, "cells")
                Return New Range(Me, r1, c1, CInt(m.Groups(4).Value), ColumnNumber(m.Groups(3).Value), "cells")
            End Get
        End Property

        Private Shared Function ColumnNumber(ByVal letters As String) As Integer
            Dim n As Integer = 0
            For Each ch As Char In letters
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        ''' <summary>ActiveSheet.Paste: the copied values go to the selection's first cell.</summary>
        Public Sub Paste(Optional ByVal Destination As Object = Nothing, Optional ByVal Link As Object = Nothing)
            ' Link is ignored and only values arrive, while Excel's Worksheet.Paste also brings
            ' formats.
            CType(If(Destination, App.Selection), Range).PasteSpecial()
        End Sub

        Friend Sub Changed()
            If App.Visible Then Save()
        End Sub

        Friend Sub Save()
            Dim used = Data.Where(Function(kv) kv.Value IsNot Nothing AndAlso Not IsDBNull(kv.Value) AndAlso CStr(kv.Value) <> "").ToList()
            Dim lastRow As Integer = 0, lastCol As Integer = 0
            For Each kv In used
                lastRow = Math.Max(lastRow, CInt(kv.Key \ 100000))
                lastCol = Math.Max(lastCol, CInt(kv.Key Mod 100000))
            Next
            Dim sb As New StringBuilder
            For r As Integer = 1 To lastRow
                Dim line As New List(Of String)
                For c As Integer = 1 To lastCol
                    Dim v As Object = Nothing
                    Data.TryGetValue(Key(r, c), v)
                    Dim s As String = If(v Is Nothing OrElse IsDBNull(v), "", CStr(v))
                    If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then s = """" & s.Replace("""", """""") & """"
                    line.Add(s)
                Next
                sb.Append(String.Join(",", line)).Append(ControlChars.CrLf)
            Next
            Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "excel")
            IO.Directory.CreateDirectory(folder)
            Dim file As String = IO.Path.Combine(folder, book & "-" & Name & ".csv")
            Dim isNew As Boolean = Not IO.File.Exists(file)
            IO.File.WriteAllText(file, sb.ToString(), New UTF8Encoding(True))
            If isNew Then Console.WriteLine(file)
        End Sub
    End Class

    Public Class Worksheet
        Inherits _Worksheet
        Friend Sub New(ByVal a As Application, ByVal bookName As String)
            MyBase.New(a, bookName)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly sheet As _Worksheet
        Private ReadOnly r1, c1, r2, c2 As Integer
        Private ReadOnly kind As String
        Public ReadOnly Borders As New Borders
        Public ReadOnly Font As New Font
        Public WrapText As Object, HorizontalAlignment As Object, Orientation As Object
        Public ColumnWidth As Object, RowHeight As Object
        Private merged As Object

        ''' <summary>Merging keeps the value of the range's first cell only, as Excel does.</summary>
        Public Property MergeCells As Object
            Get
                Return merged
            End Get
            Set(ByVal value As Object)
                merged = value
                If Not CBool(value) Then Return
                Dim others = sheet.Data.Keys.Where(Function(k) k \ 100000 >= r1 AndAlso k \ 100000 <= r2 AndAlso k Mod 100000 >= c1 AndAlso k Mod 100000 <= c2 AndAlso k <> _Worksheet.Key(r1, c1)).ToList()
                For Each k In others
                    sheet.Data.Remove(k)
                Next
                sheet.Changed()
            End Set
        End Property

        Friend Sub New(ByVal s As _Worksheet, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal k As String)
            sheet = s : r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2 : kind = k
        End Sub

        ''' <summary>Rows(n), Columns(n), Rows("1:11"), or Cells(row, column) counted from the range's first cell.</summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                If ColumnIndex IsNot Nothing Then
                    Dim r As Integer = r1 + CInt(RowIndex) - 1, c As Integer = c1 + CInt(ColumnIndex) - 1
                    Return New Range(sheet, r, c, r, c, "cells")
                End If
                ' A column is picked by number only; a letter such as "A", which Excel's Columns
                ' accepts, fails in CInt here.
                If kind = "columns" Then Return New Range(sheet, r1, c1 + CInt(RowIndex) - 1, r2, c1 + CInt(RowIndex) - 1, "columns")
                Dim parts() As String = CStr(RowIndex).Split(":"c)
                Return New Range(sheet, r1 + CInt(parts(0)) - 1, c1, r1 + CInt(parts(parts.Length - 1)) - 1, c2, "rows")
            End Get
            Set(ByVal value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return If(kind = "columns", c2 - c1 + 1, If(kind = "rows", r2 - r1 + 1, (r2 - r1 + 1) * (c2 - c1 + 1)))
            End Get
        End Property

        ''' <summary>The first cell's value; setting it fills every cell of the range.</summary>
        Public Property Value As Object
            Get
                ' For a range of several cells Excel returns a two-dimensional array; this stub
                ' gives only the first cell's value.
                Dim v As Object = Nothing
                sheet.Data.TryGetValue(_Worksheet.Key(r1, c1), v)
                Return v
            End Get
            Set(ByVal v As Object)
                If TypeOf v Is ADODB.Field Then v = CType(v, ADODB.Field).Value
                If TypeOf v Is Range Then v = CType(v, Range).Value
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        sheet.Data(_Worksheet.Key(r, c)) = v
                    Next
                Next
                sheet.Changed()
            End Set
        End Property

        ''' <summary>Inserts as many rows as the range has above its first row, moving the rows below down.</summary>
        Public Function Insert(Optional ByVal Shift As Object = Nothing, Optional ByVal CopyOrigin As Object = Nothing) As Object
            ' Shift and CopyOrigin are ignored: every cell from the first row down moves n rows in
            ' all columns, whereas Excel shifts only the range's own columns when the range is not
            ' whole rows.
            Dim n As Integer = r2 - r1 + 1
            Dim moved = sheet.Data.Where(Function(kv) kv.Key \ 100000 >= r1).OrderByDescending(Function(kv) kv.Key).ToList()
            For Each kv In moved
                sheet.Data.Remove(kv.Key)
                sheet.Data(kv.Key + CLng(n) * 100000) = kv.Value
            Next
            sheet.Changed()
            Return True
        End Function

        Public Function Copy(Optional ByVal Destination As Object = Nothing) As Object
            ' Destination is ignored: Excel copies straight into it when it is given, while here
            ' the range is only kept for a later paste.
            sheet.App.Clipboard = Me
            Return True
        End Function

        ''' <summary>Copies the values of the last copied range, starting at this range's first cell.</summary>
        Public Function PasteSpecial(Optional ByVal Paste As Object = Nothing, Optional ByVal Operation As Object = Nothing, Optional ByVal SkipBlanks As Object = Nothing, Optional ByVal Transpose As Object = Nothing) As Object
            ' Paste, Operation, SkipBlanks and Transpose are ignored, so values are never
            ' transposed, while Excel transposes when Transpose is True.
            Dim src As Range = sheet.App.Clipboard
            Dim values = src.sheet.Data.Where(Function(kv) kv.Key \ 100000 >= src.r1 AndAlso kv.Key \ 100000 <= src.r2 AndAlso kv.Key Mod 100000 >= src.c1 AndAlso kv.Key Mod 100000 <= src.c2).ToList()
            For Each kv In values
                sheet.Data(_Worksheet.Key(CInt(kv.Key \ 100000) - src.r1 + r1, CInt(kv.Key Mod 100000) - src.c1 + c1)) = kv.Value
            Next
            sheet.Changed()
            Return True
        End Function

        Public Function [Select]() As Object
            sheet.App.Selection = Me
            Return True
        End Function

        Public Function Activate() As Object
            Return [Select]()
        End Function
    End Class

End Namespace
