<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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
        Me.lblStepSize = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.radNor = New System.Windows.Forms.RadioButton
        Me.radRev = New System.Windows.Forms.RadioButton
        Me.comboBacklash = New System.Windows.Forms.ComboBox
        Me.comboStepSize = New System.Windows.Forms.ComboBox
        Me.butSaveParam = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCurPos = New System.Windows.Forms.TextBox
        Me.lblCurPos = New System.Windows.Forms.Label
        Me.butCal = New System.Windows.Forms.Button
        Me.lblMaxPos = New System.Windows.Forms.Label
        Me.txtMaxPos = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtSlope1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.butSaveTemp = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.radRev2 = New System.Windows.Forms.RadioButton
        Me.radNor2 = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.radRev1 = New System.Windows.Forms.RadioButton
        Me.radNor1 = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPeriod2 = New System.Windows.Forms.TextBox
        Me.txtPeriod1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtDead2 = New System.Windows.Forms.TextBox
        Me.txtDead1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.radActive2 = New System.Windows.Forms.RadioButton
        Me.radActive1 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSlope2 = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStepSize
        '
        Me.lblStepSize.AutoSize = True
        Me.lblStepSize.Location = New System.Drawing.Point(14, 27)
        Me.lblStepSize.Name = "lblStepSize"
        Me.lblStepSize.Size = New System.Drawing.Size(52, 13)
        Me.lblStepSize.TabIndex = 7
        Me.lblStepSize.Text = "Step Size"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Direction"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Backlash"
        '
        'radNor
        '
        Me.radNor.AutoSize = True
        Me.radNor.Location = New System.Drawing.Point(108, 58)
        Me.radNor.Name = "radNor"
        Me.radNor.Size = New System.Drawing.Size(42, 17)
        Me.radNor.TabIndex = 11
        Me.radNor.TabStop = True
        Me.radNor.Text = "Nor"
        Me.radNor.UseVisualStyleBackColor = True
        '
        'radRev
        '
        Me.radRev.AutoSize = True
        Me.radRev.Location = New System.Drawing.Point(156, 58)
        Me.radRev.Name = "radRev"
        Me.radRev.Size = New System.Drawing.Size(45, 17)
        Me.radRev.TabIndex = 12
        Me.radRev.TabStop = True
        Me.radRev.Text = "Rev"
        Me.radRev.UseVisualStyleBackColor = True
        '
        'comboBacklash
        '
        Me.comboBacklash.FormattingEnabled = True
        Me.comboBacklash.Location = New System.Drawing.Point(109, 88)
        Me.comboBacklash.Name = "comboBacklash"
        Me.comboBacklash.Size = New System.Drawing.Size(50, 21)
        Me.comboBacklash.TabIndex = 14
        '
        'comboStepSize
        '
        Me.comboStepSize.FormattingEnabled = True
        Me.comboStepSize.Location = New System.Drawing.Point(109, 24)
        Me.comboStepSize.Name = "comboStepSize"
        Me.comboStepSize.Size = New System.Drawing.Size(50, 21)
        Me.comboStepSize.TabIndex = 13
        '
        'butSaveParam
        '
        Me.butSaveParam.Location = New System.Drawing.Point(285, 84)
        Me.butSaveParam.Name = "butSaveParam"
        Me.butSaveParam.Size = New System.Drawing.Size(70, 26)
        Me.butSaveParam.TabIndex = 15
        Me.butSaveParam.Text = "Save"
        Me.butSaveParam.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(294, 410)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(70, 26)
        Me.butClose.TabIndex = 16
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCurPos)
        Me.GroupBox1.Controls.Add(Me.lblCurPos)
        Me.GroupBox1.Controls.Add(Me.butCal)
        Me.GroupBox1.Controls.Add(Me.lblMaxPos)
        Me.GroupBox1.Controls.Add(Me.txtMaxPos)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(9, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 83)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calibration"
        '
        'txtCurPos
        '
        Me.txtCurPos.Location = New System.Drawing.Point(109, 22)
        Me.txtCurPos.Name = "txtCurPos"
        Me.txtCurPos.Size = New System.Drawing.Size(50, 20)
        Me.txtCurPos.TabIndex = 0
        '
        'lblCurPos
        '
        Me.lblCurPos.AutoSize = True
        Me.lblCurPos.Location = New System.Drawing.Point(14, 25)
        Me.lblCurPos.Name = "lblCurPos"
        Me.lblCurPos.Size = New System.Drawing.Size(81, 13)
        Me.lblCurPos.TabIndex = 1
        Me.lblCurPos.Text = "Current Position"
        '
        'butCal
        '
        Me.butCal.Location = New System.Drawing.Point(285, 51)
        Me.butCal.Name = "butCal"
        Me.butCal.Size = New System.Drawing.Size(70, 24)
        Me.butCal.TabIndex = 10
        Me.butCal.Text = "Calibrate"
        Me.butCal.UseVisualStyleBackColor = True
        '
        'lblMaxPos
        '
        Me.lblMaxPos.AutoSize = True
        Me.lblMaxPos.Location = New System.Drawing.Point(14, 51)
        Me.lblMaxPos.Name = "lblMaxPos"
        Me.lblMaxPos.Size = New System.Drawing.Size(67, 13)
        Me.lblMaxPos.TabIndex = 3
        Me.lblMaxPos.Text = "Max Position"
        '
        'txtMaxPos
        '
        Me.txtMaxPos.Location = New System.Drawing.Point(109, 48)
        Me.txtMaxPos.Name = "txtMaxPos"
        Me.txtMaxPos.Size = New System.Drawing.Size(50, 20)
        Me.txtMaxPos.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.butSaveParam)
        Me.GroupBox2.Controls.Add(Me.comboBacklash)
        Me.GroupBox2.Controls.Add(Me.comboStepSize)
        Me.GroupBox2.Controls.Add(Me.radRev)
        Me.GroupBox2.Controls.Add(Me.radNor)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblStepSize)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 120)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parameters"
        '
        'txtSlope1
        '
        Me.txtSlope1.Location = New System.Drawing.Point(61, 70)
        Me.txtSlope1.Name = "txtSlope1"
        Me.txtSlope1.Size = New System.Drawing.Size(50, 20)
        Me.txtSlope1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.butSaveTemp)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtPeriod2)
        Me.GroupBox3.Controls.Add(Me.txtPeriod1)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtDead2)
        Me.GroupBox3.Controls.Add(Me.txtDead1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.radActive2)
        Me.GroupBox3.Controls.Add(Me.radActive1)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtSlope2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtSlope1)
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 221)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(368, 170)
        Me.GroupBox3.TabIndex = 22
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Temperature Tracking"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(141, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "+        -"
        '
        'butSaveTemp
        '
        Me.butSaveTemp.Location = New System.Drawing.Point(285, 132)
        Me.butSaveTemp.Name = "butSaveTemp"
        Me.butSaveTemp.Size = New System.Drawing.Size(70, 28)
        Me.butSaveTemp.TabIndex = 22
        Me.butSaveTemp.Text = "Save"
        Me.butSaveTemp.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.radRev2)
        Me.Panel2.Controls.Add(Me.radNor2)
        Me.Panel2.Location = New System.Drawing.Point(137, 93)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(51, 22)
        Me.Panel2.TabIndex = 20
        '
        'radRev2
        '
        Me.radRev2.AutoSize = True
        Me.radRev2.Location = New System.Drawing.Point(32, 6)
        Me.radRev2.Name = "radRev2"
        Me.radRev2.Size = New System.Drawing.Size(14, 13)
        Me.radRev2.TabIndex = 9
        Me.radRev2.TabStop = True
        Me.radRev2.UseVisualStyleBackColor = True
        '
        'radNor2
        '
        Me.radNor2.AutoSize = True
        Me.radNor2.Location = New System.Drawing.Point(4, 6)
        Me.radNor2.Name = "radNor2"
        Me.radNor2.Size = New System.Drawing.Size(14, 13)
        Me.radNor2.TabIndex = 7
        Me.radNor2.TabStop = True
        Me.radNor2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.radRev1)
        Me.Panel1.Controls.Add(Me.radNor1)
        Me.Panel1.Location = New System.Drawing.Point(137, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(51, 23)
        Me.Panel1.TabIndex = 19
        '
        'radRev1
        '
        Me.radRev1.AutoSize = True
        Me.radRev1.Location = New System.Drawing.Point(33, 7)
        Me.radRev1.Name = "radRev1"
        Me.radRev1.Size = New System.Drawing.Size(14, 13)
        Me.radRev1.TabIndex = 8
        Me.radRev1.TabStop = True
        Me.radRev1.UseVisualStyleBackColor = True
        '
        'radNor1
        '
        Me.radNor1.AutoSize = True
        Me.radNor1.Location = New System.Drawing.Point(4, 7)
        Me.radNor1.Name = "radNor1"
        Me.radNor1.Size = New System.Drawing.Size(14, 13)
        Me.radNor1.TabIndex = 6
        Me.radNor1.TabStop = True
        Me.radNor1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(295, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 39)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "  Period" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Minutes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(0.1 incs)"
        '
        'txtPeriod2
        '
        Me.txtPeriod2.Location = New System.Drawing.Point(295, 96)
        Me.txtPeriod2.Name = "txtPeriod2"
        Me.txtPeriod2.Size = New System.Drawing.Size(50, 20)
        Me.txtPeriod2.TabIndex = 17
        '
        'txtPeriod1
        '
        Me.txtPeriod1.Location = New System.Drawing.Point(295, 70)
        Me.txtPeriod1.Name = "txtPeriod1"
        Me.txtPeriod1.Size = New System.Drawing.Size(50, 20)
        Me.txtPeriod1.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(209, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 39)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Deadband" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Counts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  (0-255)"
        '
        'txtDead2
        '
        Me.txtDead2.Location = New System.Drawing.Point(212, 96)
        Me.txtDead2.Name = "txtDead2"
        Me.txtDead2.Size = New System.Drawing.Size(50, 20)
        Me.txtDead2.TabIndex = 14
        '
        'txtDead1
        '
        Me.txtDead1.Location = New System.Drawing.Point(212, 70)
        Me.txtDead1.Name = "txtDead1"
        Me.txtDead1.Size = New System.Drawing.Size(50, 20)
        Me.txtDead1.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(139, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Direction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(58, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 39)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "   Slope" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Counts/°C" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (0.1 incs)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Active"
        '
        'radActive2
        '
        Me.radActive2.AutoSize = True
        Me.radActive2.Location = New System.Drawing.Point(25, 99)
        Me.radActive2.Name = "radActive2"
        Me.radActive2.Size = New System.Drawing.Size(14, 13)
        Me.radActive2.TabIndex = 5
        Me.radActive2.TabStop = True
        Me.radActive2.UseVisualStyleBackColor = True
        '
        'radActive1
        '
        Me.radActive1.AutoSize = True
        Me.radActive1.Location = New System.Drawing.Point(25, 73)
        Me.radActive1.Name = "radActive1"
        Me.radActive1.Size = New System.Drawing.Size(14, 13)
        Me.radActive1.TabIndex = 4
        Me.radActive1.TabStop = True
        Me.radActive1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "2"
        '
        'txtSlope2
        '
        Me.txtSlope2.Location = New System.Drawing.Point(61, 96)
        Me.txtSlope2.Name = "txtSlope2"
        Me.txtSlope2.Size = New System.Drawing.Size(50, 20)
        Me.txtSlope2.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(22, 70)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(30, 45)
        Me.Panel3.TabIndex = 21
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 447)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EltaFen Focuser - Hardware Configuration"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStepSize As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents radNor As System.Windows.Forms.RadioButton
    Friend WithEvents radRev As System.Windows.Forms.RadioButton
    Friend WithEvents comboBacklash As System.Windows.Forms.ComboBox
    Friend WithEvents comboStepSize As System.Windows.Forms.ComboBox
    Friend WithEvents butSaveParam As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents butCal As System.Windows.Forms.Button
    Friend WithEvents txtCurPos As System.Windows.Forms.TextBox
    Friend WithEvents lblCurPos As System.Windows.Forms.Label
    Friend WithEvents txtMaxPos As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxPos As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSlope1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSlope2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents radActive2 As System.Windows.Forms.RadioButton
    Friend WithEvents radActive1 As System.Windows.Forms.RadioButton
    Friend WithEvents radRev2 As System.Windows.Forms.RadioButton
    Friend WithEvents radRev1 As System.Windows.Forms.RadioButton
    Friend WithEvents radNor2 As System.Windows.Forms.RadioButton
    Friend WithEvents radNor1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDead2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDead1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPeriod2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPeriod1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents butSaveTemp As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
