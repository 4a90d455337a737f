' Closes an A4 report page by printing the page number and a continuation note just below the
' render height, then breaks the page.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ObsaLio.mdl_Hauptmodul
Imports IDEALSoftware.VpeEnhanced
Imports System.Drawing.Drawing2D

Partial Module mdl_vpe

    Function DruckeA4SeitenUmbruch(VPEREPORT As VpeControl, Rand_Links As Double, RenderHoehe As Double) As Double
        'Seitenzahl
        VPEREPORT.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
        ' Both boxes share one position and width; only the alignment differs, so page number and
        ' note sit on one line.
        VPEREPORT.WriteBox(Rand_Links, RenderHoehe + 0.4, 19, VpeControl.VFREE, "Seite " & Seitennummer.ToString)
        VPEREPORT.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
        VPEREPORT.WriteBox(Rand_Links, RenderHoehe + 0.4, 19, VpeControl.VFREE, "Fortsetzung nächste Seite >>>>")

        VPEREPORT.PageBreak()
        ' Increment after the break so the new page carries the next number.
        Seitennummer = Seitennummer + 1

        ' Fixed value, independent of the inputs.
        Return 1.5
    End Function
End Module
