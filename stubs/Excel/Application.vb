' Stand-in for the Microsoft Excel host program (COM "Excel.Application", reached late-bound through
' CreateObject/GetObject): only the members the code calls. Workbooks are real .xls files read and
' written through NPOI. A workbook shown to the user (Visible = True) is written to a file beside
' the program, and its name is put into the calling window's status bar.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Excel

    ''' <summary>
    ''' Fronts for the late-bound Excel.Application: Workbooks.Add and Open set the book that
    ''' ActiveSheet, Cells and Sheets reach, while Worksheet, Range, Interior and Columns are made
    ''' anew on each access as thin views on the workbook's NPOI sheet and cells.
    ''' </summary>
    <ProgId("Excel.Application")>
    Public Class Application

        ' The file that the last Visible = True wrote or showed.
        Public Shared Property LastShownFile As String

        Public ReadOnly Property Workbooks As New Workbooks(Me)

        Friend ActiveWorkbookInternal As Workbook

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWorkbookInternal?.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Cells(RowIndex As Object, ColumnIndex As Object) As Range
            Get
                Return ActiveSheet.Cells(RowIndex, ColumnIndex)
            End Get
        End Property

        Public ReadOnly Property Sheets(Index As Object) As Worksheet
            Get
                Return ActiveWorkbookInternal.Sheets(Index)
            End Get
        End Property

        Private _visible As Boolean
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If value Then
                    For Each wb In Workbooks.List
                        ShowWorkbook(wb)
                    Next
                End If
            End Set
        End Property

        ' Quit ends the host program: its books are closed without saving.
        Public Sub Quit()
            Workbooks.Close()
        End Sub

        Private Shared Sub ShowWorkbook(wb As Workbook)
            ' Excel only shows its window, but here a book is saved only if it has no file yet; a
            ' book that came from Open, or was shown before, is not written again, so later
            ' changes to it are not on disk.
            If wb.FullName Is Nothing Then
                Dim dir = IO.Path.GetDirectoryName(GetType(Application).Assembly.Location)
                Dim stamp = "Mappe_" & DateTime.Now.ToString("yyyyMMdd_HHmmss")
                Dim path = IO.Path.Combine(dir, stamp & ".xls"), n = 1
                While File.Exists(path)
                    n += 1
                    path = IO.Path.Combine(dir, stamp & "_" & n & ".xls")
                End While
                wb.Save(path)
            End If
            LastShownFile = wb.FullName
            Dim text = "Excel: " & wb.FullName
            Console.WriteLine(text)
            For Each f As Form In System.Windows.Forms.Application.OpenForms
                Dim strip = FindStrip(f)
                Dim lbl = strip?.Items.OfType(Of ToolStripStatusLabel)().LastOrDefault()
                If lbl IsNot Nothing Then
                    lbl.Text = text
                    Exit For
                End If
            Next
        End Sub

        Private Shared Function FindStrip(c As Control) As StatusStrip
            For Each x As Control In c.Controls
                Dim s = If(TryCast(x, StatusStrip), FindStrip(x))
                If s IsNot Nothing Then Return s
            Next
            Return Nothing
        End Function

    End Class

    Public Class Workbooks
        Private ReadOnly app As Application
        Friend ReadOnly List As New List(Of Workbook)

        Friend Sub New(owner As Application)
            app = owner
        End Sub

        ' Add() makes a new book with the sheet "Tabelle1"; Add(path) a new, unsaved book copied from that file.
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim wb As Workbook
            If Template Is Nothing OrElse TypeOf Template Is System.Reflection.Missing Then
                Dim book As New HSSFWorkbook()
                book.CreateSheet("Tabelle1")
                wb = New Workbook(book, Nothing)
            Else
                wb = New Workbook(Workbook.Load(CStr(Template)), Nothing)
            End If
            List.Add(wb)
            app.ActiveWorkbookInternal = wb
            Return wb
        End Function

        Public Function Open(Filename As String) As Workbook
            Dim path = Workbook.LocalPath(Filename)
            Dim wb As New Workbook(Workbook.Load(path), IO.Path.GetFullPath(path))
            List.Add(wb)
            app.ActiveWorkbookInternal = wb
            Return wb
        End Function

        ' Closes every book without saving, as Excel's Workbooks.Close does for unchanged books.
        Public Sub Close()
            List.Clear()
            app.ActiveWorkbookInternal = Nothing
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly Book As IWorkbook
        Friend FullName As String
        Private ReadOnly styles As New Dictionary(Of Integer, ICellStyle)
        Private nextColorIndex As Short = 63

        Friend Sub New(book As IWorkbook, fullName As String)
            Me.Book = book
            Me.FullName = fullName
        End Sub

        Friend Shared Function LocalPath(p As String) As String
            If Path.DirectorySeparatorChar <> "\"c AndAlso Not File.Exists(p) Then p = p.Replace("\"c, Path.DirectorySeparatorChar)
            Return p
        End Function

        Friend Shared Function Load(p As String) As IWorkbook
            Using fs As New FileStream(LocalPath(p), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Return WorkbookFactory.Create(fs)
            End Using
        End Function

        Friend Sub Save(p As String)
            Using fs As New FileStream(p, FileMode.Create, FileAccess.Write)
                Book.Write(fs)
            End Using
            FullName = p
        End Sub

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return New Worksheet(Me, Book.GetSheetAt(Book.ActiveSheetIndex))
            End Get
        End Property

        Public ReadOnly Property Sheets(Index As Object) As Worksheet
            Get
                Dim sh = If(TypeOf Index Is String, Book.GetSheet(CStr(Index)), Book.GetSheetAt(CInt(Index) - 1))
                If sh Is Nothing Then Throw New COMException("Index out of range", &H8002000B)
                Return New Worksheet(Me, sh)
            End Get
        End Property

        Public ReadOnly Property Worksheets(Index As Object) As Worksheet
            Get
                Return Sheets(Index)
            End Get
        End Property

        ' Interior.Color: an OLE colour (&HBBGGRR) becomes a solid fill from the .xls palette.
        Friend Function FillStyle(oleColor As Integer) As ICellStyle
            Dim st As ICellStyle = Nothing
            If styles.TryGetValue(oleColor, st) Then Return st
            st = Book.CreateCellStyle()
            Dim hb = TryCast(Book, HSSFWorkbook)
            If hb IsNot Nothing Then
                Dim r = CByte(oleColor And &HFF), g = CByte((oleColor >> 8) And &HFF), b = CByte((oleColor >> 16) And &HFF)
                Dim pal = hb.GetCustomPalette()
                Dim c = pal.FindColor(r, g, b)
                If c Is Nothing AndAlso nextColorIndex > 8 Then
                    pal.SetColorAtIndex(nextColorIndex, r, g, b)
                    c = pal.GetColor(nextColorIndex)
                    nextColorIndex -= 1S
                End If
                If c Is Nothing Then c = pal.FindSimilarColor(r, g, b)
                st.FillForegroundColor = c.Indexed
                st.FillPattern = FillPattern.SolidForeground
            End If
            styles(oleColor) = st
            Return st
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Owner As Workbook
        Friend ReadOnly Sheet As ISheet

        Friend Sub New(owner As Workbook, sheet As ISheet)
            Me.Owner = owner
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Cells(RowIndex As Object, ColumnIndex As Object) As Range
            Get
                ' Both indexes go through CInt here, so a column letter such as "A" throws,
                ' whereas Excel's Cells also takes a column letter as ColumnIndex.
                Return New Range(Me, CInt(RowIndex) - 1, CInt(ColumnIndex) - 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Me)
            End Get
        End Property

        Public Sub Activate()
            Owner.Book.SetActiveSheet(Owner.Book.GetSheetIndex(Sheet))
        End Sub
    End Class

    Public Class Range
        Private ReadOnly ws As Worksheet
        Private ReadOnly r As Integer, c As Integer

        Friend Sub New(ws As Worksheet, row As Integer, col As Integer)
            Me.ws = ws : r = row : c = col
        End Sub

        Friend Function GetCell(create As Boolean) As ICell
            Dim row = ws.Sheet.GetRow(r)
            If row Is Nothing Then
                If Not create Then Return Nothing
                row = ws.Sheet.CreateRow(r)
            End If
            Dim cell = row.GetCell(c)
            If cell Is Nothing AndAlso create Then cell = row.CreateCell(c)
            Return cell
        End Function

        ' Read: numbers as Double, date cells as Date, text as String, an empty cell as Nothing.
        ' Write: text stays text (so an export reads back exactly), numbers and dates as numbers.
        Public Property Value As Object
            Get
                Dim cell = GetCell(False)
                If cell Is Nothing Then Return Nothing
                Dim t = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                ' Error cells, and any type not listed, give Nothing here, where Excel returns the
                ' error as an Integer error code through COM.
                Select Case t
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                        Return cell.NumericCellValue
                    Case CellType.String : Return cell.StringCellValue
                    Case CellType.Boolean : Return cell.BooleanCellValue
                End Select
                Return Nothing
            End Get
            Set(v As Object)
                Dim cell = GetCell(True)
                If v Is Nothing OrElse IsDBNull(v) OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                    cell.SetBlank()
                ElseIf TypeOf v Is String Then
                    cell.SetCellValue(CStr(v))
                ElseIf TypeOf v Is Boolean Then
                    cell.SetCellValue(CBool(v))
                ElseIf TypeOf v Is Date Then
                    cell.SetCellValue(CDate(v))
                Else
                    cell.SetCellValue(Convert.ToDouble(v))
                End If
            End Set
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me, ws.Owner)
            End Get
        End Property
    End Class

    Public Class Interior
        Private ReadOnly rng As Range, wb As Workbook

        Friend Sub New(rng As Range, wb As Workbook)
            Me.rng = rng : Me.wb = wb
        End Sub

        ''' <summary>
        ''' Here Color can only be set, and only on the one cell of the range, whereas Excel's
        ''' Interior.Color can also be read.
        ''' </summary>
        Public WriteOnly Property Color As Object
            Set(v As Object)
                rng.GetCell(True).CellStyle = wb.FillStyle(CInt(v))
            End Set
        End Property
    End Class

    Public Class Columns
        Private ReadOnly ws As Worksheet

        Friend Sub New(ws As Worksheet)
            Me.ws = ws
        End Sub

        ' Width from the longest text in each column (no font measuring).
        Public Sub AutoFit()
            Dim widths As New Dictionary(Of Integer, Integer)
            For Each row As IRow In ws.Sheet
                For Each cell In row.Cells
                    Dim len = cell.ToString().Length
                    Dim w = 0
                    widths.TryGetValue(cell.ColumnIndex, w)
                    widths(cell.ColumnIndex) = Math.Max(w, len)
                Next
            Next
            For Each kv In widths
                ws.Sheet.SetColumnWidth(kv.Key, Math.Min(255, kv.Value + 2) * 256)
            Next
        End Sub
    End Class

End Namespace
