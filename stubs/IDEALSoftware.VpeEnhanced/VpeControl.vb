' Stand-in for the VPE report engine (IDEALSoftware.VpeEnhanced.VpeControl).
' A document is a list of pages holding text boxes, lines, pictures and barcode boxes, placed in
' cm from the top left corner of the page. The control paints the pages as a preview, prints them
' through System.Drawing.Printing and writes them to a PDF file (through PDFsharp) or their text
' to any other file.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace IDEALSoftware.VpeEnhanced

    Public Class VpeControl
        Inherits Control

        ' Passed as y2: the box takes the height that its content needs.
        Public Const VFREE As Double = -1.0E+20

        Private Enum Kind
            Text
            Line
            Picture
            Barcode
        End Enum

        Private Class Item
            Public What As Kind
            Public X, Y, X2, Y2 As Double
            Public Text As String
            Public FontName As String
            Public FontSize As Integer
            Public Style As FontStyle
            Public Align As TextAlignment
            Public Pen As Double
            Public Image As Image
        End Class

        Private Const ScreenPxPerCm As Double = 96 / 2.54
        Private Const Gap As Integer = 8

        Private _pages As New List(Of List(Of Item))
        ' Height of each page: PageHeight applies to the current page and the pages after it.
        Private ReadOnly _heights As New List(Of Double)
        Private _open As Boolean
        Private _height As Double, _renderHeight As Double
        Private _pageWidth As Double = 21
        Private _pageHeight As Double = 29.7
        Private _pageFormat As PageFormat = PageFormat.A4
        Private _devFormat As PageFormat = PageFormat.UserDefined
        Private _devWidth, _devHeight As Double
        Private _offX, _offY As Double
        Private _scaleMode As ScaleMode = ScaleMode.PageWidth
        Private _zoom As Double
        Private ReadOnly _scroll As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Controls.Add(_scroll)
            AddHandler _scroll.ValueChanged, Sub() Invalidate()
        End Sub

#Region "Document"

        Public Sub OpenDoc()
            Clear()
            _open = True
            _height = 0
            _pageFormat = PageFormat.A4
            _pageWidth = 21
            _pageHeight = 29.7
            _pages.Add(New List(Of Item))
            _heights.Add(_pageHeight)
            _devFormat = PageFormat.UserDefined
            _devWidth = 0
            _devHeight = 0
            Invalidate()
        End Sub

        Public Sub CloseDoc()
            Clear()
            _open = False
            Invalidate()
        End Sub

        Private Sub Clear()
            For Each it In _pages.SelectMany(Function(p) p).Where(Function(i) i.Image IsNot Nothing)
                it.Image.Dispose()
            Next
            _pages.Clear()
            _heights.Clear()
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return _open
            End Get
        End Property

        Public Sub PageBreak()
            If Not _open Then Return
            _pages.Add(New List(Of Item))
            _heights.Add(_pageHeight)
        End Sub

        ' Height in cm of the last box, line, picture or barcode put on the page.
        Public ReadOnly Property nHeight As Double
            Get
                Return _height
            End Get
        End Property

        Public Property PageFormat As PageFormat
            Get
                Return _pageFormat
            End Get
            Set(value As PageFormat)
                _pageFormat = value
                If value = PageFormat.A4 Then
                    _pageWidth = 21
                    PageHeight = 29.7
                End If
                Invalidate()
            End Set
        End Property

        Public Property PageWidth As Double
            Get
                Return _pageWidth
            End Get
            Set(value As Double)
                _pageWidth = value
                Invalidate()
            End Set
        End Property

        Public Property PageHeight As Double
            Get
                Return _pageHeight
            End Get
            Set(value As Double)
                _pageHeight = value
                If _heights.Count > 0 Then _heights(_heights.Count - 1) = value
                Invalidate()
            End Set
        End Property

        Public Property SaveFileName As String
        Public Property PrintOptions As PrintOptions

#End Region

#Region "Drawing state and items"

        Private _fontName As String = "Arial"
        Public Property FontSize As Integer = 10
        Public Property TextBold As Boolean
        Public Property TextItalic As Boolean
        Public Property TextUnderline As Boolean
        Public Property TextStrikeOut As Boolean
        Public Property TextAlignment As TextAlignment = TextAlignment.Left
        ' Pen width in cm. Lines are drawn at least hairline thin; a text box gets a frame only
        ' when PenSize is above 0.
        Public Property PenSize As Double
        Public Property BarcodeAlignment As BarcodeAlignment

        ' Both spellings occur in the callers; they are one setting.
        Public Property TextUnderlined As Boolean
            Get
                Return TextUnderline
            End Get
            Set(value As Boolean)
                TextUnderline = value
            End Set
        End Property

        Public Sub SetFont(Name As String, Size As Integer)
            _fontName = Name
            FontSize = Size
        End Sub

        Private Function NewItem(what As Kind, x As Double, y As Double, x2 As Double, y2 As Double) As Item
            Dim style As FontStyle = FontStyle.Regular
            If TextBold Then style = style Or FontStyle.Bold
            If TextItalic Then style = style Or FontStyle.Italic
            If TextUnderline Then style = style Or FontStyle.Underline
            If TextStrikeOut Then style = style Or FontStyle.Strikeout
            Return New Item With {.What = what, .X = x, .Y = y, .X2 = x2, .Y2 = y2, .FontName = _fontName,
                .FontSize = FontSize, .Style = style, .Align = TextAlignment, .Pen = PenSize}
        End Function

        Private Sub Add(it As Item)
            _height = it.Y2 - it.Y
            If _open Then _pages(_pages.Count - 1).Add(it)
        End Sub

        ' A text box; a free bottom edge (VFREE) is set to the height the text needs.
        Private Function TextItem(x As Double, y As Double, x2 As Double, y2 As Double, Text As String) As Item
            Dim it = NewItem(Kind.Text, x, y, x2, y2)
            it.Text = If(Text, "")
            If y2 = VFREE Then it.Y2 = y + MeasureHeight(it)
            Return it
        End Function

        Public Sub WriteBox(x As Double, y As Double, x2 As Double, y2 As Double, Text As String)
            Add(TextItem(x, y, x2, y2, Text))
        End Sub

        ' Measures a box as WriteBox would write it, without putting it on the page.
        Public Sub RenderBox(x As Double, y As Double, x2 As Double, y2 As Double, Text As String)
            Dim it = TextItem(x, y, x2, y2, Text)
            _renderHeight = it.Y2 - it.Y
        End Sub

        ' Height in cm of the box last measured by RenderBox.
        Public ReadOnly Property nRenderHeight As Double
            Get
                Return _renderHeight
            End Get
        End Property

        Public Sub Line(x As Double, y As Double, x2 As Double, y2 As Double)
            Add(NewItem(Kind.Line, x, y, x2, y2))
        End Sub

        ' A missing or unreadable file puts nothing on the page and leaves a height of 0.
        Public Sub Picture(x As Double, y As Double, x2 As Double, y2 As Double, FileName As String)
            Dim img As Image
            Try
                Using ms As New MemoryStream(File.ReadAllBytes(FileName)), src = Image.FromStream(ms)
                    img = New Bitmap(src)
                End Using
            Catch ex As Exception
                _height = 0
                Return
            End Try
            Dim it = NewItem(Kind.Picture, x, y, x2, y2)
            it.Image = img
            it.Align = TextAlignment.Left
            If y2 = VFREE Then it.Y2 = y + (x2 - x) * img.Height / img.Width
            Add(it)
        End Sub

        ' Drawn as a framed box with the code text; no bars are encoded.
        Public Sub Barcode(x As Double, y As Double, x2 As Double, y2 As Double, Typ As BarcodeType, Code As String, AddCode As String)
            Dim it = NewItem(Kind.Barcode, x, y, x2, y2)
            it.Text = Trim(Code & " " & AddCode)
            it.Align = TextAlignment.Center
            Add(it)
        End Sub

        ' Font sized for s pixels per cm.
        Private Shared Function MakeFont(it As Item, s As Double) As Font
            Return New Font(it.FontName, CSng(Math.Max(it.FontSize, 1) / 72 * 2.54 * s), it.Style, GraphicsUnit.Pixel)
        End Function

        Private Shared Function MakeFormat(it As Item) As StringFormat
            Dim sf As New StringFormat With {.FormatFlags = StringFormatFlags.NoClip}
            Select Case it.Align
                Case TextAlignment.Right : sf.Alignment = StringAlignment.Far
                Case TextAlignment.Center : sf.Alignment = StringAlignment.Center
            End Select
            Return sf
        End Function

        ' Height in cm that the text needs at the box width, measured at 100 px per cm.
        Private Shared Function MeasureHeight(it As Item) As Double
            Const s As Double = 100
            Dim t = If(it.Text = "", " ", it.Text)
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp), f = MakeFont(it, s), sf = MakeFormat(it)
                g.PageUnit = GraphicsUnit.Pixel
                Dim w = CSng(Math.Max(it.X2 - it.X, 0) * s)
                Return g.MeasureString(t, f, New SizeF(If(w > 0, w, 100000.0F), 1000000.0F), sf).Height / s
            End Using
        End Function

        ' Draws one page with its top left corner at (ox, oy), s pixels per cm.
        Private Sub Render(g As Graphics, page As List(Of Item), ox As Double, oy As Double, s As Double)
            For Each it In page
                Dim r As New RectangleF(CSng(ox + it.X * s), CSng(oy + it.Y * s), CSng((it.X2 - it.X) * s), CSng((it.Y2 - it.Y) * s))
                Using pen As New Pen(Color.Black, CSng(Math.Max(it.Pen, 0.01) * s))
                    Select Case it.What
                        Case Kind.Line
                            g.DrawLine(pen, r.Left, r.Top, r.Right, r.Bottom)
                        Case Kind.Picture
                            g.DrawImage(it.Image, r)
                        Case Else
                            If it.What = Kind.Barcode OrElse it.Pen > 0 Then g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)
                            Using f = MakeFont(it, s), sf = MakeFormat(it)
                                If it.What = Kind.Barcode Then sf.LineAlignment = StringAlignment.Center
                                g.DrawString(it.Text, f, Brushes.Black, r, sf)
                            End Using
                    End Select
                End Using
            Next
        End Sub

#End Region

#Region "Preview"

        Public Property ScaleMode As ScaleMode
            Get
                Return _scaleMode
            End Get
            Set(value As ScaleMode)
                _scaleMode = value
                _zoom = 0
                Invalidate()
            End Set
        End Property

        ' Zoom of the preview, 1 = real size. Reads the zoom in effect; setting it fixes the zoom
        ' until ScaleMode is set again.
        Public Property PreviewScale As Double
            Get
                Return PxPerCm() / ScreenPxPerCm
            End Get
            Set(value As Double)
                _zoom = value
                Invalidate()
            End Set
        End Property

        Private Function PxPerCm() As Double
            If _zoom > 0 Then Return _zoom * ScreenPxPerCm
            Dim w = (ClientSize.Width - _scroll.Width - 2 * Gap) / _pageWidth
            Dim h = (ClientSize.Height - 2 * Gap) / _pageHeight
            Return Math.Max(If(_scaleMode = ScaleMode.FullPage, Math.Min(w, h), w), 1)
        End Function

        ' A control that sits in no window shows the document in a preview window of its own, as
        ' the engine's own preview window does; the window is modal and the control leaves it on
        ' closing.
        Public Sub Preview()
            _scroll.Value = 0
            Visible = True
            Invalidate()
            If Parent IsNot Nothing Then Return
            Using w As New PreviewWindow With {.Text = If(Text <> "", Text, "Vorschau")}
                Dim d = Dock
                Dock = DockStyle.Fill
                w.Controls.Add(Me)
                w.ShowDialog()
                w.Controls.Remove(Me)
                Dock = d
            End Using
        End Sub

        Private Class PreviewWindow
            Inherits Form

            Public Sub New()
                Size = New Size(900, 1000)
                StartPosition = FormStartPosition.CenterScreen
                ShowInTaskbar = False
            End Sub
        End Class

        Public Sub PerformAutoScale()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(Color.DimGray)
            If Not _open Then Return
            e.Graphics.PageUnit = GraphicsUnit.Pixel
            Dim s = PxPerCm()
            Dim pw = _pageWidth * s
            Dim total = CInt(_heights.Sum() * s + _pages.Count * Gap + Gap)
            _scroll.Visible = total > ClientSize.Height
            _scroll.LargeChange = Math.Max(ClientSize.Height, 1)
            _scroll.SmallChange = 40
            _scroll.Maximum = Math.Max(total, 1)
            Dim ox = Math.Max((ClientSize.Width - _scroll.Width - pw) / 2, Gap)
            Dim oy As Double = Gap - If(_scroll.Visible, _scroll.Value, 0)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For n = 0 To _pages.Count - 1
                Dim page = _pages(n), ph = _heights(n) * s
                e.Graphics.FillRectangle(Brushes.White, CSng(ox), CSng(oy), CSng(pw), CSng(ph))
                e.Graphics.SetClip(New RectangleF(CSng(ox), CSng(oy), CSng(pw), CSng(ph)))
                Render(e.Graphics, page, ox, oy, s)
                e.Graphics.ResetClip()
                oy += ph + Gap
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If _scroll.Visible Then
                _scroll.Value = Math.Max(0, Math.Min(_scroll.Value - e.Delta, _scroll.Maximum - _scroll.LargeChange + 1))
            End If
            MyBase.OnMouseWheel(e)
        End Sub

        ' View settings of the original viewer; they are kept and otherwise have no effect.
        Public Property ExternalWindow As Boolean
        Public Property Rulers As Boolean
        Public Property ToolBar As Boolean
        Public Property StatusBar As Boolean
        Public Property PageScroller As Boolean
        Public Property GridVisible As Boolean
        Public Property StatusText As String
        Public Property BorderStyle As System.Windows.Forms.BorderStyle
        Public Property tbOpen As Boolean
        Public Property tbSave As Boolean
        Public Property tbPrint As Boolean
        Public Property tbPrintSetup As Boolean
        Public Property tbScale As Boolean
        Public Property tbGrid As Boolean
        Public Property tbHelp As Boolean
        Public Property tbAbout As Boolean
        Public Property tbClose As Boolean
        Public Property tbNavigate As Boolean
        Public Property tbMail As Boolean

#End Region

#Region "Printer and output"

        ' Printer name; empty means the default printer.
        Public Property Device As String = ""
        Public Property DevCopies As Integer = 1

        Private Function Settings() As PrinterSettings
            Dim ps As New PrinterSettings
            If Device <> "" Then ps.PrinterName = Device
            Return ps
        End Function

        ' Paper of the printer in cm (width, height), or Nothing if there is no such printer.
        Private Function PrinterPaper() As Double()
            Try
                Dim ps = Settings()
                If Not ps.IsValid Then Return Nothing
                Dim p = ps.DefaultPageSettings.PaperSize
                Return {p.Width * 2.54 / 100, p.Height * 2.54 / 100}
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ' Height in cm of the paper the printer is set to (0 if the printer is unknown).
        Public ReadOnly Property DevPhysPageHeight As Double
            Get
                Dim p = PrinterPaper()
                Return If(p Is Nothing, 0, p(1))
            End Get
        End Property

        ' Setting DevPaperFormat or DevPaperWidth/DevPaperHeight asks for that paper when printing;
        ' unset, they read the printer's paper.
        Public Property DevPaperFormat As PageFormat
            Get
                Return _devFormat
            End Get
            Set(value As PageFormat)
                _devFormat = value
                If value = PageFormat.A4 Then
                    _devWidth = 21
                    _devHeight = 29.7
                End If
            End Set
        End Property

        Public Property DevPaperWidth As Double
            Get
                If _devWidth > 0 Then Return _devWidth
                Dim p = PrinterPaper()
                Return If(p Is Nothing, 0, p(0))
            End Get
            Set(value As Double)
                _devWidth = value
            End Set
        End Property

        Public Property DevPaperHeight As Double
            Get
                If _devHeight > 0 Then Return _devHeight
                Dim p = PrinterPaper()
                Return If(p Is Nothing, 0, p(1))
            End Get
            Set(value As Double)
                _devHeight = value
            End Set
        End Property

        ' Moves everything on the printed paper by x, y cm (not the preview).
        Public Sub SetPrintOffset(x As Double, y As Double)
            _offX = x
            _offY = y
        End Sub

        ' Prints all pages to Device, DevCopies times. A requested paper is cut to the page
        ' height, as a receipt roll is. Returns False if nothing could be printed.
        Public Function PrintDoc(WithSetup As Boolean) As Boolean
            If Not _open Then Return False
            Try
                Using pd As New PrintDocument
                    pd.PrinterSettings = Settings()
                    If WithSetup Then
                        Using dlg As New PrintDialog With {.PrinterSettings = pd.PrinterSettings}
                            If dlg.ShowDialog() <> DialogResult.OK Then Return False
                        End Using
                    End If
                    pd.DocumentName = If(Text <> "", Text, "VPE")
                    If _devWidth > 0 And _devHeight > 0 Then
                        pd.DefaultPageSettings.PaperSize = New PaperSize("Custom", CInt(_devWidth / 2.54 * 100), CInt(Math.Min(_devHeight, _heights.Max()) / 2.54 * 100))
                    End If
                    pd.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                    Dim n As Integer
                    AddHandler pd.BeginPrint, Sub() n = 0
                    AddHandler pd.PrintPage,
                        Sub(sender As Object, e As PrintPageEventArgs)
                            ' The page goes onto the paper as a bitmap, placed in points: Mono
                            ' misplaces and misscales text drawn on a printer directly.
                            Const pt As Double = 72 / 2.54
                            Using bmp = PageBitmap(n)
                                e.Graphics.PageUnit = GraphicsUnit.Point
                                e.Graphics.DrawImage(bmp, CSng(_offX * pt), CSng(_offY * pt), CSng(bmp.Width / BitmapPxPerCm * pt), CSng(bmp.Height / BitmapPxPerCm * pt))
                            End Using
                            n += 1
                            e.HasMorePages = n < _pages.Count
                        End Sub
                    For i = 1 To Math.Max(DevCopies, 1)
                        pd.Print()
                    Next
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Const BitmapPxPerCm As Double = 200 / 2.54

        ' Page n drawn into a 200 dpi bitmap.
        Private Function PageBitmap(n As Integer) As Bitmap
            Dim bmp As New Bitmap(CInt(_pageWidth * BitmapPxPerCm) + 1, CInt(_heights(n) * BitmapPxPerCm) + 1)
            bmp.SetResolution(200, 200)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                Render(g, _pages(n), 0, 0, BitmapPxPerCm)
            End Using
            Return bmp
        End Function

        ' Writes the document to FileName, which stays open: a name ending in .pdf gets a PDF whose
        ' pages have the document's page sizes and show the pages as pictures; any other name gets
        ' the text page by page (a plain text dump). Boxes that start at the same height are
        ' written on one line, ordered by where their text sits (left edge, right edge or middle,
        ' after the alignment).
        Public Function WriteDoc(FileName As String) As Boolean
            If Not _open Then Return False
            If FileName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase) Then Return WritePdf(FileName)
            Dim sb As New System.Text.StringBuilder
            For p = 0 To _pages.Count - 1
                sb.AppendLine("--- Page " & (p + 1) & " ---")
                Dim rows = _pages(p).Where(Function(i) i.What <> Kind.Line).
                    GroupBy(Function(i) Math.Round(i.Y, 2)).OrderBy(Function(r) r.Key)
                For Each row In rows
                    sb.AppendLine(String.Join("  ", row.OrderBy(Function(i) If(i.Align = TextAlignment.Left, i.X, If(i.Align = TextAlignment.Right, i.X2, (i.X + i.X2) / 2))).Select(
                        Function(i) If(i.What = Kind.Picture, "[picture]", i.Text))))
                Next
            Next
            Try
                File.WriteAllText(FileName, sb.ToString())
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Function WritePdf(FileName As String) As Boolean
            Try
                Using doc As New PdfDocument
                    For n = 0 To _pages.Count - 1
                        Dim page = doc.AddPage()
                        page.Width = XUnit.FromCentimeter(_pageWidth)
                        page.Height = XUnit.FromCentimeter(_heights(n))
                        Using bmp = PageBitmap(n), png As New MemoryStream
                            bmp.Save(png, Imaging.ImageFormat.Png)
                            png.Position = 0
                            Using g = XGraphics.FromPdfPage(page), img = XImage.FromStream(png)
                                g.DrawImage(img, 0, 0, page.Width.Point, page.Height.Point)
                            End Using
                        End Using
                    Next
                    doc.Save(FileName)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

    End Class

End Namespace
