' Lets the user view and change focuser settings held in shared values not declared in this form,
' and sends each change to the device as a short command string through SetRemote. The constructor
' and Load fill the controls from those values. Load first refreshes the direction and slope
' settings from the device. Both then clear every Save flag, because filling the controls fires
' the change handlers. Each change handler sets its own flag and enables one of two save buttons.
' The matching save click runs check_connection, sends only the flagged settings, then clears the
' flags; closing warns while either save button is still enabled.
Option Explicit On 

Imports System
Imports System.Math
Imports Microsoft.Win32

Public Class frmConfig

    ''' <summary>
    ''' One flag per setting records that it changed since the last fill or save. The save handlers
    ''' send only the flagged settings.
    ''' </summary>
    Dim SaveBacklash As Boolean
    Dim SaveDirection As Boolean
    Dim SaveStepSize As Boolean

    Dim SaveSlopeSelected As Boolean
    Dim SaveSlope1 As Boolean
    Dim SaveSlope2 As Boolean
    Dim SaveSlope1Dir As Boolean
    Dim SaveSlope2Dir As Boolean
    Dim SaveDeadband1 As Boolean
    Dim SaveDeadband2 As Boolean
    Dim SavePeriod1 As Boolean
    Dim SavePeriod2 As Boolean
    ''' <summary>
    ''' Set by each KeyDown handler and read by the KeyPress that follows for the same key, so one
    ''' field serves every filtered box.
    ''' </summary>
    Dim nonNumberEntered As Boolean
    ''' <summary>
    ''' Holds the parsed text of whichever slope or period box is being saved. The Finally blocks
    ''' use it only when parsing succeeded.
    ''' </summary>
    Dim tmpDecimal As Decimal


    ''' <summary>
    ''' Builds the combo lists and fills every control from the shared values before the form is
    ''' shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' ConfigMode stays True while this form is open. FormClosing clears it and restores it if
        ' the close is cancelled.
        ConfigMode = True
        ' Step sizes 1 to 255 sit at indexes 0 to 254, so index = value - 1. Backlash 0 to 255 is
        ' added from 0, so index = value.
        For i = 1 To 255
            comboStepSize.Items.Add(i)
        Next
        For i = 0 To 255
            comboBacklash.Items.Add(i)
        Next

        txtCurPos.Text = CurPos
        txtMaxPos.Text = MaxVal
        ' A StepVal of 4 selects index 3. A Backlash of 12 selects index 12.
        comboStepSize.SelectedIndex = StepVal - 1
        comboBacklash.SelectedIndex = Backlash
        If Direction = 1 Then
            radRev.Checked = True
        Else
            radNor.Checked = True
        End If

        If TempSlopeSelected = 1 Then
            radActive1.Checked = True
        Else
            radActive2.Checked = True
        End If
        ' Slopes and periods are held in tenths, so a stored 25 shows as 2.5.
        txtSlope1.Text = TempSlope1 / 10
        txtSlope2.Text = TempSlope2 / 10
        If TempSlope1Dir = 0 Then
            radNor1.Checked = True
        Else
            radRev1.Checked = True
        End If
        If TempSlope2Dir = 0 Then
            radNor2.Checked = True
        Else
            radRev2.Checked = True
        End If
        txtDead1.Text = TempSlope1Deadband
        txtDead2.Text = TempSlope2Deadband
        txtPeriod1.Text = TempPeriod1 / 10
        txtPeriod2.Text = TempPeriod2 / 10

        ' Filling the controls above has already fired their change handlers, which set Save flags
        ' and enabled the buttons. These resets undo that, so the form opens with nothing pending.
        butSaveParam.Enabled = False
        SaveBacklash = False
        SaveDirection = False
        SaveStepSize = False

        ' The position boxes are display only. Calibration and step-size saves refresh them.
        txtCurPos.Enabled = False
        txtMaxPos.Enabled = False

        butSaveTemp.Enabled = False
        SaveSlopeSelected = False
        SaveSlope1 = False
        SaveSlope2 = False
        SaveSlope1Dir = False
        SaveSlope2Dir = False
        SaveDeadband1 = False
        SaveDeadband2 = False
        SavePeriod1 = False
        SavePeriod2 = False


    End Sub

    ''' <summary>
    ''' Runs a two-end calibration after a connection check and a Yes confirmation. A No answer
    ''' sends nothing.
    ''' </summary>
    Private Sub butCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCal.Click
        Dim result As Integer

        Call check_connection()
        If Not ConnectionGood Then Exit Sub

        Beep()
        result = MessageBox.Show("Are you sure you want to calibrate", "Calibrate", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            ' The command strings go out in this fixed order. Each message box pauses until the
            ' user has moved the focuser to the end being recorded next.
            SetRemote("CRN")
            SetRemote("CRC")
            MessageBox.Show("Move focuser fully IN position and then press OK", "Calibrate")
            SetRemote("CRZ")
            ' Reads the position back after the inner end is recorded and shows it.
            GetCurPos()
            txtCurPos.Text = CurPos
            Beep()
            MessageBox.Show("Move focuser fully OUT position and then press OK", "Calibrate")
            SetRemote("CRM")
            GetCurPos()
            txtCurPos.Text = CurPos
            ' MaxVal is read from the device and shown. It is then copied back through the text
            ' box into MaxVal and MaxInc, so both hold the displayed value.
            GetMaxVal()
            txtMaxPos.Text = MaxVal
            MaxVal = txtMaxPos.Text
            MaxInc = txtMaxPos.Text
            SetRemote("CRF")
        End If
    End Sub

    ''' <summary>
    ''' Clears ConnectionGood, then probes the device with "??". Callers test the flag afterwards
    ''' and stop while it is still False. If the probe raises an exception, this beeps, shows a
    ''' message and returns with the flag False.
    ''' </summary>
    Private Sub check_connection()
        ConnectionGood = False
        Try
            SetRemote("??")
        Catch
            Beep()
            MessageBox.Show("Focuser is not connected or is not in AUTO mode", "EltaFen - Connection Error", MessageBoxButtons.OK)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Any selection change, including one made in code, marks the setting for the next parameter
    ''' save.
    ''' </summary>
    Private Sub comboStepSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboStepSize.SelectedIndexChanged
        butSaveParam.Enabled = True
        SaveStepSize = True
    End Sub

    Private Sub comboBacklash_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBacklash.SelectedIndexChanged
        butSaveParam.Enabled = True
        SaveBacklash = True
    End Sub

    ''' <summary>
    ''' Both radios of the direction pair set the same flag, since checking one also unchecks the
    ''' other.
    ''' </summary>
    Private Sub radNor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNor.CheckedChanged
        butSaveParam.Enabled = True
        SaveDirection = True
    End Sub

    Private Sub radRev_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRev.CheckedChanged
        butSaveParam.Enabled = True
        SaveDirection = True
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' An enabled save button is the only marker of unsaved changes. Answering No cancels the close
    ''' and puts ConfigMode back to True.
    ''' </summary>
    Private Sub frmConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim result As Integer

        ConfigMode = False
        If butSaveParam.Enabled Or butSaveTemp.Enabled Then
            Beep()
            result = MessageBox.Show("Changes are not saved, close anyway?", "Unsaved Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
                ConfigMode = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sends direction, backlash and step size in that order, each only when its flag is set.
    ''' </summary>
    Private Sub butSaveParam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveParam.Click
        Call check_connection()

        If Not ConnectionGood Then Exit Sub
        If SaveDirection Then
            If radRev.Checked Then
                SetRemote("CRD1")
            Else
                SetRemote("CRD0")
            End If
            ' Reads the direction back from the device after sending it.
            GetDirectionVal()
        End If
        If SaveBacklash Then
            ' Backlash equals the combo index, so index 12 sends "CRB12".
            Backlash = comboBacklash.SelectedIndex
            SetRemote("CRB" & Backlash)
        End If

        If SaveStepSize Then
            ' Index 3 gives StepVal 4 and sends "CRS4".
            StepVal = comboStepSize.SelectedIndex + 1
            SetRemote("CRS" & StepVal)
            ' After the step size changes, the device values are read again and the position boxes
            ' and combos are refreshed. MaxInc follows the new MaxVal.
            GetAdjustStepsize()
            txtCurPos.Text = CurPos
            txtMaxPos.Text = MaxVal
            comboStepSize.SelectedIndex = StepVal - 1
            comboBacklash.SelectedIndex = Backlash
            MaxInc = MaxVal
        End If

        ' Flags are cleared last, so the change events fired by the combo refresh above leave
        ' nothing pending.
        butSaveParam.Enabled = False
        SaveBacklash = False
        SaveDirection = False
        SaveStepSize = False

    End Sub


    ''' <summary>
    ''' Sends the flagged slope, direction, deadband and period settings in a fixed order: active
    ''' slope, slope values, slope directions, deadbands, periods.
    ''' </summary>
    Private Sub butSaveTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveTemp.Click
        Dim FormatFailure As Boolean

        Call check_connection()
        If Not ConnectionGood Then Exit Sub

        If SaveSlopeSelected Then
            If radActive1.Checked Then
                SetRemote("CRg1")
            Else
                SetRemote("CRg2")
            End If
        End If
        If SaveSlope1 Then
            FormatFailure = False
            ' The Finally block runs whether or not parsing failed, so FormatFailure decides
            ' whether the value is sent. A bad entry is reported and skipped while the later
            ' settings still go out.
            Try
                tmpDecimal = CType(txtSlope1.Text, Decimal)

            Catch
                Beep()
                MessageBox.Show("The entry for SLOPE 1 is not valid", "Entry Error", MessageBoxButtons.OK)
                FormatFailure = True
            Finally
                If Not FormatFailure Then
                    ' The entry is scaled to tenths, so "1.5" becomes 15 and is sent as "CR115".
                    TempSlope1 = tmpDecimal * 10
                    SetRemote("CR1" & TempSlope1)
                End If
            End Try
        End If
        If SaveSlope2 Then
            FormatFailure = False
            Try
                tmpDecimal = CType(txtSlope2.Text, Decimal)

            Catch
                Beep()
                MessageBox.Show("The entry for SLOPE 2 is not valid", "Entry Error", MessageBoxButtons.OK)
                FormatFailure = True
            Finally
                If Not FormatFailure Then
                    TempSlope2 = tmpDecimal * 10
                    SetRemote("CR2" & TempSlope2)
                End If
            End Try
        End If
        If SaveSlope1Dir Then
            If radNor1.Checked Then
                SetRemote("CRa0")
            Else
                SetRemote("CRa1")
            End If
        End If
        If SaveSlope2Dir Then
            If radNor2.Checked Then
                SetRemote("CRb0")
            Else
                SetRemote("CRb1")
            End If
        End If
        If SaveDeadband1 Then
            ' Deadband text is sent as entered. Its TextChanged handler has already turned empty
            ' text into "0" and capped values above 255.
            TempSlope1Deadband = txtDead1.Text
            SetRemote("CRc" & TempSlope1Deadband)
        End If
        If SaveDeadband2 Then
            TempSlope2Deadband = txtDead2.Text
            SetRemote("CRd" & TempSlope2Deadband)
        End If
        If SavePeriod1 Then
            FormatFailure = False
            Try
                tmpDecimal = CType(txtPeriod1.Text, Decimal)

            Catch
                Beep()
                MessageBox.Show("The entry for TIME PERIOD 1 is not valid", "Entry Error", MessageBoxButtons.OK)
                FormatFailure = True
            Finally
                If Not FormatFailure Then
                    ' A period entry of "2.5" becomes 25 and is sent as "CRe25".
                    TempPeriod1 = tmpDecimal * 10
                    SetRemote("CRe" & TempPeriod1)
                End If
            End Try
        End If
        If SavePeriod2 Then
            FormatFailure = False

            Try
                tmpDecimal = CType(txtPeriod2.Text, Decimal)

            Catch
                Beep()
                MessageBox.Show("The entry for TIME PERIOD 2 is not valid", "Entry Error", MessageBoxButtons.OK)
                FormatFailure = True
            Finally
                If Not FormatFailure Then
                    TempPeriod2 = tmpDecimal * 10
                    SetRemote("CRf" & TempPeriod2)
                End If
            End Try
        End If

        ' Clears every slope-group flag and disables the button once each flagged setting has been
        ' handled.
        butSaveTemp.Enabled = False
        SaveSlopeSelected = False
        SaveSlope1 = False
        SaveSlope2 = False
        SaveSlope1Dir = False
        SaveSlope2Dir = False
        SaveDeadband1 = False
        SaveDeadband2 = False
        SavePeriod1 = False
        SavePeriod2 = False


    End Sub

    ''' <summary>
    ''' Either radio of the active-slope pair marks the choice for the next save.
    ''' </summary>
    Private Sub radActive1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radActive1.CheckedChanged
        butSaveTemp.Enabled = True
        SaveSlopeSelected = True
    End Sub

    Private Sub radActive2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radActive2.CheckedChanged
        butSaveTemp.Enabled = True
        SaveSlopeSelected = True
    End Sub

    ''' <summary>
    ''' Typing in a slope box, or setting its text in code, marks it for the next save.
    ''' </summary>
    Private Sub txtSlope1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSlope1.TextChanged
        butSaveTemp.Enabled = True
        SaveSlope1 = True
    End Sub

    Private Sub txtSlope2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSlope2.TextChanged
        butSaveTemp.Enabled = True
        SaveSlope2 = True
    End Sub

    ''' <summary>
    ''' Both radios of the slope 1 direction pair set the same flag.
    ''' </summary>
    Private Sub radNor1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNor1.CheckedChanged
        butSaveTemp.Enabled = True
        SaveSlope1Dir = True
    End Sub

    Private Sub radRev1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRev1.CheckedChanged
        butSaveTemp.Enabled = True
        SaveSlope1Dir = True
    End Sub

    ''' <summary>
    ''' Both radios of the slope 2 direction pair set the same flag.
    ''' </summary>
    Private Sub radNor2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNor2.CheckedChanged
        butSaveTemp.Enabled = True
        SaveSlope2Dir = True
    End Sub

    Private Sub radRev2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRev2.CheckedChanged
        butSaveTemp.Enabled = True
        SaveSlope2Dir = True
    End Sub

    ''' <summary>
    ''' Runs on every edit, so each keystroke is range-checked.
    ''' </summary>
    Private Sub txtDead1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDead1.TextChanged
        butSaveTemp.Enabled = True
        SaveDeadband1 = True
        ' Empty text is replaced with "0", which re-enters this handler with a value that
        ' converts.
        If txtDead1.Text = "" Then txtDead1.Text = "0"
        TempSlope1Deadband = txtDead1.Text
        ' Values above 255 are clamped. Typing "300" shows a message and resets the box to 255,
        ' which re-enters this handler once more with a value in range.
        If TempSlope1Deadband > 255 Then
            Beep()
            MessageBox.Show("Maximum setting for Deadband is 255 counts", "Entry error", MessageBoxButtons.OK)
            TempSlope1Deadband = 255
            txtDead1.Text = TempSlope1Deadband
        End If

    End Sub


    Private Sub txtDead2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDead2.TextChanged
        butSaveTemp.Enabled = True
        SaveDeadband2 = True
        If txtDead2.Text = "" Then txtDead2.Text = "0"
        ' Val reads the leading number, so "300" triggers the same message and a reset to "255".
        If Val(txtDead2.Text) > 255 Then
            Beep()
            MessageBox.Show("Maximum setting for Deadband is 255 counts", "Entry error", MessageBoxButtons.OK)
            txtDead2.Text = "255"
        End If

    End Sub

    ''' <summary>
    ''' Period boxes are not range-checked here. Parsing happens only at save time.
    ''' </summary>
    Private Sub txtPeriod1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPeriod1.TextChanged
        butSaveTemp.Enabled = True
        SavePeriod1 = True
    End Sub

    Private Sub txtPeriod2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPeriod2.TextChanged
        butSaveTemp.Enabled = True
        SavePeriod2 = True
    End Sub

    ''' <summary>
    ''' Blocks any key that is not a top-row or keypad digit, Backspace, or either period key. Any
    ''' key pressed with Shift held is also blocked, which stops shifted digits from producing
    ''' symbols. A minus sign cannot be typed. The decision is left in nonNumberEntered for the
    ''' KeyPress that follows.
    ''' </summary>
    Private Sub txtSlope1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSlope1.KeyDown

        nonNumberEntered = False

        If e.KeyCode < Keys.D0 Or e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9 Then
                If e.KeyCode <> Keys.Back Then
                    nonNumberEntered = True
                End If
            End If
        End If
        'Determine whether the keystroke is a period.
        If e.KeyCode = Keys.OemPeriod Then
            nonNumberEntered = False
        End If
        If e.KeyCode = Keys.Decimal Then
            nonNumberEntered = False
        End If
        If Control.ModifierKeys = Keys.Shift Then
            'Disallow the Shift keys.
            nonNumberEntered = True

        End If
    End Sub

    ''' <summary>
    ''' KeyPress fires after KeyDown for the same key, so the flag reflects this keystroke. Keys
    ''' that raise no KeyPress, such as arrows, are not affected.
    ''' </summary>
    Private Sub txtSlope1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSlope1.KeyPress
        If nonNumberEntered = True Then
            'Stop the character from being entered into the control.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the slope 1 box.
    ''' </summary>
    Private Sub txtSlope2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSlope2.KeyDown
        nonNumberEntered = False
        If e.KeyCode < Keys.D0 Or e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9 Then
                If e.KeyCode <> Keys.Back Then
                    nonNumberEntered = True
                End If
            End If
        End If
        'Determine whether the keystroke is a period.
        If e.KeyCode = Keys.OemPeriod Then
            nonNumberEntered = False
        End If
        If e.KeyCode = Keys.Decimal Then
            nonNumberEntered = False
        End If
        If Control.ModifierKeys = Keys.Shift Then
            'Disallow the Shift keys.
            nonNumberEntered = True

        End If
    End Sub

    Private Sub txtSlope2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSlope2.KeyPress
        If nonNumberEntered = True Then
            'Stop the character from being entered into the control.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same digit and Backspace filter, but the period keys are not let through, so deadbands take
    ''' whole numbers only.
    ''' </summary>
    Private Sub txtDead1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDead1.KeyDown
        nonNumberEntered = False

        If e.KeyCode < Keys.D0 Or e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9 Then
                If e.KeyCode <> Keys.Back Then
                    nonNumberEntered = True
                End If
            End If
        End If

        If Control.ModifierKeys = Keys.Shift Then
            'Disallow the Shift keys.
            nonNumberEntered = True
        End If
    End Sub

    Private Sub txtDead1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDead1.KeyPress
        If nonNumberEntered = True Then
            'Stop the character from being entered into the control.
            e.Handled = True
        End If
    End Sub

    Private Sub txtDead2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDead2.KeyDown
        nonNumberEntered = False
        If e.KeyCode < Keys.D0 Or e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9 Then
                If e.KeyCode <> Keys.Back Then
                    nonNumberEntered = True
                End If
            End If
        End If

        If Control.ModifierKeys = Keys.Shift Then
            'Disallow the Shift keys.
            nonNumberEntered = True

        End If
    End Sub

    Private Sub txtDead2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDead2.KeyPress
        If nonNumberEntered = True Then
            'Stop the character from being entered into the control.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same filter as the slope boxes, letting a decimal point through for periods entered in
    ''' tenths.
    ''' </summary>
    Private Sub txtPeriod1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPeriod1.KeyDown
        nonNumberEntered = False
        If e.KeyCode < Keys.D0 Or e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9 Then
                If e.KeyCode <> Keys.Back Then
                    nonNumberEntered = True
                End If
            End If
        End If
        'Determine whether the keystroke is a period.
        If e.KeyCode = Keys.OemPeriod Then
            nonNumberEntered = False
        End If
        If e.KeyCode = Keys.Decimal Then
            nonNumberEntered = False
        End If
        If Control.ModifierKeys = Keys.Shift Then
            'Disallow the Shift keys.
            nonNumberEntered = True
        End If
    End Sub

    Private Sub txtPeriod1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPeriod1.KeyPress
        If nonNumberEntered = True Then
            'Stop the character from being entered into the control.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the period 1 box.
    ''' </summary>
    Private Sub txtPeriod2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPeriod2.KeyDown
        nonNumberEntered = False
        If e.KeyCode < Keys.D0 Or e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9 Then
                If e.KeyCode <> Keys.Back Then
                    nonNumberEntered = True
                End If
            End If
        End If
        'Determine whether the keystroke is a period.
        If e.KeyCode = Keys.OemPeriod Then
            nonNumberEntered = False
        End If
        If e.KeyCode = Keys.Decimal Then
            nonNumberEntered = False
        End If
        If Control.ModifierKeys = Keys.Shift Then
            'Disallow the Shift keys.
            nonNumberEntered = True
        End If

    End Sub

    Private Sub txtPeriod2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPeriod2.KeyPress
        If nonNumberEntered = True Then
            'Stop the character from being entered into the control.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the constructor, Load first reads the direction and slope settings from the device
    ''' before setting the radios and boxes. Step size, backlash and positions keep the values set
    ''' during construction.
    ''' </summary>
    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDirectionVal()
        If Direction = 1 Then
            radRev.Checked = True
        Else
            radNor.Checked = True
        End If

        GetTempTracking()

        ' These fills repeat the constructor's, now with the values just read from the device, and
        ' again fire the change handlers.
        If TempSlopeSelected = 1 Then
            radActive1.Checked = True
        Else
            radActive2.Checked = True
        End If
        txtSlope1.Text = TempSlope1 / 10
        txtSlope2.Text = TempSlope2 / 10
        If TempSlope1Dir = 0 Then
            radNor1.Checked = True
        Else
            radRev1.Checked = True
        End If
        If TempSlope2Dir = 0 Then
            radNor2.Checked = True
        Else
            radRev2.Checked = True
        End If
        txtDead1.Text = TempSlope1Deadband
        txtDead2.Text = TempSlope2Deadband
        txtPeriod1.Text = TempPeriod1 / 10
        txtPeriod2.Text = TempPeriod2 / 10

        ' As in the constructor, flags are cleared only after filling, because the fills above
        ' have set them.
        butSaveParam.Enabled = False
        SaveBacklash = False
        SaveDirection = False
        SaveStepSize = False

        txtCurPos.Enabled = False
        txtMaxPos.Enabled = False

        butSaveTemp.Enabled = False
        SaveSlopeSelected = False
        SaveSlope1 = False
        SaveSlope2 = False
        SaveSlope1Dir = False
        SaveSlope2Dir = False
        SaveDeadband1 = False
        SaveDeadband2 = False
        SavePeriod1 = False
        SavePeriod2 = False

    End Sub


End Class
