' Stand-in for a SWIFT weighing indicator wired to the PC: plays one indicator on its end of a
' pseudo-terminal pair until killed. Usage: SwiftDevice.exe <pty path> [--gd]
' (--gd: the bootloader reports the GigaDevice chip "AV10" instead of the Kinetis "AV00").
Module Program

    Sub Main(args As String())
        Dim device As New Indicator
        If args.Contains("--gd") Then device.Chip = "AV10"
        device.Start(args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
