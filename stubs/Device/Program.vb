' Stand-in for a SWIFT weighing indicator wired to the PC: plays one indicator on its end of a
' pseudo-terminal pair until killed. Usage: SwiftDevice.exe <pty path> [--gd] [--cal-closed]
' (--gd: the bootloader reports the GigaDevice chip "AV10" instead of the Kinetis "AV00";
' --cal-closed: its calibration switch is closed, which hands protection to the software seal, so
' the program offers the seal button; the indicator stays unprotected until the seal is locked).
Module Program

    Sub Main(args As String())
        Dim device As New Indicator
        If args.Contains("--gd") Then device.Chip = "AV10"
        If args.Contains("--cal-closed") Then device.Input(999) = 9
        device.Start(args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
