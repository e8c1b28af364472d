Public Class frmSetup

    ''' <summary>
    ''' The saved port is shown as the number that ConnectFocuser parses with Val. The hardware
    ''' configuration talks to the focuser as it loads, so its button is enabled only while connected.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        For i = 1 To 16
            comboComPort.Items.Add(i)
        Next
        CommonModule.ReadFile()
        comboComPort.Text = ComStr
        butConfig.Enabled = MyFocuserIsConnected
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ComStr = comboComPort.Text
        CommonModule.WriteFile()
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub butConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfig.Click
        Dim frm As New frmConfig()
        frm.ShowDialog()
    End Sub

End Class
