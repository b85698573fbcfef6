' Stand-in for the emulator, a host program that can't be had here. The launcher starts it
' as it would start the emulator; it writes the arguments it was given, one a line, to
' cemu.log beside itself, and keeps running until it is ended.
Module Emulator

    Sub Main(args As String())
        Dim self As String = Process.GetCurrentProcess().MainModule.FileName
        IO.File.WriteAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(self), "cemu.log"), args)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
