' Opens a cash drawer by one of two routes. One sends a short raw byte sequence to a Windows
' printer through the spooler functions declared here. The other writes control characters to a
' serial port. OeffneKassenlade picks the route from settings: type 0 calls OpenCashDrawer with
' the configured printer, type 1 opens the configured port and hands it to SchreibeKassenlade,
' which closes it again, and any other type does nothing.
Option Compare Text
Module mdlprint
    ''' <summary>
    ''' Sequential Unicode layout with three wide-string pointers matches the level-1 document info
    ''' that StartDocPrinterW expects.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Unicode)>
    Structure DOCINFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> Public pDocName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> Public pOutputFile As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> Public pDataType As String
    End Structure

    ''' <summary>
    ''' Passing 0 for printerDefaults sends a null pointer, so the printer is opened with default
    ''' access.
    ''' </summary>
    Public Declare Unicode Function OpenPrinter Lib "winspool.drv" Alias "OpenPrinterW" (ByVal printerName As String, ByRef hPrinter As IntPtr, ByVal printerDefaults As Integer) As Boolean
    Public Declare Unicode Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean

    'The StartDocPrinter function notifies the spooler that a document is about to be spooled.
    Public Declare Unicode Function StartDocPrinter Lib "winspool.drv" Alias "StartDocPrinterW" (ByVal hPrinter As IntPtr, ByVal level As Integer, ByRef documentInfo As DOCINFO) As Boolean

    'The EndDocPrinter function ends a print job, notifying the spooler.
    Public Declare Unicode Function EndDocPrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean

    'The StartPagePrinter function notifies the spooler that the application is beginning a new page.
    Public Declare Unicode Function StartPagePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean

    'The EndPagePrinter function notifies the spooler that the application is ending a page.
    Public Declare Unicode Function EndPagePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean

    'The WritePrinter function writes data to the spooler during a print job.
    Public Declare Unicode Function WritePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal buffer As IntPtr, ByVal bufferLength As Integer, ByRef bytesWritten As Integer) As Boolean

    Public Function OpenCashDrawer(ByVal printerName As String) As Boolean
        Dim Output As Boolean
        Dim printerString As String = ChrW(27) & "p0@@"
        Dim hPrinter As IntPtr
        Dim documentInfo As New DOCINFO()
        Dim pUnmanagedBytes As IntPtr
        Dim szTotalSize As Integer
        ' The string is marshalled as ANSI, one byte per character, so the character count equals
        ' the number of bytes written.
        szTotalSize = printerString.Length
        pUnmanagedBytes = System.Runtime.InteropServices.Marshal.StringToCoTaskMemAnsi(printerString)
        'Ab jetzt können wir mit rohen Drucken fortfahren
        documentInfo.pDocName = "OpenDrawer"
        ' The "RAW" data type makes the spooler pass the bytes to the printer unchanged, without
        ' driver rendering.
        documentInfo.pDataType = "RAW"
        Dim dwWritten As Integer
        Try
            'Drucker öffnen
            OpenPrinter(printerName, hPrinter, 0)
            StartDocPrinter(hPrinter, 1, documentInfo)
            StartPagePrinter(hPrinter)
            WritePrinter(hPrinter, pUnmanagedBytes, szTotalSize, dwWritten)
            EndPagePrinter(hPrinter)
            EndDocPrinter(hPrinter)
            ClosePrinter(hPrinter)
            Output = True
        Catch ex As Exception
            Output = False
        Finally
            ' Frees the unmanaged buffer from StringToCoTaskMemAnsi on every path, including when
            ' a spooler call throws.
            System.Runtime.InteropServices.Marshal.FreeCoTaskMem(pUnmanagedBytes)
        End Try
        Return Output
    End Function

    Public Sub OeffneKassenlade()
        If My.Settings.KassenLadeAktiv = False Then Exit Sub
        Select Case My.Settings.KassenLadeTyp
            Case 0  'Drucker
                If My.Settings.KassenLadeDrucker = "" Then Exit Sub

                OpenCashDrawer(My.Settings.KassenLadeDrucker)
                'Beim Win2k gibt es so eine Art "ESC p 0 25 250"

            Case 1  'Drucker
                If My.Settings.KassenLadePort = "" Then Exit Sub
                Dim sport As System.IO.Ports.SerialPort = New System.IO.Ports.SerialPort
                sport.PortName = My.Settings.KassenLadePort
                ' The port is set to 9600 baud, no parity, 8 data bits and 1 stop bit.
                sport.BaudRate = 9600
                sport.Parity = System.IO.Ports.Parity.None
                sport.DataBits = 8
                sport.StopBits = System.IO.Ports.StopBits.One
                ' On Error Resume Next turns a failed Open, such as a wrong or busy port, into an
                ' Err.Number check. On Error GoTo 0 restores normal exceptions before writing.
                On Error Resume Next
                If sport.IsOpen = False Then
                    sport.Open()
                End If
                If Err.Number Then
                    MessageBox.Show("Fehler beim Öffnen des Kassenladenanschlusses an " & My.Settings.KassenLadePort, "Konfigurationsfehler!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    On Error GoTo 0
                    SchreibeKassenlade(sport)    'Control-7
                End If

            Case Else

        End Select
    End Sub

    Private Sub SchreibeKassenlade(ByVal sport As System.IO.Ports.SerialPort)
        Try
            ' WriteLine appends the port's NewLine after BEL and CR. Finally closes the port even
            ' when the write throws.
            sport.WriteLine(Convert.ToChar(7) & Convert.ToChar(13))    'Control-7
        Finally
            sport.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sends the same printer sequence as the cash drawer, with no separate beep command.
    ''' </summary>
    Public Sub Piepser(ByVal printerName As String)
        OpenCashDrawer(printerName)
    End Sub


End Module
