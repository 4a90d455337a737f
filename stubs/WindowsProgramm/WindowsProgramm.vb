' Stand-in for the Windows programs that ObsaLio carries as resources and starts: the on-screen
' keyboard (Tastatur.exe beside the program), the remote-support client ("AnyDesk Fernwartung.exe"
' on the desktop) and the setup that the update downloads (_ObsaLioSetup.exe). These are not
' rebuilt; this program only says that it was started, with its path and arguments, and exits 0.
Module WindowsProgramm

    Function Main(args As String()) As Integer
        Console.WriteLine("Stand-in for a Windows program, started as " & Reflection.Assembly.GetEntryAssembly().Location & " " & String.Join(" ", args))
        Return 0
    End Function

End Module
