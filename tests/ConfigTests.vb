Public Class ConfigTests
    Private ReadOnly m_driver As IFocuser = New Focuser()

    ''' <summary>
    ''' Links anew, so that the driver reads all its settings back from the focuser.
    ''' </summary>
    Private Sub Relink()
        m_driver.Link = False
        m_driver.Link = True
    End Sub

    <Fact>
    Public Sub SavedParametersReachTheFocuser()
        Using New StandIn(51, 500, 1000, "20")
            m_driver.Link = True
            Using config As New frmConfig()
                config.Show()
                config.comboStepSize.SelectedIndex = 1
                config.comboBacklash.SelectedIndex = 5
                config.radRev.Checked = True
                config.butSaveParam.PerformClick()
                Assert.Equal("250", config.txtCurPos.Text)
                Assert.Equal("500", config.txtMaxPos.Text)
                config.Close()
            End Using
            Relink()
            Assert.Equal(2.0, m_driver.StepSize)
            Assert.Equal(250, m_driver.Position)
            Assert.Equal(500, m_driver.MaxStep)
            Assert.Equal(5, CodeModule.Backlash)
            Assert.Equal(1, CodeModule.Direction)
        End Using
    End Sub

    <Fact>
    Public Sub SavedTemperatureTrackingReachesTheFocuser()
        Using New StandIn(52, 500, 1000, "20")
            m_driver.Link = True
            Using config As New frmConfig()
                config.Show()
                config.radActive2.Checked = True
                config.txtSlope1.Text = "2.5"
                config.txtSlope2.Text = "1.5"
                config.radRev1.Checked = True
                config.radRev2.Checked = True
                config.txtDead1.Text = "40"
                config.txtDead2.Text = "60"
                config.txtPeriod1.Text = "0.5"
                config.txtPeriod2.Text = "12.5"
                config.butSaveTemp.PerformClick()
                config.Close()
            End Using
            Relink()
            Assert.Equal(2, CodeModule.TempSlopeSelected)
            ' Slopes and periods come back as whole tenths: 2.5 is kept as 25, and 12.5 as 125.
            Assert.Equal(25, CodeModule.TempSlope1)
            Assert.Equal(15, CodeModule.TempSlope2)
            Assert.Equal(1, CodeModule.TempSlope1Dir)
            Assert.Equal(1, CodeModule.TempSlope2Dir)
            Assert.Equal(40, CodeModule.TempSlope1Deadband)
            Assert.Equal(60, CodeModule.TempSlope2Deadband)
            Assert.Equal(5, CodeModule.TempPeriod1)
            Assert.Equal(125, CodeModule.TempPeriod2)
        End Using
    End Sub
End Class
