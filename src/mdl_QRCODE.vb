''' <summary>
''' Saves the given text as a QR code image file using the Bytescout barcode component, then checks
''' up to 50 times whether the file exists, calling Warte(0.1) between checks. The barcode object is
''' disposed in Finally, even if saving throws.
''' </summary>
Module mdl_QRCODE
    Public QRImage As System.Drawing.Bitmap
    Public Sub ErstelleQRCode(ByVal QRText As String, ByVal QRImageDestFile As String)
        Dim bc As New Bytescout.BarCode.Barcode
        bc.Symbology = Bytescout.BarCode.SymbologyType.QRCode
        bc.Value = QRText
        bc.RegistrationKey = "YOUR_REGISTRATION_KEY"         'Enter your registration key here
        bc.RegistrationName = "info@company.example"          'Enter your registered name here
        Try
            bc.SaveImage(QRImageDestFile)
            Dim k As Integer = 0
            Do While ((Not System.IO.File.Exists(QRImageDestFile) And k < 50))
                k = k + 1
                Warte(0.1)
            Loop

        Finally
            bc.Dispose()
        End Try

    End Sub


End Module
