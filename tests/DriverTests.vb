Public Class DriverTests
    Private ReadOnly m_driver As IFocuser = New Focuser()

    <Fact>
    Public Sub SetupDialogChoosesThePortThatLinkOpens()
        Using New StandIn(41, 500, 1000, "20")
            m_driver.Link = True
            Assert.True(m_driver.Link)
            Assert.Equal(41, CodeModule.m_serial.Port)
        End Using
        Using dlg As New frmSetup()
            dlg.Show()
            Assert.Equal("41", dlg.comboComPort.Text)
            dlg.comboComPort.Text = "42"
            dlg.butCancel.PerformClick()
        End Using
        CommonModule.ReadFile()
        Assert.Equal("41", CommonModule.ComStr)
    End Sub

    <Fact>
    Public Sub RegistrationWritesAndRemovesTheDriverEntry()
        Const key As String = "Software\ASCOM\Focuser Drivers\ASCOM.BradeBex.Focuser"
        Focuser.RegisterASCOM(GetType(Focuser))
        Assert.Equal("EltaFen Focuser 2", Registry.CurrentUser.OpenSubKey(key).GetValue(""))
        Focuser.UnregisterASCOM(GetType(Focuser))
        Assert.Null(Registry.CurrentUser.OpenSubKey(key))
    End Sub
End Class
