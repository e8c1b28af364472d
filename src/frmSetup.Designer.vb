<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblComPort = New System.Windows.Forms.Label
        Me.comboComPort = New System.Windows.Forms.ComboBox
        Me.butConfig = New System.Windows.Forms.Button
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblComPort
        '
        Me.lblComPort.AutoSize = True
        Me.lblComPort.Location = New System.Drawing.Point(14, 20)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(53, 13)
        Me.lblComPort.TabIndex = 0
        Me.lblComPort.Text = "COM Port"
        '
        'comboComPort
        '
        Me.comboComPort.FormattingEnabled = True
        Me.comboComPort.Location = New System.Drawing.Point(109, 17)
        Me.comboComPort.Name = "comboComPort"
        Me.comboComPort.Size = New System.Drawing.Size(50, 21)
        Me.comboComPort.TabIndex = 1
        '
        'butConfig
        '
        Me.butConfig.Location = New System.Drawing.Point(14, 54)
        Me.butConfig.Name = "butConfig"
        Me.butConfig.Size = New System.Drawing.Size(145, 26)
        Me.butConfig.TabIndex = 2
        Me.butConfig.Text = "Hardware Configuration"
        Me.butConfig.UseVisualStyleBackColor = True
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(14, 96)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(70, 26)
        Me.butOK.TabIndex = 3
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(89, 96)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(70, 26)
        Me.butCancel.TabIndex = 4
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'frmSetup
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(173, 136)
        Me.Controls.Add(Me.lblComPort)
        Me.Controls.Add(Me.comboComPort)
        Me.Controls.Add(Me.butConfig)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EltaFen Focuser Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents comboComPort As System.Windows.Forms.ComboBox
    Friend WithEvents butConfig As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
End Class
