' Prints the rows of a DataGridView as a table on a named printer, by way of a print preview
' dialog. The constructor sizes the width and header arrays from the column count. Print measures
' each column, chooses portrait or landscape and opens the preview. For each page, the PrintPage
' handler then draws the header, that page's rows and a page number. The page count and the next
' row are kept in fields between PrintPage calls and are reset when printing ends or the last row
' is drawn, so a real print after the preview starts again at page 1, row 0.
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class DataGridPrintKlasse
    ''' <summary>
    ''' m_intRowsToPrint is the index of the row the next page starts with; m_intPageHeight is the
    ''' paper dimension used as the page's vertical extent.
    ''' </summary>
    Private m_Pages As Integer = 0, m_intTotalWidth As Integer = 0, m_intPageHeight As Integer = 0, m_intRowsToPrint As Integer = 0
    Private m_arColsWidth() As Integer, m_arHeaderText() As String
    Private m_ftHeaderFont As New Font("Arial", 8)
    Private m_DataGridView As DataGridView
    Private Fontklein = New Font("Arial", 6)
    Private WithEvents m_PrintDoc As System.Drawing.Printing.PrintDocument
    Private AusgabeDrucker As String = ""
    Public Sub New()
        'standard-Initialisierung
    End Sub
    Public Sub New(ByVal dgv As DataGridView, Drucker As String)
        'Konstruktor: Zu druckenede DataGridView wird übergeben
        Me.New()
        m_DataGridView = dgv
        ' One entry per column; Print fills them, so the grid's column count must stay the same
        ' between construction and printing.
        ReDim m_arColsWidth(m_DataGridView.ColumnCount - 1)
        ReDim m_arHeaderText(m_DataGridView.ColumnCount - 1)
        AusgabeDrucker = Drucker
    End Sub
    Public Sub Print()
        m_PrintDoc = New PrintDocument
        m_PrintDoc.PrinterSettings.PrinterName = AusgabeDrucker
        Try
            ' A paper width under 300 is refused; reading the settings of an unusable printer name
            ' can throw, which the Catch reports.
            If m_PrintDoc.DefaultPageSettings.PaperSize.Width < 300 Then
                MsgBox("Bitte passenden A4-Drucker wählen!")
                m_PrintDoc.Dispose()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ein Druckerfehler ist aufgetreten:" & vbCrLf & ex.Message, "Druckerfehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' EndPrint resets the page counter, so each print run numbers its pages from 1.
        AddHandler m_PrintDoc.EndPrint, AddressOf Me.EndPrint
        m_intTotalWidth = 0
        'durchlaufe alle Spalten
        For i = 0 To m_DataGridView.ColumnCount - 1
            'Setze das Array der Spaltenbreiten
            m_arColsWidth(i) = GetColumnsSize(i)
            'die gesamte drucker-Breite
            m_arHeaderText(i) = GetHeaderText(i)
            m_intTotalWidth += m_arColsWidth(i)
        Next i
        ' When the columns together are wider than the paper, the page is turned and the paper
        ' width becomes the height, e.g. 827 instead of 1169 for a sheet reported as 827 by 1169.
        If m_intTotalWidth > m_PrintDoc.DefaultPageSettings.PaperSize.Width Then
            m_PrintDoc.DefaultPageSettings.Landscape = True
            m_PrintDoc.DefaultPageSettings.Margins.Top = 35
            m_PrintDoc.DefaultPageSettings.Margins.Left = 35
            m_intPageHeight = m_PrintDoc.DefaultPageSettings.PaperSize.Width
        Else
            m_intPageHeight = m_PrintDoc.DefaultPageSettings.PaperSize.Height
        End If
        ' Printpreview dialog
        Dim new_preview As New PrintPreviewDialog
        new_preview.Document = m_PrintDoc
        new_preview.Width = 1024
        new_preview.Height = 768
        new_preview.Left = 0
        new_preview.Top = 0
        new_preview.UseAntiAlias = True
        ' Mono's preview dialog (a ToolBar, button tag 0) does not print itself and leaves the
        ' document on its preview controller: the print button prints here.
        For Each Leiste In new_preview.Controls.OfType(Of ToolBar)()
            AddHandler Leiste.ButtonClick, Sub(s, a)
                                               If Not Equals(a.Button.Tag, 0) Then Exit Sub
                                               ' StandardPrintController sends the pages to the
                                               ' printer without a status dialog.
                                               m_PrintDoc.PrintController = New StandardPrintController
                                               m_PrintDoc.Print()
                                           End Sub
        Next

        new_preview.ShowDialog()
        new_preview.Dispose()

    End Sub
    Private Sub m_PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDoc.PrintPage
        PrintHeader(e.Graphics)
        PrintRows(e)
        Dim Seitenzahl As String = "Seite " & m_Pages.ToString
        e.Graphics.DrawString(Seitenzahl, m_ftHeaderFont, Brushes.Blue, m_PrintDoc.DefaultPageSettings.Margins.Left, m_intPageHeight - 75)

    End Sub
    Private Sub PrintHeader(ByVal g As Graphics)
        Dim x As Integer = m_PrintDoc.DefaultPageSettings.Margins.Left
        Dim y As Integer = m_PrintDoc.DefaultPageSettings.Margins.Top
        For i = 0 To m_arHeaderText.Length - 1
            g.DrawString(m_arHeaderText(i), m_ftHeaderFont, Brushes.Blue, x, y)
            ' Unless DataGridAusdruckNichtAnpassen is set, a width over 160 is capped to 160 while
            ' the header is drawn. The capped value stays in the array, and the rows on this page
            ' and all later pages use it for their x positions.
            If m_arColsWidth(i) > 160 And Not DataGridAusdruckNichtAnpassen Then m_arColsWidth(i) = 160
            x += m_arColsWidth(i)
        Next i
    End Sub
    Private Sub PrintRows(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim iMaxCol As Integer = m_DataGridView.ColumnCount - 1
        ' iMaxRow + 1 is RowCount - 1, so the loop reaches the grid's last row.
        Dim iMaxRow As Integer = m_DataGridView.RowCount - 2
        Dim x As Integer = m_PrintDoc.DefaultPageSettings.Margins.Left
        Dim y As Integer = m_PrintDoc.DefaultPageSettings.Margins.Top + 50
        m_Pages += 1

        For iRow = m_intRowsToPrint To iMaxRow + 1
            For iCol = 0 To iMaxCol
                Dim Feldinhalt As String
                Feldinhalt = Convert.ToString(m_DataGridView.Rows(iRow).Cells(iCol).Value)
                If Len(Feldinhalt) > 28 And Not DataGridAusdruckNichtAnpassen Then
                    ' Long text is shortened and drawn in the small font: a 40-character value
                    ' keeps its first 35 characters, and a 30-character value is padded with 5
                    ' spaces to 35.
                    Feldinhalt = Microsoft.VisualBasic.Left$(Feldinhalt & Space(20), 35)
                    e.Graphics.DrawString(Feldinhalt, Fontklein, Brushes.Black, x, y)
                Else
                    e.Graphics.DrawString(Feldinhalt, m_ftHeaderFont, Brushes.Black, x, y)
                End If
                x += m_arColsWidth(iCol)
            Next iCol
            x = m_PrintDoc.DefaultPageSettings.Margins.Left
            y += 30
            ' With Top and Bottom margins of 100 and a height of 1169, y starts at 150 and passes
            ' 1069 after 31 rows (150 + 31 × 30 = 1080), so the page ends there unless that row
            ' was the last.
            If y > (m_intPageHeight - m_PrintDoc.DefaultPageSettings.Margins.Bottom) And iRow < iMaxRow + 1 Then
                e.HasMorePages = True
                m_intRowsToPrint = iRow + 1
                Exit For
            Else
                e.HasMorePages = False
                ' After the last row the start index returns to 0, so the next print run begins at
                ' the top of the grid.
                m_intRowsToPrint = 0
            End If
        Next iRow
    End Sub
    Private Function GetHeaderText(ByVal col As Integer) As String
        Return m_DataGridView.Columns(col).HeaderText
    End Function
    Private Function GetColumnsSize(ByVal col As Integer) As Integer
        Dim intWidth As Single = 0
        Dim iMaxRow As Integer = m_DataGridView.RowCount - 2
        Using g As Graphics = Graphics.FromHwnd(m_DataGridView.Handle)
            ' Spaltenbreiten
            Dim size As SizeF = g.MeasureString(GetHeaderText(col), m_ftHeaderFont)
            ' Each width gets 15 of padding: a header measuring 40 gives 55, a cell measuring 70
            ' raises it to 85, and a later cell measuring 60 leaves 85. Rows 0 to RowCount - 2 are
            ' measured.
            intWidth = size.Width + 15
            For i = 0 To iMaxRow
                size = g.MeasureString(Convert.ToString(m_DataGridView.Rows(i).Cells(col).Value), m_ftHeaderFont)
                If size.Width > intWidth Then intWidth = size.Width + 15
            Next
        End Using
        Return intWidth
    End Function

    Private Sub EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Also runs after the preview has rendered, so the real print numbers its pages from 1
        ' again.
        m_Pages = 0
    End Sub
End Class
