' Draws a demo-version notice between two horizontal rules on a VPE report, moving a vertical
' cursor down past each element and returning the new position.
Imports Microsoft.VisualBasic.FileIO
Imports IDEALSoftware.VpeEnhanced
Imports System.Drawing.Printing
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports System.Web

Partial Module mdl_vpe
    ''' <summary>
    ''' The returned position is RenderH plus 1.2 plus the notice box height, so later output
    ''' continues below the notice.
    ''' </summary>
    Public Function DruckeDemoAndruck(ByVal rep As IDEALSoftware.VpeEnhanced.VpeControl, ByVal RenderH As Double) As Double
        RenderH += 0.5
        rep.Line(0, RenderH, 7.2, RenderH)

        RenderH += 0.1
        rep.WriteBox(0, RenderH, 7.2, VpeControl.VFREE, "# DEMOVERSION - BELEG UNGÜLTIG #")
        ' VFREE lets the box height follow the text, and nHeight reads back that height.
        RenderH = RenderH + rep.nHeight

        RenderH += 0.1

        rep.Line(0, RenderH, 7.2, RenderH)

        RenderH += 0.5

        Return RenderH
    End Function
End Module
