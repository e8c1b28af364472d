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
            ' Cancel discards the edited port, so rereading the saved settings below still gives
            ' 41.
            dlg.butCancel.PerformClick()
        End Using
        CommonModule.ReadFile()
        Assert.Equal("41", CommonModule.ComStr)
    End Sub

    <Fact>
    Public Sub RegistrationWritesAndRemovesTheDriverEntry()
        Const key As String = "Software\ASCOM\Focuser Drivers\ASCOM.BradeBex.Focuser"
        Focuser.RegisterASCOM(GetType(Focuser))
        ' Profile keeps the description as the key's default value, under the Focuser device type.
        Assert.Equal("EltaFen Focuser 2", Registry.CurrentUser.OpenSubKey(key).GetValue(""))
        Focuser.UnregisterASCOM(GetType(Focuser))
        Assert.Null(Registry.CurrentUser.OpenSubKey(key))
    End Sub

    <Fact>
    Public Sub LinkReadsTheFocusersSettingsClosesOnFalseAndFailsWithNoFocuser()
        Using New StandIn(43, 500, 1000, "20")
            m_driver.Link = False
            Assert.False(m_driver.Link)
            m_driver.Link = True
            Assert.True(m_driver.Absolute)
            Assert.Equal(500, m_driver.Position)
            Assert.Equal(1000, m_driver.MaxStep)
            Assert.Equal(1000, m_driver.MaxIncrement)
            Assert.Equal(1.0, m_driver.StepSize)
            m_driver.Link = False
            Assert.False(m_driver.Link)
            Assert.False(CodeModule.m_serial.Connected)
            m_driver.Link = True
            Assert.True(m_driver.Link)
        End Using
        ' Started and at once disposed, so port 44 stays saved as the chosen port but its device
        ' file is gone, and the next link must fail and leave Link false.
        Using New StandIn(44, 500, 1000, "20")
        End Using
        Assert.ThrowsAny(Of Exception)(Sub() m_driver.Link = True)
        Assert.False(m_driver.Link)
    End Sub

    <Fact>
    Public Sub MoveGoesToItsTargetWithinTheTravel()
        Using New StandIn(45, 500, 1000, "20")
            m_driver.Link = True
            m_driver.Move(800)
            Assert.Equal(800, m_driver.Position)
            m_driver.Move(700)
            Assert.Equal(700, m_driver.Position)
            m_driver.Move(1200)
            Assert.Equal(1000, m_driver.Position)
            m_driver.Move(-5)
            Assert.Equal(0, m_driver.Position)
            Assert.False(m_driver.IsMoving)
        End Using
    End Sub

    <Fact>
    Public Sub MoveIsRefusedWhileTempCompIsOn()
        Using New StandIn(46, 500, 1000, "20")
            m_driver.Link = True
            m_driver.TempComp = True
            Assert.Throws(Of ASCOM.InvalidOperationException)(Sub() m_driver.Move(600))
            m_driver.TempComp = False
            Assert.Equal(500, m_driver.Position)
        End Using
    End Sub

    <Fact>
    Public Sub HaltStopsAMoveShortOfItsTarget()
        Using New StandIn(47, 0, 1000, "20")
            m_driver.Link = True
            Dim mover As New Thread(Sub() m_driver.Move(1000))
            mover.Start()
            Thread.Sleep(300)
            Assert.True(m_driver.IsMoving)
            m_driver.Halt()
            mover.Join()
            Assert.False(m_driver.IsMoving)
            Assert.InRange(m_driver.Position, 1, 999)
        End Using
    End Sub

    <Fact>
    Public Sub TemperatureIsDecodedOrNotImplemented()
        Using New StandIn(48, 500, 1000, "22.5")
            m_driver.Link = True
            Assert.Equal(22.5, m_driver.Temperature)
        End Using
        ' -5 °C is sent as -10 half degrees in 16 bits, which is 65526, and the driver must read
        ' that back as -5.0.
        Using New StandIn(49, 500, 1000, "-5")
            m_driver.Link = True
            Assert.Equal(-5.0, m_driver.Temperature)
        End Using
        Using New StandIn(50, 500, 1000, "none")
            m_driver.Link = True
            Assert.Throws(Of ASCOM.PropertyNotImplementedException)(Function() m_driver.Temperature)
        End Using
    End Sub
End Class
