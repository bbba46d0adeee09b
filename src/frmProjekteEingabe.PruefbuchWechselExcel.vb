' Handles edits on the project input form and exports its grid to a workbook. Text and combo edits
' mark a field red and enable the save tool, but only while the shared flag bolAufbau is False,
' which keeps programmatic loading from marking the form dirty. Choosing a value in
' cmSIDPruefbuchZ reloads the supplementary rows over a write connection. MakePruefbuchWechseln
' runs a change wizard modally and, on the right result, rebuilds all three datasets from two
' connections and refills the grid. makeExcelExport hands the grid to SaveExcelInfragistic, which
' writes a summary sheet and a data sheet; AutoSizeColumns and AutoSizeRows then size each sheet
' by measuring its cell text.
Imports System.Data.OleDb
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.Control
Imports System.Reflection

Partial Public Class frmProjekteEingabe

    ''' <summary>
    ''' One handler serves both controls; sender is late-bound, so any control with an Appearance
    ''' property works here. While bolAufbau is True, as during loading, nothing is marked, so
    ''' filling the controls from the database does not count as an edit.
    ''' </summary>
    Private Sub TXT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProjektkennung.TextChanged, txtBeschreibung.ValueChanged
        If (bolAufbau = False) Then
            sender.Appearance.ForeColor = Color.Red
            MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Marks the combo as edited like TXT_TextChanged, then reloads the supplementary rows filtered
    ''' by the selected value. The connection is held in the form field myConnUserData rather than a
    ''' local, and it stays open across the read, merge and fill steps.
    ''' </summary>
    Private Sub cmSIDPruefbuchZ_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSIDPruefbuchZ.ValueChanged

        Dim strValueCol As String

        If (bolAufbau = False) Then
            sender.Appearance.ForeColor = Color.Red
            MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True

            Try
                ' If the write connection cannot be opened, the message is shown and the whole
                ' form closes, so no reload takes place.
                myConnUserData = New System.Data.OleDb.OleDbConnection _
                   (strConnectionUserWrite)
                myConnUserData.Open()
            Catch ex As Exception
                MsgBox(ex.Message)
                Me.Close()
                Exit Sub
            End Try

            strValueCol = ""
            ' A Nothing or empty combo value leaves the filter as "", the same argument
            ' MakePruefbuchWechseln passes for its full load.
            If (Not IsNothing(cmSIDPruefbuchZ.Value)) Then
                If (cmSIDPruefbuchZ.Value.ToString <> "") Then
                    strValueCol = cmSIDPruefbuchZ.Value.ToString
                End If
            End If

            Try
                '-- lesen der Pruefbüchre
                DatenlesenPruefbuchZusatz(strValueCol)
                ' The order matters: the supplementary rows must be read before merging, and
                ' merged before the grid is filled.
                MergeDatenZusatz()
                ListfillProjektDaten()
                ' FilteredInRowCount counts only rows the grid filter lets through, so the label
                ' matches what is visible; 10 rows with 3 filtered out gives "Datensätze: 7".
                lblDatensaetze.Text = "Datensätze: " & dgProjektDaten.Rows.FilteredInRowCount

                ' The connection stays open until all three loading steps have run or one failed.
            Finally
                myConnUserData.Close()
                '-->dispose the connection  
                myConnUserData.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the change wizard for the current project and reloads only when the wizard reports a
    ''' change and still holds the same project id, meaning a new test-book template was chosen for
    ''' this project. A changed id or no change leaves the form untouched.
    ''' </summary>
    Private Sub MakePruefbuchWechseln()
        Dim frmAssistent As New frmProjektAssistentChange

        frmAssistent.aktSTRIDProjekt = strIDProjekt

        ' Borderless, with no control box or taskbar entry, and centred over this form; ShowDialog
        ' blocks until the wizard closes.
        frmAssistent.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        frmAssistent.MaximizeBox = False
        frmAssistent.MinimizeBox = False
        frmAssistent.ShowInTaskbar = False
        frmAssistent.ControlBox = False
        frmAssistent.StartPosition = FormStartPosition.CenterParent
        frmAssistent.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes; its two results stay readable.
        frmAssistent.Dispose()

        '-- wenn es geändert wurde, muss das neue Projekt geladen werden
        If (frmAssistent.aktBOLGeaendert = True And frmAssistent.aktSTRIDProjekt = strIDProjekt) Then
            '--- es wurde das gleiche Projekt, aber einen neuen Prüfbuchvorlage ausgewählt
            bolAufbau = True

            '--alte Datasets löschen
            dsProjekt.Dispose()
            ' bolAufbau was set to True first, so change events raised while the datasets and
            ' controls are replaced do not mark the form dirty.
            dsProjektDaten.Dispose()
            dsProjektZDaten.Dispose()
            ' The grid is unbound so it does not keep showing the disposed dataset before
            ' ListfillProjektDaten binds the new data.
            dgProjektDaten.DataSource = Nothing

            '-- neue Datasets setzen
            dsProjekt = New DataSet
            ' Fresh, empty datasets are filled by the read steps below.
            dsProjektDaten = New DataSet
            dsProjektZDaten = New DataSet

            Try
                ' This reload only reads, so it uses the read connection string, unlike the write
                ' connection in cmSIDPruefbuchZ_ValueChanged.
                myConnUserData = New System.Data.OleDb.OleDbConnection _
                   (strConnectionUserRead)
                myConnUserData.Open()
            Catch ex As Exception
                MsgBox(ex.Message)
                Me.Close()
                Exit Sub
            End Try
            '----------- connection Projektdaten


            '-- globalen Daten öffnen
            Try
                ' A second connection for the global data; if it fails, the already open user
                ' connection is disposed before the form closes.
                myConnData = New System.Data.OleDb.OleDbConnection _
                   (strConnectionRead)
                myConnData.Open()
            Catch ex As Exception
                MsgBox(ex.Message)
                myConnUserData.Dispose()
                Me.Close()
                Exit Sub
            End Try

            '------------ Projekt-Daten
            Datenlesen()
            '-- Füllen der DropDown-Menues

            DropDownFillZusatz(txtIDPruefbuch.Text)


            '------------ Projekt-Daten-Zusatz
            DatenlesenPruefbuchZusatz("")

            '------------ Projekt-Daten
            DatenlesenProjektDaten()

            ' All reads, including the unfiltered supplementary read, are done before merging; the
            ' grid is then filled and its selection cleared.
            MergeDatenZusatz()
            ListfillProjektDaten()

            MakeProjektDatenSelectionClear()

            ' Both connections are closed only after every read and the grid fill have run.
            myConnUserData.Close()
            '-->dispose the connection  
            myConnUserData.Dispose()
            myConnData.Close()
            '-->dispose the connection  
            myConnData.Dispose()

            ' The freshly loaded state equals the stored one, so saving is disabled, and clearing
            ' bolAufbau lets later edits mark the form dirty again.
            MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = False
            bolAufbau = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the wait cursor on this form and on the main form for the whole export, including the
    ''' file dialog.
    ''' </summary>
    Private Sub makeExcelExport()
        Cursor = Cursors.WaitCursor
        aktfrmHaupt.Cursor = Cursors.WaitCursor
        SaveExcelInfragistic(dgProjektDaten)
        Cursor = Cursors.Default
        aktfrmHaupt.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns True unless saving or opening the file throws, so it is also True when the grid
    ''' shows no rows or the dialog is cancelled. True therefore does not mean a file was written.
    ''' </summary>
    Function SaveExcelInfragistic(ByRef aktUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Boolean
        SaveExcelInfragistic = True

        ' With every row filtered out, no dialog appears and nothing is exported.
        If (aktUltraGrid.Rows.FilteredInRowCount = 0) Then
            Exit Function
        End If

        Dim aktcell As Infragistics.Win.UltraWinGrid.UltraGridCell
        Dim aktColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        Dim aktcolFIRST As Short
        Dim aktcol As Short
        Dim aktrowFIRST As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim aktrow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim intCounterMax As Long
        Dim intCounter As Long
        Dim Zeile As Short
        Dim strFilename As String
        Dim myXLBook As C1.C1Excel.C1XLBook
        Dim mySheet As C1.C1Excel.XLSheet
        Dim myXLStyle As C1.C1Excel.XLStyle

        Dim saveFileDialog1 As New SaveFileDialog()
        ' FilterIndex 1 preselects the .xls entry; RestoreDirectory puts the current directory
        ' back after the dialog closes.
        saveFileDialog1.Filter = "Excel Dateien (*.xls)|*.xls|Alle Dateien (*.*)|*.*"
        saveFileDialog1.FilterIndex = 1
        saveFileDialog1.RestoreDirectory = True

        If saveFileDialog1.ShowDialog() = DialogResult.OK Then
            strFilename = saveFileDialog1.FileName

            myXLBook = New C1.C1Excel.C1XLBook()
            myXLStyle = New C1.C1Excel.XLStyle(myXLBook)

            intCounterMax = aktUltraGrid.Rows.Count

            aktcolFIRST = 0

            ' The first row, filtered out or not, supplies the header captions and column order
            ' for the data sheet. It exists because a filtered-in count above zero implies at
            ' least one row.
            aktrowFIRST = aktUltraGrid.Rows(0)

            ' Clearing the book and its sheets leaves only the two sheets added here.
            myXLBook.Clear()
            myXLBook.Sheets.Clear()
            mySheet = myXLBook.Sheets.Add("Projekt")
            mySheet.Book.DefaultFont = aktUltraGrid.Font
            ' PixelsToTwips converts pixels to the twips the sheet measures in; 20 px rows and 200
            ' px columns are defaults that the auto sizing later overrides.
            mySheet.DefaultRowHeight = C1.C1Excel.C1XLBook.PixelsToTwips(20)
            mySheet.DefaultColumnWidth = C1.C1Excel.C1XLBook.PixelsToTwips(200)

            '-- Projekt
            '--- Headerzeile
            '-- Seitenkopf
            mySheet.PrintSettings.Header = "&L" & txtProjektkennung.Text
            ' "&L" places the text in the left section of the printed header or footer; the footer
            ' names the licensed customer, place and the export date.
            mySheet.PrintSettings.Footer = "&LPersonalisiert für: " & strSYSAppKunde & ", " & strSYSAppOrt & " am " & Now.ToShortDateString

            '-- Projekt Information Kopfdaten
            myXLStyle = Nothing
            ' Each block of cells gets its own new style object with its own font, alignment and
            ' wrap settings.
            myXLStyle = New C1.C1Excel.XLStyle(myXLBook)
            myXLStyle.Font = New Font(mySheet.Book.DefaultFont.Name, mySheet.Book.DefaultFont.Size, FontStyle.Bold)
            myXLStyle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
            myXLStyle.WordWrap = True
            ' The title goes into row 0, column 1; rows 2 to 4 hold bold labels in column 0 and
            ' the matching form values in column 1.
            mySheet(0, 1).Style = myXLStyle
            mySheet(0, 1).Value = "RENBEDOR Prüfbuch Excel Export vom " & Now.ToShortDateString

            '-- Projekt
            '--- Headerzeile
            '-- Header
            myXLStyle = Nothing
            myXLStyle = New C1.C1Excel.XLStyle(myXLBook)
            myXLStyle.Font = New Font(mySheet.Book.DefaultFont.Name, mySheet.Book.DefaultFont.Size, FontStyle.Bold)
            myXLStyle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Right
            myXLStyle.WordWrap = True
            ' Labels are right-aligned so they sit against the values to their right.
            mySheet(2, 0).Style = myXLStyle
            mySheet(2, 0).Value = "Bezeichnung"
            mySheet(3, 0).Style = myXLStyle
            mySheet(3, 0).Value = "Prüfbuch"
            mySheet(4, 0).Style = myXLStyle
            mySheet(4, 0).Value = "Projektdaten"

            '-- Projektdaten
            myXLStyle = Nothing
            myXLStyle = New C1.C1Excel.XLStyle(myXLBook)
            myXLStyle.Font = New Font(mySheet.Book.DefaultFont.Name, mySheet.Book.DefaultFont.Size, FontStyle.Regular)
            myXLStyle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
            myXLStyle.WordWrap = True
            ' Values use regular, left-aligned, wrapping text.
            mySheet(2, 1).Style = myXLStyle
            mySheet(2, 1).Value = txtProjektkennung.Text
            mySheet(3, 1).Style = myXLStyle
            mySheet(3, 1).Value = txsPruefbuch.Text
            mySheet(4, 1).Style = myXLStyle
            mySheet(4, 1).Value = txtProjektdaten.Text

            ' Sizing runs here so the summary sheet is measured from its own cells only.
            AutoSizeColumns(myXLBook, mySheet)
            AutoSizeRows(myXLBook, mySheet)

            '-- Projekt
            '--- Projekt Daten
            '-- Seitenkopf
            mySheet = myXLBook.Sheets.Add("Projekt Daten")
            ' The book-wide default font is set again to the same grid font, so both sheets
            ' measure and render alike.
            mySheet.Book.DefaultFont = aktUltraGrid.Font
            mySheet.DefaultRowHeight = C1.C1Excel.C1XLBook.PixelsToTwips(20)
            mySheet.DefaultColumnWidth = C1.C1Excel.C1XLBook.PixelsToTwips(200)

            mySheet.PrintSettings.Header = "&L" & txtProjektkennung.Text
            mySheet.PrintSettings.Footer = "&LPersonalisiert für: " & strSYSAppKunde & ", " & strSYSAppOrt & " am " & Now.ToShortDateString


            '-- Header
            For Each aktcell In aktrowFIRST.Cells
                ' Only columns visible in the layout get a header cell, and aktcolFIRST counts
                ' just those, so hidden columns leave no gaps: visible A, hidden B, visible C
                ' lands in sheet columns 0 and 1.
                If (aktcell.Column.IsVisibleInLayout = True) Then
                    myXLStyle = Nothing
                    myXLStyle = New C1.C1Excel.XLStyle(myXLBook)
                    myXLStyle.Font = New Font(mySheet.Book.DefaultFont.Name, mySheet.Book.DefaultFont.Size, FontStyle.Bold)
                    myXLStyle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
                    ' The header's alignment copies that of the first row's cell; anything other
                    ' than Right or Center becomes Left.
                    Select Case aktcell.Appearance.TextHAlign
                        Case Infragistics.Win.HAlign.Right
                            myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Right
                        Case Infragistics.Win.HAlign.Center
                            myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
                        Case Else
                            myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
                    End Select
                    mySheet(0, aktcolFIRST).Style = myXLStyle
                    mySheet(0, aktcolFIRST).Value = aktcell.Column.Header.Caption.ToString
                    aktcolFIRST = aktcolFIRST + 1
                End If
            Next
            ' The header row 0 alone is repeated at the top of every printed page.
            mySheet.SetRangeToRepeat(0, 0, -1, -1)

            '-- Suchen der Rows (Datenbank)
            '-- das jeweilige sheet beschreiben
            Zeile = 0
            ' Walks every top-level row but writes only those not filtered out. Zeile is
            ' incremented before writing, so data starts at row 1 below the header. Zeile is a
            ' Short, so more than 32767 exported rows would overflow.
            For Each aktrow In aktUltraGrid.Rows
                If (aktrow.IsFilteredOut = False) Then
                    Zeile = Zeile + 1
                    aktcol = 0
                    '  holen Columns f_r Datensatz
                    For Each aktcell In aktrow.Cells
                        ' The same visibility test as the header loop keeps each data cell under
                        ' its caption.
                        If (aktcell.Column.IsVisibleInLayout = True) Then
                            myXLStyle = Nothing
                            myXLStyle = New C1.C1Excel.XLStyle(myXLBook)
                            myXLStyle.Font = New Font(mySheet.Book.DefaultFont.Name, mySheet.Book.DefaultFont.Size, FontStyle.Regular)
                            myXLStyle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
                            Select Case aktcell.Appearance.TextHAlign
                                Case Infragistics.Win.HAlign.Right
                                    myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Right
                                Case Infragistics.Win.HAlign.Center
                                    myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
                                Case Else
                                    myXLStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
                            End Select
                            ' Only these four long-text columns wrap; all others stay on one line.
                            Select Case aktcell.Column.Key
                                Case "Grundlagen", "Hilfsmittel", "Dokumentation", "Bemerkung"
                                    myXLStyle.WordWrap = True
                            End Select
                            mySheet(Zeile, aktcol).Style = myXLStyle
                            ' The grid's display text is written, so every value reaches the sheet
                            ' as a string formatted as the grid shows it.
                            mySheet(Zeile, aktcol).Value = aktcell.Text.ToString
                            aktcol = aktcol + 1
                        End If
                    Next
                End If
            Next

            ' Sizing runs after all rows are written, so the measurement sees every exported
            ' value.
            AutoSizeColumns(myXLBook, mySheet)
            AutoSizeRows(myXLBook, mySheet)
            Try
                ' Saving and the optional opening share one Try. The message box defaults to No
                ' and is shown on the default desktop.
                myXLBook.Save(strFilename)
                If System.Windows.Forms.MessageBox.Show("Der Export wurde erfolgreich durchgeführt!" & vbNewLine & vbNewLine & _
                                                      "Wollen Sie die Datei öffnen?", "Excel Export", _
                                                      MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2, _
                                                      MessageBoxOptions.DefaultDesktopOnly, False) = DialogResult.Yes Then
                    ' The file is opened only when the user answers Yes.
                    DateiOeffnen(strFilename)
                End If
            Catch myException As Exception
                ' An exception from Save or DateiOeffnen shows its own message.
                SaveExcelInfragistic = False
                MsgBox("Die Datei konnte nicht erstellt oder geöffnet werden:" & vbNewLine & myException.Message)
            End Try

        End If

    End Function


    ''' <summary>
    ''' For each column, scans every row and keeps the widest measured text in pixels, starting from
    ''' -1 for no value yet. A screen Graphics from FromHwnd(IntPtr.Zero) does the measuring and is
    ''' disposed in Finally even if measuring throws.
    ''' </summary>
    Private Sub AutoSizeColumns(ByRef C1XLBook1 As C1.C1Excel.C1XLBook, ByVal sheet As C1.C1Excel.XLSheet)
        ' Use the largest string of each column to resize the column
        Dim g As Graphics = Graphics.FromHwnd(System.IntPtr.Zero)
        Try
            Dim sz As System.Drawing.Size
            Dim x, y, bestW As Integer

            For x = 0 To sheet.Columns.Count - 1
                bestW = -1
                ' use default bestW for empty column
                Dim bestH As Integer = -1
                ' use default bestH for empty row
                For y = 0 To sheet.Rows.Count - 1
                    Dim cellValue As Object = sheet.Item(y, x).Value
                    If (cellValue IsNot Nothing) Then
                        ' there's a value
                        Dim strText As String = cellValue.ToString()
                        ' get text to measure
                        Dim style As C1.C1Excel.XLStyle = sheet.Item(y, x).Style
                        ' get the style
                        If style IsNot Nothing Then
                            ' A cell with a number format and an IFormattable value is measured in
                            ' its formatted form, converted to a .NET format string under the
                            ' current culture. The strings this form writes are not IFormattable,
                            ' so they are measured as is.
                            If style.Format.Length > 0 Then
                                ' format the value
                                Dim iform As System.IFormattable = TryCast(cellValue, System.IFormattable)
                                ' is it formattable?
                                If iform IsNot Nothing Then
                                    ' yes...
                                    Dim dotnetformat As String = C1.C1Excel.XLStyle.FormatXLToDotNet(style.Format)
                                    ' format it!
                                    strText = iform.ToString(dotnetformat, Globalization.CultureInfo.CurrentCulture)
                                End If
                            End If
                        End If
                        ' measure the text
                        Dim aktFont As Font = C1XLBook1.DefaultFont
                        ' set up font
                        If (Not style Is Nothing) Then
                            ' A style's own font takes precedence over the book's default font.
                            If Not style.Font Is Nothing Then
                                aktFont = style.Font
                            End If
                        End If
                        ' Ceiling rounds the measured size up to whole pixels, so 57.3 px becomes
                        ' 58.
                        sz = System.Drawing.Size.Ceiling(g.MeasureString(strText & "XX", aktFont))
                        ' add "XX" to handle Italic, Bold,etc
                        If sz.Width > bestW Then
                            bestW = sz.Width
                        End If
                    End If
                    ' The width is reassigned after each row once any value has been found, so the
                    ' column ends up as wide as its widest cell; an all-empty column keeps the
                    ' default width.
                    If bestW > -1 Then
                        sheet.Columns(x).Width = C1.C1Excel.C1XLBook.PixelsToTwips(bestW)
                    End If
                Next
            Next
        Finally
            If (Not g Is Nothing) Then
                g.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same measurement per row: the tallest measured cell times 1.2 becomes the row height.
    ''' MeasureString is given no width limit, so only explicit line breaks in a text make a row
    ''' taller.
    ''' </summary>
    Private Sub AutoSizeRows(ByRef C1XLBook1 As C1.C1Excel.C1XLBook, ByVal sheet As C1.C1Excel.XLSheet)
        ' Use the largest string of each row to resize the row
        Dim g As Graphics = Graphics.FromHwnd(System.IntPtr.Zero)
        'http://www.codeproject.com/KB/graphics/Graphics_and_Processing.aspx
        Try
            Dim sz As System.Drawing.Size
            Dim x, y As Integer

            For y = 0 To sheet.Rows.Count - 1
                Dim bestH As Integer = -1
                ' use default bestH for empty row
                For x = 0 To sheet.Columns.Count - 1
                    Dim cellValue As Object = sheet.Item(y, x).Value
                    If (cellValue IsNot Nothing) Then
                        ' there's a value
                        Dim strText As String = cellValue.ToString()
                        ' get text to measure
                        Dim style As C1.C1Excel.XLStyle = sheet.Item(y, x).Style
                        ' get the style
                        If style IsNot Nothing Then
                            If style.Format.Length > 0 Then
                                ' format the value
                                Dim iform As System.IFormattable = TryCast(cellValue, System.IFormattable)
                                ' is it formattable?
                                If iform IsNot Nothing Then
                                    ' yes...
                                    Dim dotnetformat As String = C1.C1Excel.XLStyle.FormatXLToDotNet(style.Format)
                                    ' format it!
                                    strText = iform.ToString(dotnetformat, Globalization.CultureInfo.CurrentCulture)
                                End If
                            End If
                        End If
                        ' measure the text
                        Dim aktFont As Font = C1XLBook1.DefaultFont
                        ' set up font
                        If (Not style Is Nothing) Then
                            If Not style.Font Is Nothing Then
                                aktFont = style.Font
                            End If
                        End If
                        sz = System.Drawing.Size.Ceiling(g.MeasureString(strText & "XX", aktFont))
                        ' add "XX" to handle Italic, Bold,etc
                        Dim height0 As Object = sz.Height * 1.2
                        If (height0 > bestH) Then
                            bestH = height0
                        End If
                    End If
                    If bestH > -1 Then
                        ' IsCustomHeight makes the sheet keep this height instead of its default
                        ' row height.
                        sheet.Rows(y).IsCustomHeight = True
                        sheet.Rows(y).Height = C1.C1Excel.C1XLBook.PixelsToTwips(bestH)
                    End If
                Next
            Next
        Finally
            If (Not g Is Nothing) Then
                g.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Finds a property of this form's runtime type by name, ignoring case, public or not, and
    ''' returns its value only if that value is a Control; otherwise it returns Nothing. VB exposes
    ''' WithEvents control fields as properties, so designer controls declared that way can be found
    ''' here.
    ''' </summary>
    Public Overridable Function FindControl(ByVal Name As String) As Control
        Dim propInfo As PropertyInfo = Me.GetType().GetProperty(Name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        If propInfo IsNot Nothing Then
            Dim _object As Object = propInfo.GetValue(Me, Nothing)
            If TypeOf _object Is Control Then
                Return DirectCast(_object, Control)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' An empty entry lets the user leave the combo by clearing RetainFocus; text that is not in
    ''' the list keeps the event's default behaviour.
    ''' </summary>
    Private Sub cmb_ItemNotInList(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs) Handles cmSIDPruefbuchZ.ItemNotInList
        If e.InvalidText = Nothing OrElse e.InvalidText.Length = 0 Then
            'no text returned.
            e.RetainFocus = False
        End If
    End Sub
End Class
