' Stand-in for the focuser device. It keeps the device's state and answers the driver's "#"-terminated
' commands on standard input and output, which socat links to the serial port COM<N>:
'   focuser <start position> <mechanical travel> <temperature in °C, or none for no sensor>
Module Program
    ' Steps a move goes every tick, and the tick in milliseconds.
    Const StepsPerTick As Integer = 50
    Const TickMilliseconds As Integer = 50

    ' Positions count steps of the current step size.
    Dim Position, Target, Maximum, Travel As Integer
    Dim StepSize As Integer = 1
    Dim Backlash, Direction As Integer
    Dim HasSensor As Boolean
    Dim HalfDegrees As Integer
    Dim Tracking, Moving As Boolean
    ' The temperature tracking settings, under the letters that the driver queries them by.
    Dim TrackingSettings As New Dictionary(Of String, Integer) From {
        {"1", 0}, {"2", 0}, {"a", 0}, {"b", 0}, {"c", 0}, {"d", 0}, {"e", 0}, {"f", 0}, {"g", 1}}
    ReadOnly State As New Object
    Dim Output As Stream

    Sub Main(ByVal args As String())
        Position = Integer.Parse(args(0))
        Travel = Integer.Parse(args(1))
        Maximum = Travel
        HasSensor = args(2) <> "none"
        If HasSensor Then HalfDegrees = CInt(Math.Round(Double.Parse(args(2), CultureInfo.InvariantCulture) * 2))

        Dim input As Stream = Console.OpenStandardInput()
        Output = Console.OpenStandardOutput()
        Dim command As New StringBuilder
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            If ChrW(b) <> "#"c Then
                command.Append(ChrW(b))
                Continue Do
            End If
            Dim reply As String
            SyncLock State
                reply = Answer(command.ToString())
            End SyncLock
            If reply IsNot Nothing Then Send(reply)
            command.Clear()
        Loop
    End Sub

    Private Sub Send(ByVal reply As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(reply & "#")
        SyncLock Output
            Output.Write(bytes, 0, bytes.Length)
            Output.Flush()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Carries out one command and returns its reply, or Nothing where the device sends none.
    ''' </summary>
    Private Function Answer(ByVal command As String) As String
        Dim value As Integer
        Integer.TryParse(command.Substring(Math.Min(3, command.Length)), value)
        Select Case Left(command, 2)
            Case "??" : Return "OK"
            Case "?P" : Return "P" & Position
            Case "?V", "?I" : Return command.Substring(1) & Maximum
            Case "?S" : Return "S" & StepSize
            Case "?B" : Return "B" & Backlash
            Case "?D" : Return "D" & Direction
            Case "?A" : Return "A1"
            ' Half degrees as a 16-bit count, two's complement below zero.
            Case "?T" : Return If(HasSensor, "T" & (HalfDegrees And &HFFFF), "TN/A")
            Case "CI", "CO"
                Dim steps As Integer = Integer.Parse(command.Substring(2))
                Target = Math.Max(0, Math.Min(Maximum, Position + If(command(1) = "I"c, -steps, steps)))
                If Not Moving Then
                    Moving = True
                    Call New Thread(AddressOf Move).Start()
                End If
                Return Nothing
            Case "CH"
                Target = Position
                Return Nothing
            Case "CT"
                Tracking = command = "CTN"
                Return Nothing
        End Select
        If command.StartsWith("?") AndAlso TrackingSettings.ContainsKey(command.Substring(1)) Then
            Return command.Substring(1) & TrackingSettings(command.Substring(1))
        End If
        If Not command.StartsWith("CR") OrElse command.Length < 3 Then Return Nothing
        Dim setting As String = command.Substring(2, 1)
        Select Case setting
            Case "D" : Direction = value
            Case "B" : Backlash = value
            Case "S"
                ' Positions are kept in steps, so a new step size rescales them.
                Position = Position * StepSize \ value
                Maximum = Maximum * StepSize \ value
                StepSize = value
            Case "Z" : Position = 0
            Case "M"
                Position = Travel
                Maximum = Travel
            Case "N", "C", "F"
            Case Else
                If Not TrackingSettings.ContainsKey(setting) Then Return Nothing
                TrackingSettings(setting) = value
        End Select
        Return "OK"
    End Function

    ''' <summary>
    ''' Goes toward Target at a finite speed, reporting the position each tick, and sends DONE when
    ''' it gets there or a halt has moved Target to where it stands.
    ''' </summary>
    Private Sub Move()
        Do
            Thread.Sleep(TickMilliseconds)
            Dim report As String
            SyncLock State
                If Position = Target Then
                    Moving = False
                    Exit Do
                End If
                Position += Math.Sign(Target - Position) * Math.Min(StepsPerTick, Math.Abs(Target - Position))
                report = "P" & Position
            End SyncLock
            Send(report)
        Loop
        Send("DONE")
    End Sub
End Module
