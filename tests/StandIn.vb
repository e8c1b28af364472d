''' <summary>
''' Starts the focuser stand-in on serial port COM&lt;port&gt; as the README does, and chooses that port in
''' the setup dialog, so that the driver connects to it as a user's driver would.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Private ReadOnly m_port As Integer
    Private ReadOnly m_socat As Process

    Public Sub New(ByVal port As Integer, ByVal startPosition As Integer, ByVal travel As Integer, ByVal temperature As String)
        m_port = port
        Dim program As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/focuser/bin/Debug/net48/focuser.exe")
        m_socat = Process.Start("socat", "pty,raw,echo=0,link=COM" & port & " ""EXEC:mono " & program & " " & startPosition & " " & travel & " " & temperature & """")
        Do Until File.Exists("COM" & port)
            Thread.Sleep(50)
        Loop
        ' The driver unlinks, so that its next link opens the port chosen below.
        Dim driver As New Focuser()
        driver.Link = False
        Using dlg As New frmSetup()
            dlg.Show()
            dlg.comboComPort.Text = port.ToString()
            dlg.butOK.PerformClick()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_socat.Kill()
        m_socat.WaitForExit()
        File.Delete("COM" & m_port)
    End Sub
End Class
