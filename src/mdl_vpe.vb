' Builds an invoice document in a VPE report control, either as an A4 page or as an 80 mm receipt
' strip. ErstelleRechnung refuses a printer named "Standard", closes any open document, optionally
' docks the control in a panel, sets up the toolbar and opens a new document. It then sets the
' device and copy count and passes the control to the A4 or receipt layout routine, picked by the
' form name. OldPreviewScaleMode keeps its value between calls. Under Option Compare Text, the
' printer and form-name checks ignore case, so "a4" also selects the A4 branch.
Option Compare Text

Partial Module mdl_vpe
    ''' <summary>
    ''' Zero means no preview scale is stored; a nonzero value is kept until a page-width preview
    ''' resets it.
    ''' </summary>
    Public OldPreviewScaleMode As Double
    Private Seitenzaehler As Integer
    Private IstLetzteSeite As Boolean
    Private _bedienersummeBar As Double
    Private RenderHoehe As Double = 0

    ''' <summary>
    ''' The operator number argument is not used, so every index reads and writes the same single
    ''' stored sum.
    ''' </summary>
    Private Property BedienersummeBar(ByVal TempBedienerNr As Integer) As Double
        Get
            Return _bedienersummeBar
        End Get
        Set(ByVal value As Double)
            _bedienersummeBar = value
        End Set
    End Property


    Public Sub ErstelleRechnung(ByVal VPEReport As IDEALSoftware.VpeEnhanced.VpeControl, ByVal Begrenzungspanel As Panel, ByVal Formular As String, ByVal BindenAnPanel As Boolean, ByVal Drucker As String, ByVal Rechnungsdaten As DruckStructure)
        If Drucker = "Standard" Then
            MessageBox.Show("Bitte definieren Sie zuerst den Zieldrucker im Backoffice > Rechnungslayout!", "Kein Drucker definiert", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            If VPEReport.IsOpen Then
                ' The full-page preview scale is saved only when none is stored yet, so repeated
                ' calls keep the first saved value.
                If VPEReport.ScaleMode = IDEALSoftware.VpeEnhanced.ScaleMode.FullPage And OldPreviewScaleMode = 0 Then
                    OldPreviewScaleMode = VPEReport.PreviewScale
                ElseIf VPEReport.ScaleMode = IDEALSoftware.VpeEnhanced.ScaleMode.PageWidth Then
                    OldPreviewScaleMode = 0
                End If
                ' The old document must be closed before OpenDoc, so each call starts from an
                ' empty document.
                VPEReport.CloseDoc()
            End If
            If BindenAnPanel Then
                Begrenzungspanel.Controls.Add(VPEReport)
                ' Subtracting 4 from each size, together with Left and Top of 1, keeps the docked
                ' control inside the panel's edges.
                VPEReport.Width = Begrenzungspanel.Width - 4
                VPEReport.Height = Begrenzungspanel.Height - 4
            End If
            VPEReport.ExternalWindow = False
            VPEReport.Left = 1
            VPEReport.Top = 1
            VPEReport.Rulers = False
            VPEReport.ToolBar = True
            VPEReport.tbClose = False
            VPEReport.tbGrid = False
            VPEReport.tbOpen = False
            VPEReport.tbPrintSetup = True
            VPEReport.tbPrint = False
            VPEReport.tbScale = True
            VPEReport.tbSave = False
            VPEReport.tbMail = False
            VPEReport.tbHelp = False
            VPEReport.tbNavigate = False
            VPEReport.tbAbout = False
            VPEReport.StatusBar = False
            VPEReport.PageScroller = True
            VPEReport.GridVisible = False
            VPEReport.BorderStyle = BorderStyle.None
            VPEReport.Text = "RL_ObsaLio"
            VPEReport.OpenDoc()
            VPEReport.SaveFileName = "RL_ObsaLio.pdf"
            Dim RechnungsTopOffset As Double = 0
            Dim RechnungsLeftOffset As Double = 0
            VPEReport.Device = Drucker
            ' Only the horizontal offset comes from the settings; the vertical offset is always 0.
            RechnungsLeftOffset = My.Settings.RechnungsXOffset
            RechnungsTopOffset = 0
            ' A transfer (payment type 1, the one Abrechnung fills, labelled "Überweisung") gets two
            ' copies on either printer. Reprints always get one copy.
            If Zahlungsarten(1).BeschriftungAmBon = "Überweisung" And Not IstInNachdruck Then
                VPEReport.DevCopies = 2
            Else
                VPEReport.DevCopies = 1
            End If

            ' Only the first two characters choose the layout, so "A4 Standard" and "A4" both
            ' print A4. A form name matching neither case adds no content.
            Select Case Left(Formular, 2)
                Case "A4"
                    VPEReport.DevPaperFormat = IDEALSoftware.VpeEnhanced.PageFormat.A4
                    VPEReport.PageWidth = 21.0#
                    VPEReport.PageHeight = 29.7
                    VPEReport.StatusText = "A4"
                    VPEReport.PrintOptions = CType(20, IDEALSoftware.VpeEnhanced.PrintOptions)
                    VPEReport.PerformAutoScale()
                    GeneriereRechnungsdruckA4(VPEReport, Formular, RechnungsLeftOffset, RechnungsTopOffset, Rechnungsdaten)
                Case "80"
                    ' The receipt is a narrow, very tall page: 7.2 wide by 297 high. The device
                    ' paper is slightly wider, at 7.6.
                    VPEReport.PageFormat = IDEALSoftware.VpeEnhanced.PageFormat.UserDefined
                    VPEReport.PageWidth = 7.2
                    VPEReport.PageHeight = 297
                    VPEReport.DevPaperWidth = 7.6
                    VPEReport.DevPaperHeight = 297
                    VPEReport.StatusText = "80 mm Bon"
                    VPEReport.PrintOptions = CType(20, IDEALSoftware.VpeEnhanced.PrintOptions)
                    VPEReport.PerformAutoScale()
                    GeneriereRechnungsdruckBON(VPEReport, Formular, RechnungsLeftOffset, RechnungsTopOffset, Rechnungsdaten)
                    ' This check runs after generation, so it sees any page height the receipt
                    ' routine set. For example, a driver reporting a physical height of 29.7 with
                    ' a page of 297 triggers the warning.
                    If VPEReport.DevPhysPageHeight < 100 And VPEReport.PageHeight > 29.7 Then
                        MessageBox.Show("Bitte stellen Sie das Papierformat Ihres Bondruckers auf die längste Länge (meist 3276mm), damit die vollständige Rechnung gedruckt werden kann!" & vbNewLine & vbNewLine &
                        "Möglicherweise wird diese Rechnung nicht vollständig gedruckt!", "Papierformat falsch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
            End Select
            ' When the control is not docked, the document stays open in the control without a
            ' preview being shown here.
            If BindenAnPanel Then VPEReport.Preview()
        End If
    End Sub
End Module
