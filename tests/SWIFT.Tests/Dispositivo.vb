Imports System.IO
Imports SwiftDevice

''' <summary>
''' The indicator's stand-in, run in this process on the pseudo-terminal that stubs/with-device.sh
''' made; the program opens the other end as "COM1" from the same folder.
''' </summary>
Public Module Dispositivo

    Private m_Equipo As Indicator

    ''' <summary>The stand-in, restored to its initial state but in remote mode, so that Connect
    ''' takes the direct slave-113 path; the tests of the PIN search clear Remote.</summary>
    Public Function Equipo() As Indicator
        If m_Equipo Is Nothing Then
            Dim pty As String = Environment.GetEnvironmentVariable("SWIFT_DEVICE_PTY")
            Assert.False(String.IsNullOrEmpty(pty), "run the tests through stubs/with-device.sh")
            Environment.CurrentDirectory = Path.GetDirectoryName(pty)
            m_Equipo = New Indicator
            m_Equipo.Start(pty)
        End If
        ' A form closed by the previous test may still be sending the device its reset.
        Threading.Thread.Sleep(300)
        m_Equipo.Reset()
        m_Equipo.Remote = True
        SWIFT.My.MySettings.Default.Puerto = "1"
        SWIFT.My.MySettings.Default.PuertoBL = "1"
        Return m_Equipo
    End Function

End Module
