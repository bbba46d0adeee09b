''' <summary>
''' Shows a report's pages and prints them or saves them as a PDF file. The callers set the two
''' permissions, show the form and then hand it the report through aktC1Report.
''' </summary>
Public Class frmPrint
    Private Const intRand As Integer = 10                               'Abstand zwischen den Seiten (Pixel)
    Private rptAkt As C1.C1Report.C1Report
    Private intDruckSeite As Integer

    Public Property aktBOLSpeichernErlaubt() As Boolean
        Get
            Return MainUltraToolbarsManager.Tools("frmPrintMnuSpeichern").SharedProps.Visible
        End Get
        Set(Value As Boolean)
            MainUltraToolbarsManager.Tools("frmPrintMnuSpeichern").SharedProps.Visible = Value
        End Set
    End Property

    Public Property aktBOLDruckenErlaubt() As Boolean
        Get
            Return MainUltraToolbarsManager.Tools("frmPrintMnuDrucken").SharedProps.Visible
        End Get
        Set(Value As Boolean)
            MainUltraToolbarsManager.Tools("frmPrintMnuDrucken").SharedProps.Visible = Value
        End Set
    End Property

    ''' <summary>Setting the report shows its pages and resets the wait cursor.</summary>
    Public Property aktC1Report() As C1.C1Report.C1Report
        Get
            Return rptAkt
        End Get
        Set(Value As C1.C1Report.C1Report)
            rptAkt = Value
            Dim szSeite As Size = SeitenGroesse()
            pnlSeiten.AutoScrollMinSize = New Size(szSeite.Width + 2 * intRand, If(rptAkt Is Nothing, 0, rptAkt.PageCount) * (szSeite.Height + intRand) + intRand)
            pnlSeiten.Invalidate()
            Me.Cursor = Cursors.Default
        End Set
    End Property

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Me.Icon = My.Resources.FSVPBIcon
        aktBOLSpeichernErlaubt = False
        aktBOLDruckenErlaubt = False

    End Sub

    ''' <summary>A page's size in the preview, at 96 pixels to the inch.</summary>
    Private Function SeitenGroesse() As Size
        If rptAkt Is Nothing Then Return Size.Empty
        Return New Size(CInt(rptAkt.PageSize.Width * 0.96), CInt(rptAkt.PageSize.Height * 0.96))
    End Function

    Private Sub pnlSeiten_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlSeiten.Paint
        If rptAkt Is Nothing Then Exit Sub
        Dim szSeite As Size = SeitenGroesse()
        Dim intX As Integer = Math.Max(intRand, (pnlSeiten.ClientSize.Width - szSeite.Width) \ 2) + pnlSeiten.AutoScrollPosition.X
        For i As Integer = 0 To rptAkt.PageCount - 1
            Dim rcSeite As New Rectangle(intX, intRand + i * (szSeite.Height + intRand) + pnlSeiten.AutoScrollPosition.Y, szSeite.Width, szSeite.Height)
            If rcSeite.IntersectsWith(e.ClipRectangle) Then
                rptAkt.DrawPage(e.Graphics, i, rcSeite)
                e.Graphics.DrawRectangle(Pens.Black, rcSeite)
            End If
        Next
    End Sub

    Private Sub pnlSeiten_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles pnlSeiten.Scroll
        pnlSeiten.Invalidate()
    End Sub

    Private Sub pnlSeiten_Resize(sender As Object, e As System.EventArgs) Handles pnlSeiten.Resize
        pnlSeiten.Invalidate()
    End Sub

    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "frmPrintMnuDrucken"
                If rptAkt IsNot Nothing Then Call Drucken()
            Case "frmPrintMnuSpeichern"
                If rptAkt IsNot Nothing Then Call SpeichernPDF()
            Case "frmPrintMnuBeenden"
                Me.Close()
        End Select
    End Sub

    ''' <summary>Prints all pages on the printer chosen in the print dialog; errors (e.g. no printer installed) are shown.</summary>
    Private Sub Drucken()
        Dim pdDokument As New Printing.PrintDocument
        Dim dlgDrucken As New PrintDialog
        Try
            pdDokument.DocumentName = Me.Text
            dlgDrucken.Document = pdDokument
            dlgDrucken.UseEXDialog = True
            If dlgDrucken.ShowDialog(Me) = DialogResult.OK Then
                pdDokument.DefaultPageSettings.Landscape = rptAkt.Landscape
                For Each psPapier As Printing.PaperSize In pdDokument.PrinterSettings.PaperSizes
                    If psPapier.Kind = rptAkt.Layout.PaperSize Then pdDokument.DefaultPageSettings.PaperSize = psPapier : Exit For
                Next
                AddHandler pdDokument.PrintPage, AddressOf pdDokument_PrintPage
                intDruckSeite = 0
                pdDokument.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            dlgDrucken.Dispose()
            pdDokument.Dispose()
        End Try
    End Sub

    Private Sub pdDokument_PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
        ' The origin lies at the printable area; the page is drawn from the paper's corner.
        Dim rcSeite As New RectangleF(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY, rptAkt.PageSize.Width, rptAkt.PageSize.Height)
        rptAkt.DrawPage(e.Graphics, intDruckSeite, rcSeite)
        intDruckSeite += 1
        e.HasMorePages = intDruckSeite < rptAkt.PageCount
    End Sub

    ''' <summary>Saves the pages as images (200 dpi, handed over as BMP, which PDFsharp reads much faster than PNG), one to a PDF page of the report's paper size.</summary>
    Private Sub SpeichernPDF()
        Dim dlgSpeichern As New SaveFileDialog
        dlgSpeichern.Filter = "PDF-Dateien (*.pdf)|*.pdf"
        dlgSpeichern.DefaultExt = "pdf"
        dlgSpeichern.FileName = "Bericht.pdf"
        Try
            If dlgSpeichern.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Using pdfDokument As New PdfSharp.Pdf.PdfDocument
                For i As Integer = 0 To rptAkt.PageCount - 1
                    Dim pdfSeite As PdfSharp.Pdf.PdfPage = pdfDokument.AddPage()
                    pdfSeite.Width = PdfSharp.Drawing.XUnit.FromPoint(rptAkt.PageSize.Width * 0.72)
                    pdfSeite.Height = PdfSharp.Drawing.XUnit.FromPoint(rptAkt.PageSize.Height * 0.72)
                    Using bmpSeite As Bitmap = rptAkt.GetPageImage(i, 200), msSeite As New System.IO.MemoryStream
                        bmpSeite.Save(msSeite, System.Drawing.Imaging.ImageFormat.Bmp)
                        msSeite.Position = 0
                        Using ximSeite As PdfSharp.Drawing.XImage = PdfSharp.Drawing.XImage.FromStream(msSeite),
                              gfxSeite As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfSeite)
                            gfxSeite.DrawImage(ximSeite, 0, 0, pdfSeite.Width.Point, pdfSeite.Height.Point)
                        End Using
                    End Using
                Next
                pdfDokument.Save(dlgSpeichern.FileName)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            Me.Cursor = Cursors.Default
            dlgSpeichern.Dispose()
        End Try
    End Sub

    ''' <summary>The callers disable the main window before printing; closing enables it again.</summary>
    Private Sub frmPrint_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If aktfrmHaupt IsNot Nothing Then aktfrmHaupt.Enabled = True
    End Sub
End Class
