' Stand-in for Bytescout.BarCode, the barcode library that mdl_QRCODE.vb (ErstelleQRCode) uses to put
' the fiscal code as a QR code on receipts and closings. It has only the members that caller uses.
' The QR code is made by the QRCoder package through its managed PNG writer (PngByteQRCode), so no
' System.Drawing or libgdiplus is needed.
Imports System.IO
Imports QRCoder

Namespace Bytescout.BarCode

    Public Enum SymbologyType
        QRCode
    End Enum

    Public Class Barcode
        Implements IDisposable

        Public Property Symbology As SymbologyType = SymbologyType.QRCode
        Public Property Value As String = ""
        ' Kept only because the caller sets them; this stand-in needs no licence.
        Public Property RegistrationKey As String
        Public Property RegistrationName As String

        ''' <summary>Writes Value as a QR code to a PNG file, 10 pixels a module.</summary>
        Public Sub SaveImage(fileName As String)
            Using Generator As New QRCodeGenerator(), Daten = Generator.CreateQrCode(If(Value, ""), QRCodeGenerator.ECCLevel.M)
                File.WriteAllBytes(fileName, New PngByteQRCode(Daten).GetGraphic(10))
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
