' Stands in for ComponentOne C1Excel (namespace C1.C1Excel): an in-memory workbook that Save writes as a real .xls (BIFF8) file through NPOI's HSSF.
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace C1.C1Excel

    Public Enum XLAlignHorzEnum
        Left
        Center
        Right
    End Enum

    Public Enum XLAlignVertEnum
        Top
    End Enum

    ''' <summary>A workbook. Sizes are in twips (1/1440 inch) as in the program's callers.</summary>
    Public Class C1XLBook
        ''' <summary>
        ''' A new book starts with no sheets in this stub, so a caller must Add one before using it;
        ''' C1Excel's C1XLBook already holds one sheet when it is created.
        ''' </summary>
        Private ReadOnly _sheets As New XLSheetCollection(Me)
        Private _defaultFont As Font = New Font("Arial", 10)

        Public Sub Clear()
            _sheets.Clear()
            _defaultFont = New Font("Arial", 10)
        End Sub

        Public Property DefaultFont As Font
            Get
                Return _defaultFont
            End Get
            Set(value As Font)
                _defaultFont = value
            End Set
        End Property

        Public ReadOnly Property Sheets As XLSheetCollection
            Get
                Return _sheets
            End Get
        End Property

        ''' <summary>Screen pixels at 96 dpi to twips (15 twips a pixel).</summary>
        Public Shared Function PixelsToTwips(pixels As Double) As Integer
            Return CInt(Math.Round(pixels * 15))
        End Function

        ''' <summary>Writes the book as an Excel 97-2003 (.xls) file.</summary>
        Public Sub Save(fileName As String)
            Dim wb As New HSSFWorkbook()
            Dim w As New XlsWriter(wb, _defaultFont)
            If _sheets.Items.Count = 0 Then wb.CreateSheet("Sheet1")
            For Each s As XLSheet In _sheets.Items
                w.WriteSheet(s)
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
            wb.Close()
        End Sub
    End Class

    Public Class XLSheetCollection
        Private ReadOnly _book As C1XLBook
        Friend ReadOnly Items As New List(Of XLSheet)

        Friend Sub New(book As C1XLBook)
            _book = book
        End Sub

        Public Function Add(name As String) As XLSheet
            Dim s As New XLSheet(_book, name)
            Items.Add(s)
            Return s
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

    ''' <summary>A sheet: a sparse grid of cells; reaching a cell extends Rows and Columns to it.</summary>
    Public Class XLSheet
        Private ReadOnly _book As C1XLBook
        Private ReadOnly _cells As New Dictionary(Of Long, XLCell)
        Private ReadOnly _columns As New XLColumnCollection()
        Private ReadOnly _rows As New XLRowCollection()
        Private ReadOnly _printSettings As New XLPrintSettings()
        Friend ReadOnly Name As String
        Friend RepeatRowFrom As Integer = -1
        Friend RepeatRowTo As Integer = -1
        Friend RepeatColFrom As Integer = -1
        Friend RepeatColTo As Integer = -1

        Friend Sub New(book As C1XLBook, name As String)
            _book = book
            Me.Name = name
        End Sub

        Public ReadOnly Property Book As C1XLBook
            Get
                Return _book
            End Get
        End Property

        Public ReadOnly Property Columns As XLColumnCollection
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property Rows As XLRowCollection
            Get
                Return _rows
            End Get
        End Property

        ''' <summary>Twips; -1 keeps Excel's default.</summary>
        Public Property DefaultColumnWidth As Integer = -1

        ''' <summary>Twips; -1 keeps Excel's default.</summary>
        Public Property DefaultRowHeight As Integer = -1

        Default Public ReadOnly Property Item(rowIndex As Integer, colIndex As Integer) As XLCell
            Get
                If rowIndex < 0 OrElse colIndex < 0 Then Throw New ArgumentOutOfRangeException()
                Dim key As Long = CLng(rowIndex) * 100000L + colIndex
                Dim c As XLCell = Nothing
                If Not _cells.TryGetValue(key, c) Then
                    c = New XLCell(rowIndex, colIndex)
                    _cells.Add(key, c)
                    _rows.EnsureCount(rowIndex + 1)
                    _columns.EnsureCount(colIndex + 1)
                End If
                Return c
            End Get
        End Property

        Public ReadOnly Property PrintSettings As XLPrintSettings
            Get
                Return _printSettings
            End Get
        End Property

        ''' <summary>Rows rowFrom..rowTo are printed at the top, columns colFrom..colTo at the left of every page (print titles); -1 is none.</summary>
        Public Sub SetRangeToRepeat(rowFrom As Integer, rowTo As Integer, colFrom As Integer, colTo As Integer)
            RepeatRowFrom = rowFrom
            RepeatRowTo = rowTo
            RepeatColFrom = colFrom
            RepeatColTo = colTo
        End Sub

        Friend ReadOnly Property Cells As IEnumerable(Of XLCell)
            Get
                Return _cells.Values
            End Get
        End Property
    End Class

    Public Class XLCell
        Friend ReadOnly Row As Integer
        Friend ReadOnly Col As Integer

        Friend Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub

        Public Property Value As Object
        Public Property Style As XLStyle
    End Class

    Public Class XLStyle
        ''' <summary>
        ''' The book argument is ignored in this stub, and the style is tied to no workbook until
        ''' XlsWriter turns it into an NPOI cell style; C1Excel's XLStyle belongs to the book it is
        ''' created for.
        ''' </summary>
        Public Sub New(book As C1XLBook)
        End Sub

        Public Property AlignHorz As XLAlignHorzEnum = XLAlignHorzEnum.Left
        Public Property AlignVert As XLAlignVertEnum = XLAlignVertEnum.Top
        ''' <summary>Nothing means the book's DefaultFont.</summary>
        Public Property Font As Font
        ''' <summary>An Excel number format; "" is General.</summary>
        Public Property Format As String = ""
        Public Property WordWrap As Boolean

        ''' <summary>An Excel number format as a .NET format string (General gives "").</summary>
        Public Shared Function FormatXLToDotNet(xlFormat As String) As String
            ' Only an empty or General format is mapped (to ""); any other Excel format comes back
            ' unchanged in this stub, whereas C1Excel translates it into .NET format-string
            ' notation.
            If xlFormat Is Nothing OrElse xlFormat = "" OrElse String.Equals(xlFormat, "General", StringComparison.OrdinalIgnoreCase) Then Return ""
            Return xlFormat
        End Function
    End Class

    Public Class XLColumn
        ''' <summary>Twips; -1 keeps the sheet's default.</summary>
        Public Property Width As Integer = -1
    End Class

    Public Class XLRow
        ''' <summary>Twips; -1 keeps the sheet's default.</summary>
        Public Property Height As Integer = -1
        Public Property IsCustomHeight As Boolean
    End Class

    Public Class XLColumnCollection
        Private ReadOnly _items As New List(Of XLColumn)

        Friend Sub EnsureCount(n As Integer)
            While _items.Count < n
                _items.Add(New XLColumn())
            End While
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As XLColumn
            Get
                EnsureCount(index + 1)
                Return _items(index)
            End Get
        End Property
    End Class

    Public Class XLRowCollection
        Private ReadOnly _items As New List(Of XLRow)

        Friend Sub EnsureCount(n As Integer)
            While _items.Count < n
                _items.Add(New XLRow())
            End While
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As XLRow
            Get
                EnsureCount(index + 1)
                Return _items(index)
            End Get
        End Property
    End Class

    ''' <summary>Page header and footer in Excel's code form: "&amp;L" left, "&amp;C" centre, "&amp;R" right part.</summary>
    Public Class XLPrintSettings
        Public Property Header As String = ""
        Public Property Footer As String = ""
    End Class

    ''' <summary>Copies the stand-in's sheets into an NPOI HSSF workbook; equal styles and fonts are shared (an .xls holds at most ~4000 styles).</summary>
    Friend Class XlsWriter
        Private ReadOnly _wb As HSSFWorkbook
        Private ReadOnly _defaultFont As Font
        Private ReadOnly _styles As New Dictionary(Of String, ICellStyle)
        Private ReadOnly _fonts As New Dictionary(Of String, IFont)

        Friend Sub New(wb As HSSFWorkbook, defaultFont As Font)
            _wb = wb
            _defaultFont = defaultFont
            ' Font 0 is the workbook's "Normal" font; Excel measures column widths with it.
            Dim f0 As IFont = wb.GetFontAt(0)
            f0.FontName = defaultFont.Name
            f0.FontHeightInPoints = defaultFont.SizeInPoints
        End Sub

        Friend Sub WriteSheet(s As XLSheet)
            Dim sh As ISheet = _wb.CreateSheet(s.Name)
            If s.DefaultColumnWidth >= 0 Then sh.DefaultColumnWidth = Math.Max(1, CInt(Math.Round(s.DefaultColumnWidth / 15.0 / 7.0)))
            If s.DefaultRowHeight >= 0 Then sh.DefaultRowHeight = CShort(Math.Min(8190, s.DefaultRowHeight))
            For i As Integer = 0 To s.Columns.Count - 1
                Dim w As Integer = s.Columns(i).Width
                If w >= 0 Then sh.SetColumnWidth(i, Math.Min(255 * 256, CInt(Math.Round(w / 15.0 / 7.0 * 256))))
            Next
            For i As Integer = 0 To s.Rows.Count - 1
                Dim r As XLRow = s.Rows(i)
                If r.Height >= 0 Then GetRow(sh, i).Height = CShort(Math.Min(8190, r.Height))
            Next
            For Each c As XLCell In s.Cells
                If c.Value Is Nothing AndAlso c.Style Is Nothing Then Continue For
                Dim cell As ICell = GetRow(sh, c.Row).CreateCell(c.Col)
                Dim fmt As String = If(c.Style Is Nothing, "", c.Style.Format)
                Select Case True
                    Case c.Value Is Nothing
                    Case TypeOf c.Value Is String
                        cell.SetCellValue(CStr(c.Value))
                    Case TypeOf c.Value Is Boolean
                        cell.SetCellValue(CBool(c.Value))
                    Case TypeOf c.Value Is DateTime
                        cell.SetCellValue(CDate(c.Value))
                        If fmt = "" Then fmt = "dd.mm.yyyy"
                    Case IsNumeric(c.Value) AndAlso Not TypeOf c.Value Is Char
                        cell.SetCellValue(Convert.ToDouble(c.Value))
                    Case Else
                        cell.SetCellValue(c.Value.ToString())
                End Select
                If c.Style IsNot Nothing OrElse fmt <> "" Then cell.CellStyle = GetStyle(c.Style, fmt)
            Next
            SetHeaderFooter(sh.Header, s.PrintSettings.Header)
            SetHeaderFooter(sh.Footer, s.PrintSettings.Footer)
            If s.RepeatRowFrom >= 0 Then sh.RepeatingRows = New CellRangeAddress(s.RepeatRowFrom, s.RepeatRowTo, -1, -1)
            If s.RepeatColFrom >= 0 Then sh.RepeatingColumns = New CellRangeAddress(-1, -1, s.RepeatColFrom, s.RepeatColTo)
        End Sub

        Private Shared Function GetRow(sh As ISheet, i As Integer) As IRow
            Return If(sh.GetRow(i), sh.CreateRow(i))
        End Function

        Private Function GetStyle(st As XLStyle, fmt As String) As ICellStyle
            Dim f As Font = If(st Is Nothing OrElse st.Font Is Nothing, _defaultFont, st.Font)
            Dim h As XLAlignHorzEnum = If(st Is Nothing, XLAlignHorzEnum.Left, st.AlignHorz)
            Dim wrap As Boolean = st IsNot Nothing AndAlso st.WordWrap
            Dim key As String = String.Join("|", f.Name, f.SizeInPoints, CInt(f.Style), h, wrap, fmt)
            Dim cs As ICellStyle = Nothing
            If _styles.TryGetValue(key, cs) Then Return cs
            cs = _wb.CreateCellStyle()
            cs.SetFont(GetFont(f))
            cs.Alignment = If(h = XLAlignHorzEnum.Right, HorizontalAlignment.Right, If(h = XLAlignHorzEnum.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))
            cs.VerticalAlignment = VerticalAlignment.Top
            cs.WrapText = wrap
            If fmt <> "" Then cs.DataFormat = _wb.CreateDataFormat().GetFormat(fmt)
            _styles.Add(key, cs)
            Return cs
        End Function

        Private Function GetFont(f As Font) As IFont
            Dim key As String = String.Join("|", f.Name, f.SizeInPoints, CInt(f.Style))
            Dim xf As IFont = Nothing
            If _fonts.TryGetValue(key, xf) Then Return xf
            xf = _wb.CreateFont()
            xf.FontName = f.Name
            xf.FontHeightInPoints = f.SizeInPoints
            xf.IsBold = f.Bold
            xf.IsItalic = f.Italic
            xf.IsStrikeout = f.Strikeout
            If f.Underline Then xf.Underline = FontUnderlineType.Single
            _fonts.Add(key, xf)
            Return xf
        End Function

        ''' <summary>Splits "&amp;Lleft&amp;Ccentre&amp;Rright" into the three parts; text before any code is the centre part.</summary>
        Private Shared Sub SetHeaderFooter(hf As IHeaderFooter, text As String)
            If String.IsNullOrEmpty(text) Then Return
            Dim parts As New Dictionary(Of Char, String) From {{"L"c, ""}, {"C"c, ""}, {"R"c, ""}}
            Dim cur As Char = "C"c
            Dim i As Integer = 0
            While i < text.Length
                If text(i) = "&"c AndAlso i + 1 < text.Length AndAlso "LCR".IndexOf(text(i + 1)) >= 0 Then
                    cur = text(i + 1)
                    i += 2
                Else
                    parts(cur) &= text(i)
                    i += 1
                End If
            End While
            hf.Left = parts("L"c)
            hf.Center = parts("C"c)
            hf.Right = parts("R"c)
        End Sub
    End Class

End Namespace
