' Stands in for ComponentOne C1Report's rendering: a plain page layout of the report model (no report engine) and one drawing routine for preview, print and file output. These members are the stand-in's own, for the program's frmPrint.
Imports System.Data
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace C1.C1Report

    Partial Public Class C1Report

        ''' <summary>One field placed on a page; Bounds in twips from the page's top-left corner.</summary>
        Private Class PlacedField
            Public Field As Field
            Public Bounds As RectangleF
            Public Text As String
        End Class

        Private _pages As List(Of List(Of PlacedField))

        Friend Sub Invalidate()
            _pages = Nothing
        End Sub

        ''' <summary>Number of pages. The report is laid out on first use after Load, a new Recordset or PaperSize.</summary>
        Public ReadOnly Property PageCount As Integer
            Get
                Return GetPages().Count
            End Get
        End Property

        ''' <summary>True when the report definition asks for landscape pages.</summary>
        Public ReadOnly Property Landscape As Boolean
            Get
                Return _layout.Landscape
            End Get
        End Property

        ''' <summary>Page size in hundredths of an inch, orientation applied (as System.Drawing.Printing measures).</summary>
        Public ReadOnly Property PageSize As SizeF
            Get
                Dim s As SizeF = PageTwips()
                Return New SizeF(s.Width / 14.4F, s.Height / 14.4F)
            End Get
        End Property

        ''' <summary>
        ''' Draws page pageIndex (0-based) scaled into bounds, given in g's current units and transform; the page keeps
        ''' its proportions and sits at the top-left of bounds. The page area is filled white first.
        ''' </summary>
        Public Sub DrawPage(g As Graphics, pageIndex As Integer, bounds As RectangleF)
            Dim pages As List(Of List(Of PlacedField)) = GetPages()
            If pageIndex < 0 OrElse pageIndex >= pages.Count Then Throw New ArgumentOutOfRangeException(NameOf(pageIndex))
            Dim page As SizeF = PageTwips()

            ' Fonts are sized in world units, so they follow g's units and transform. Mono's libgdiplus does that only for
            ' pixel-like units, so other page units are turned into pixels here for the time of drawing.
            Dim oldUnit As GraphicsUnit = g.PageUnit
            Dim oldScale As Single = g.PageScale
            If oldUnit <> GraphicsUnit.Pixel AndAlso oldUnit <> GraphicsUnit.Display Then
                Dim k As Single = oldScale
                Select Case oldUnit
                    Case GraphicsUnit.Inch : k *= g.DpiX
                    Case GraphicsUnit.Point : k *= g.DpiX / 72
                    Case GraphicsUnit.Document : k *= g.DpiX / 300
                    Case GraphicsUnit.Millimeter : k *= g.DpiX / 25.4F
                End Select
                bounds = New RectangleF(bounds.X * k, bounds.Y * k, bounds.Width * k, bounds.Height * k)
                g.PageUnit = GraphicsUnit.Pixel
                g.PageScale = 1
            End If
            Try
                DrawPlaced(g, pages(pageIndex), pageIndex + 1, pages.Count, page, bounds)
            Finally
                g.PageUnit = oldUnit
                g.PageScale = oldScale
            End Try
        End Sub

        ''' <summary>Draws placed fields into bounds (g's units), s units to a twip.</summary>
        Private Shared Sub DrawPlaced(g As Graphics, fields As List(Of PlacedField), pageNo As Integer, pageCount As Integer, page As SizeF, bounds As RectangleF)
            Dim s As Single = Math.Min(bounds.Width / page.Width, bounds.Height / page.Height)
            Dim ox As Single = bounds.X, oy As Single = bounds.Y
            g.FillRectangle(Brushes.White, ox, oy, page.Width * s, page.Height * s)

            For Each p As PlacedField In fields
                Dim f As Field = p.Field
                Dim r As New RectangleF(ox + p.Bounds.X * s, oy + p.Bounds.Y * s, p.Bounds.Width * s, p.Bounds.Height * s)
                If f.BackColor.A > 0 Then
                    Using b As New SolidBrush(f.BackColor)
                        g.FillRectangle(b, r)
                    End Using
                End If
                Dim text As String = p.Text.Replace("[Page]", CStr(pageNo)).Replace("[Pages]", CStr(pageCount))
                If text = "" Then Continue For
                Dim src As Font = CType(f.Font, Font)
                Using fnt As New Font(src.FontFamily, Math.Max(0.01F, FontPoints(src) * 20 * s), src.Style, GraphicsUnit.World),
                      sf As StringFormat = MakeFormat(f)
                    If f.TextAngle = 0 Then
                        g.DrawString(text, fnt, Brushes.Black, r, sf)
                    Else
                        ' Turn about the field's bottom-left corner and write along its height.
                        Dim m As Matrix = g.Transform
                        g.TranslateTransform(r.X, r.Bottom)
                        g.RotateTransform(CSng(-f.TextAngle))
                        g.DrawString(text, fnt, Brushes.Black, New RectangleF(0, 0, r.Height, r.Width), sf)
                        g.Transform = m
                    End If
                End Using
            Next
        End Sub

        ''' <summary>Page pageIndex as a white bitmap of dpi dots per inch (drawn by DrawPage).</summary>
        Public Function GetPageImage(pageIndex As Integer, dpi As Single) As Bitmap
            Dim page As SizeF = PageTwips()
            Dim bmp As New Bitmap(CInt(Math.Ceiling(page.Width / 1440 * dpi)), CInt(Math.Ceiling(page.Height / 1440 * dpi)))
            bmp.SetResolution(dpi, dpi)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.PageUnit = GraphicsUnit.Pixel
                g.TextRenderingHint = Text.TextRenderingHint.AntiAlias
                DrawPage(g, pageIndex, New RectangleF(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

        Private Function PageTwips() As SizeF
            Dim w, h As Single
            Select Case _layout.PaperSize
                Case PaperKind.A3 : w = 16838 : h = 23811
                Case PaperKind.A5 : w = 8391 : h = 11906
                Case PaperKind.Letter : w = 12240 : h = 15840
                Case PaperKind.Legal : w = 12240 : h = 20160
                Case Else : w = 11906 : h = 16838
            End Select
            Return If(_layout.Landscape, New SizeF(h, w), New SizeF(w, h))
        End Function

        ''' <summary>
        ''' Lays the report out: on each page the page header sections at the top and the page footer sections at the
        ''' bottom; between them the detail sections once for every record, in the Recordset's order, starting a new page
        ''' when the next record's detail does not fit.
        ''' </summary>
        Private Function GetPages() As List(Of List(Of PlacedField))
            If _pages IsNot Nothing Then Return _pages
            Dim page As SizeF = PageTwips()
            Dim margin As Single = CSng(_layout.Margin)
            Dim records As New List(Of DataRow)
            Dim rs As Object = _dataSource.Recordset
            If TypeOf rs Is DataTable Then rs = CType(rs, DataTable).DefaultView
            If TypeOf rs Is DataView Then
                For Each rv As DataRowView In CType(rs, DataView)
                    records.Add(rv.Row)
                Next
            End If

            Dim pages As New List(Of List(Of PlacedField))
            Using bmp As New Bitmap(1, 1), mg As Graphics = Graphics.FromImage(bmp)
                mg.PageUnit = GraphicsUnit.Pixel
                Dim cur As List(Of PlacedField) = Nothing
                Dim y As Single, bottom As Single, details As Integer
                Dim startPage = Sub(row As DataRow)
                                    cur = New List(Of PlacedField)
                                    pages.Add(cur)
                                    y = margin
                                    details = 0
                                    For Each sec As Section In _sections.Items
                                        If sec.Kind = SectionKind.PageHeader Then y += PlaceSection(mg, sec, row, margin, y, cur)
                                    Next
                                    ' The footers go to the bottom of the page; the detail area ends above them.
                                    Dim footer As New List(Of PlacedField)
                                    Dim fh As Single = 0
                                    For Each sec As Section In _sections.Items
                                        If sec.Kind = SectionKind.PageFooter Then fh += PlaceSection(mg, sec, row, margin, fh, footer)
                                    Next
                                    bottom = page.Height - margin - fh
                                    For Each p As PlacedField In footer
                                        p.Bounds.Offset(0, bottom)
                                        cur.Add(p)
                                    Next
                                End Sub

                For Each row As DataRow In records
                    If cur Is Nothing Then startPage(row)
                    For Each sec As Section In _sections.Items
                        If sec.Kind <> SectionKind.Detail Then Continue For
                        Dim placed As New List(Of PlacedField)
                        Dim h As Single = PlaceSection(mg, sec, row, margin, y, placed)
                        If y + h > bottom AndAlso details > 0 Then
                            startPage(row)
                            placed.Clear()
                            h = PlaceSection(mg, sec, row, margin, y, placed)
                        End If
                        cur.AddRange(placed)
                        y += h
                        details += 1
                    Next
                Next
                If cur Is Nothing Then startPage(Nothing)
            End Using
            _pages = pages
            Return pages
        End Function

        ''' <summary>Places one instance of sec at (x, y) into target and returns its height, grown fields included.</summary>
        Private Function PlaceSection(mg As Graphics, sec As Section, row As DataRow, x As Single, y As Single, target As List(Of PlacedField)) As Single
            RaiseEvent StartSection(Me, New ReportEventArgs())
            Dim fields As New List(Of Field)(sec.Fields.Items)
            fields.Sort(Function(a, b) a.Top.CompareTo(b.Top))
            Dim shift(fields.Count - 1), grow(fields.Count - 1) As Double
            Dim height As Double = sec.Height
            Dim maxGrow As Double = 0
            Dim placed As New List(Of PlacedField)
            For i As Integer = 0 To fields.Count - 1
                Dim f As Field = fields(i)
                Dim text As String = FieldText(f, row)
                Dim h As Double = f.Height
                If f.CanGrow AndAlso f.TextAngle = 0 AndAlso text <> "" Then h = Math.Max(h, MeasureTwips(mg, f, text))
                grow(i) = h - f.Height
                ' A field moves down by the growth of every field that ends above it.
                For j As Integer = 0 To i - 1
                    If fields(j).Top + fields(j).Height <= f.Top Then shift(i) = Math.Max(shift(i), shift(j) + grow(j))
                Next
                maxGrow = Math.Max(maxGrow, shift(i) + grow(i))
                height = Math.Max(height, f.Top + shift(i) + h)
                placed.Add(New PlacedField With {.Field = f, .Text = text,
                    .Bounds = New RectangleF(x + CSng(f.Left), y + CSng(f.Top + shift(i)), CSng(f.Width), CSng(h))})
            Next
            target.AddRange(placed)
            Return CSng(Math.Max(height, sec.Height + maxGrow))
        End Function

        ''' <summary>A calculated field shows its record's value of the column its Text names (empty if none); others their Text.</summary>
        Private Shared Function FieldText(f As Field, row As DataRow) As String
            If Not f.Calculated Then Return If(f.Text, "")
            Dim col As String = If(f.Text, "").Trim().TrimStart("["c).TrimEnd("]"c)
            If row Is Nothing OrElse Not row.Table.Columns.Contains(col) Then Return ""
            Dim v As Object = row(col)
            Return If(v Is Nothing OrElse IsDBNull(v), "", Convert.ToString(v))
        End Function

        ''' <summary>Height in twips that text needs in the field's width, measured at 96 dpi (15 twips a pixel).</summary>
        Private Shared Function MeasureTwips(mg As Graphics, f As Field, text As String) As Double
            Dim src As Font = CType(f.Font, Font)
            Using fnt As New Font(src.FontFamily, FontPoints(src) * 96 / 72, src.Style, GraphicsUnit.Pixel), sf As StringFormat = MakeFormat(f)
                Dim sz As SizeF = mg.MeasureString(text, fnt, New SizeF(CSng(f.Width / 15), 100000), sf)
                Return sz.Height * 15 + 20
            End Using
        End Function

        Private Shared Function MakeFormat(f As Field) As StringFormat
            Dim sf As New StringFormat()
            sf.Alignment = If(f.Align = FieldAlignEnum.RightTop, StringAlignment.Far, StringAlignment.Near)
            sf.LineAlignment = StringAlignment.Near
            ' Unclipped: libgdiplus clips to the field's box, and the dots of capital umlauts stand above it.
            sf.FormatFlags = StringFormatFlags.NoClip
            If Not f.WordWrap Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
            sf.Trimming = StringTrimming.Word
            Return sf
        End Function

        ''' <summary>A font's size in points; pixel sizes count at 96 dpi.</summary>
        Private Shared Function FontPoints(f As Font) As Single
            Select Case f.Unit
                Case GraphicsUnit.Point : Return f.Size
                Case GraphicsUnit.Pixel, GraphicsUnit.World, GraphicsUnit.Display : Return f.Size * 72 / 96
                Case GraphicsUnit.Inch : Return f.Size * 72
                Case GraphicsUnit.Document : Return f.Size * 72 / 300
                Case GraphicsUnit.Millimeter : Return f.Size * 72 / 25.4F
                Case Else : Return f.SizeInPoints
            End Select
        End Function
    End Class

End Namespace
