Imports System.IO

''' <summary>
''' Shared state for one focuser on one serial port. Each query sends one "#"-terminated command and
''' then reads one "#"-terminated reply.
''' </summary>
Module CodeModule
    Public m_serial As New ASCOM.Helper.Serial
    Private objStreamReader As StreamReader
    Dim strLine As String
    Public Comport As Short
    Public MyFocuserIsConnected As Boolean
    Public MyFocuserIsMoving As Boolean
    Public MyFocuserIsAbsolute As Boolean
    Public CurPos As Integer
    Public MaxInc As Integer
    Public MaxVal As Integer
    Public StepVal As Integer
    Public Backlash As Integer
    Public Direction As Integer
    Public MoveVal As Integer
    Public MoveDone As Boolean
    Public TempAvailable As Boolean
    Public TempVal As Double
    Public Moving As Boolean
    Public ConnectionGood As Boolean
    Public TempKelvin As Integer
    Public TempSlope1 As Integer
    Public TempSlope2 As Integer
    Public TempSlope1Dir As Integer
    Public TempSlope2Dir As Integer
    Public TempSlope1Deadband As Integer
    Public TempSlope2Deadband As Integer
    Public TempPeriod1 As Integer
    Public TempPeriod2 As Integer
    Public TempSlopeSelected As Integer
    Public TempTrack As Boolean
    Dim RecStr As String

    'sets focuser to absolute position.  Checks if focuser is absolute, if not, then nothing is done
    Public Sub MoveFocuser(ByVal moveval As Integer)
        If MyFocuserIsAbsolute Then
            GetCurPos()

            ' The device takes a relative step count. It uses CI for a target below the current
            ' position and CO otherwise, even when the distance is zero. Example: CurPos 1000 and
            ' target 800 sends "CI200#".
            If CurPos > moveval Then
                SendString("CI" & (CurPos - moveval))
            Else
                SendString("CO" & (moveval - CurPos))
            End If
            ' Blocks until the focuser replies "DONE". Any other reply is read and dropped, so
            ' this call returns only when the move has ended.
            Moving = True
            Do While Moving = True
                WaitForFocuser()
            Loop
        End If
    End Sub

    Public Sub WaitForFocuser()
        RecStr = GetString()
        ' Only an exact "DONE" ends the wait. The position is then read again so CurPos matches
        ' where the move stopped.
        If RecStr = "DONE" Then
            Moving = False
            GetCurPos()
        End If
    End Sub

    ''' <summary>
    ''' Clears the public moving flag only after the blocking wait has reset Moving.
    ''' </summary>
    Public Sub CheckMoveEnded()
        If Moving = False Then
            MyFocuserIsMoving = False
            MoveDone = True
        End If
    End Sub

    'gets a string of the data from the focuser until the termination symbol is read.  Then the termination symbol is trimmed off the string for processing
    Private Function GetString() As String
        Dim tmpstr As String
        tmpstr = m_serial.ReceiveTerminated("#")
        ' Removes the trailing "#" left on the reply, so "P1500#" becomes "P1500".
        tmpstr = Strings.Left(tmpstr, Len(tmpstr) - 1)
        Return (tmpstr)
    End Function

    'first called if this is the first call to fill the Ascom.Helper.serial stuff.  Will just connect after that.  Then all data from
    'focuser is gotten
    Public Sub ConnectFocuser()
        ' The port is set up and opened only while it is closed. Later calls reuse it and just
        ' repeat the handshake.
        If m_serial.Connected = False Then
            CommonModule.ReadFile()
            ' Val yields 0 when the saved text does not start with a number.
            Comport = Val(ComStr)
            m_serial.Port = Comport
            m_serial.Speed = ASCOM.Helper.PortSpeed.ps9600
            m_serial.Connected = True
        End If
        ' "??" is a handshake. Settings are read only on an "OK" reply. Otherwise
        ' MyFocuserIsConnected stays False, so the next connect attempt tries again.
        SendString("??")
        RecStr = GetString()
        If RecStr = "OK" Then
            MyFocuserIsConnected = True
            GetAllData()
        End If
    End Sub

    'always called after connection
    Private Sub GetAllData()
        ' GetFocuserType must run before any move, because MoveFocuser does nothing unless
        ' MyFocuserIsAbsolute is set.
        GetCurPos()
        GetMaxVal()
        GetMaxInc()
        GetStepVal()
        GetFocuserType()
        GetTempVal()
        GetBacklashVal()
        GetDirectionVal()
        GetTempTracking()
    End Sub

    'writes the tempcomp tracking state into the focuser for housekeeping.  Has a delay of 0.05 seconds built in because some focusers actually
    'slow down if the command is sent too fast
    Public Sub SetTempTracking()
        ' In ConfigMode only TempTrack changes and nothing is sent. No reply is read here, and the
        ' next SendString clears whatever came back.
        If ConfigMode = False Then
            If TempTrack = True Then
                SendString("CTN")
            Else
                SendString("CTF")
            End If
            Threading.Thread.Sleep(50)
        End If
    End Sub

    'gets the slopes and directions from the focuser
    Public Sub GetTempTracking()
        'get tempslope 1 if needed
        SendString("?1")
        RecStr = GetString()
        ' Each reply starts with the letter that was queried. On a mismatch the stored value is
        ' left unchanged. Convert.ToInt32 throws FormatException if the rest is not an integer.
        If Strings.Left(RecStr, 1) = "1" Then
            TempSlope1 = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get tempslope 2 if needed
        SendString("?2")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "2" Then
            TempSlope2 = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get tempslope 1 direction if needed
        SendString("?a")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "a" Then
            TempSlope1Dir = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get tempslope 2 direction if needed
        SendString("?b")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "b" Then
            TempSlope2Dir = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get tempslope 1 deadband if needed
        SendString("?c")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "c" Then
            TempSlope1Deadband = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get tempslope 2 deadband if needed
        SendString("?d")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "d" Then
            TempSlope2Deadband = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get temp period 1 if needed
        SendString("?e")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "e" Then
            TempPeriod1 = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get temp period 2 if needed
        SendString("?f")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "f" Then
            TempPeriod2 = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
        'get tempslope selected if needed
        SendString("?g")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "g" Then
            TempSlopeSelected = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
    End Sub

    'gets the current focuser position
    Public Sub GetCurPos()
        SendString("?P")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "P" Then
            CurPos = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
    End Sub

    'gets the max value that the focuser can go
    Public Sub GetMaxVal()
        SendString("?V")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "V" Then
            MaxVal = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
    End Sub

    'gets the max increment that can be done
    Public Sub GetMaxInc()
        SendString("?I")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "I" Then
            MaxInc = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
    End Sub

    'gets the stepsize that the focuser is currently set to
    Public Sub GetStepVal()
        SendString("?S")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "S" Then
            StepVal = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
    End Sub

    'gets the value for the automatic backlash
    Public Sub GetBacklashVal()
        SendString("?B")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "B" Then
            Backlash = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
    End Sub

    'gets the direction that the last move was made in
    Public Sub GetDirectionVal()
        SendString("?D")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "D" Then
            Direction = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
        End If
    End Sub

    'gets if this is an absolute or relative focuser
    Public Sub GetFocuserType()
        SendString("?A")
        RecStr = GetString()
        If Strings.Left(RecStr, 1) = "A" Then
            If Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1)) = 1 Then
                MyFocuserIsAbsolute = True
            Else
                MyFocuserIsAbsolute = False
            End If
        End If
    End Sub

    'reads the focuser temperature in celsius
    Public Sub GetTempVal()
        If ConfigMode = False Then
            SendString("?T")
            RecStr = GetString()
            If Strings.Left(RecStr, 1) = "T" Then
                ' This is checked before conversion, because "N/A" would make Convert.ToInt32
                ' throw.
                If Strings.Mid(RecStr, 2, 3) = "N/A" Then
                    TempAvailable = False
                    Exit Sub
                Else
                    TempAvailable = True
                End If
                Dim FullCel As Integer
                ' The reading is a 16-bit value counted in half degrees.
                FullCel = Convert.ToInt32(Strings.Right(RecStr, Len(RecStr) - 1))
                Dim NegFlag As Boolean
                ' Values above 255 are taken as negative, and their size is found by 16-bit two's
                ' complement. Example: 65526 Xor 65535 = 9, plus 1 = 10, which gives -5.0.
                If FullCel > 255 Then
                    FullCel = FullCel Xor 65535
                    FullCel += 1
                    NegFlag = True
                Else
                    NegFlag = False
                End If
                Dim HalfCelsius, WholeCelsius As Integer
                ' The low bit is the half degree and the remaining bits are whole degrees.
                ' Example: 45 gives 22 plus 0.5 = 22.5.
                HalfCelsius = FullCel And 1
                WholeCelsius = FullCel >> 1
                TempVal = WholeCelsius
                If HalfCelsius = 1 Then TempVal = TempVal + 0.5
                If NegFlag = True Then TempVal = TempVal * -1
            End If
        End If
    End Sub

    'sends a remote command and checks that the focuser answers OK
    Public Sub SetRemote(ByVal remoteset As String)
        
        SendString(remoteset)
        RecStr = GetString()
        If RecStr = "OK" Then
            ConnectionGood = True
        Else
            ConnectionGood = False
            ' The buffers are emptied so a late or unexpected reply is not read as the answer to
            ' the next command.
            m_serial.ClearBuffers()
        End If
    End Sub

    'reads the position and the adjustable settings back from the focuser
    Public Sub GetAdjustStepsize()
        ' These are the same reads as after connecting, without type, temperature and tracking
        ' settings.
        GetCurPos()
        GetMaxVal()
        GetMaxInc()
        GetStepVal()
        GetBacklashVal()
        GetDirectionVal()
    End Sub

    'sends a string out the serial port
    Private Sub SendString(ByVal sendstr As String)
        sendstr = sendstr & "#"
        ' Drops unread input so the next GetString sees only the reply to this command.
        m_serial.ClearBuffers()
        m_serial.Transmit(sendstr)
    End Sub

    'stops the current move
    Public Sub AbortMove()
        ' Sends "CH#" and does not read a reply.
        m_serial.ClearBuffers()
        SendString("CH")
    End Sub

End Module
