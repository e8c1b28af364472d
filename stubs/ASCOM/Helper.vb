' Stand-in for the ASCOM platform's helper: the serial port and the driver profile that the driver
' calls. Port N is the device file COM<N> in the working directory, as Mono names it.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32

Namespace Helper
    Public Enum PortSpeed
        ps9600 = 9600
    End Enum

    Public Class Serial
        Private m_reader As FileStream
        Private m_writer As FileStream
        Private m_readerThread As Thread
        ' What has arrived and is still unread; the reader thread fills it.
        Private ReadOnly m_received As New StringBuilder()

        Public Property Port As Integer
        Public Property Speed As PortSpeed

        Public Property Connected As Boolean
            Get
                Return m_writer IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value = Connected Then Return
                If value Then
                    Dim name As String = "COM" & Port
                    ' System.IO.Ports fails on a pseudo-terminal, so the line is set up by stty.
                    Dim stty As Process = Process.Start(New ProcessStartInfo("stty", "-F " & name & " " & CInt(Speed) & " raw -echo min 0 time 1") With {.UseShellExecute = False})
                    stty.WaitForExit()
                    If stty.ExitCode <> 0 Then Throw New IOException("Cannot open serial port " & name)
                    m_reader = New FileStream(name, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    m_writer = New FileStream(name, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
                    m_readerThread = New Thread(AddressOf ReadLoop) With {.IsBackground = True}
                    m_readerThread.Start(m_reader)
                Else
                    Dim reader As FileStream = m_reader
                    SyncLock m_received
                        m_writer.Dispose()
                        m_reader = Nothing
                        m_writer = Nothing
                    End SyncLock
                    ' The reader thread sees this within a tenth of a second, and must end before
                    ' its stream is closed, so that it takes nothing from a later connection.
                    m_readerThread.Join()
                    reader.Dispose()
                End If
            End Set
        End Property

        Private Sub ReadLoop(ByVal stream As Object)
            Dim buffer(255) As Byte
            Try
                Do
                    Dim started As DateTime = DateTime.UtcNow
                    Dim count As Integer = DirectCast(stream, FileStream).Read(buffer, 0, buffer.Length)
                    SyncLock m_received
                        ' Ends once the port it read from has been closed. With "min 0 time 1" an
                        ' idle read returns nothing after a tenth of a second, and nothing at once
                        ' when the other end has gone.
                        If stream IsNot m_reader Then Exit Do
                        If count = 0 AndAlso DateTime.UtcNow - started < TimeSpan.FromMilliseconds(50) Then Exit Do
                        m_received.Append(Encoding.ASCII.GetString(buffer, 0, count))
                        Monitor.PulseAll(m_received)
                    End SyncLock
                Loop
            Catch ex As IOException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Private Sub CheckOpen()
            If Not Connected Then Throw New IOException("Serial port COM" & Port & " is not open")
        End Sub

        Public Sub Transmit(ByVal data As String)
            CheckOpen()
            Dim bytes As Byte() = Encoding.ASCII.GetBytes(data)
            m_writer.Write(bytes, 0, bytes.Length)
            m_writer.Flush()
        End Sub

        ''' <summary>
        ''' Returns what arrives up to and including the terminator, waiting 5 seconds at most.
        ''' </summary>
        Public Function ReceiveTerminated(ByVal terminator As String) As String
            CheckOpen()
            Dim deadline As DateTime = DateTime.UtcNow.AddSeconds(5)
            SyncLock m_received
                Do
                    Dim text As String = m_received.ToString()
                    Dim found As Integer = text.IndexOf(terminator, StringComparison.Ordinal)
                    If found >= 0 Then
                        m_received.Remove(0, found + terminator.Length)
                        Return text.Substring(0, found + terminator.Length)
                    End If
                    Dim wait As TimeSpan = deadline - DateTime.UtcNow
                    If wait <= TimeSpan.Zero Then Throw New TimeoutException("No reply on serial port COM" & Port)
                    Monitor.Wait(m_received, wait)
                Loop
            End SyncLock
        End Function

        Public Sub ClearBuffers()
            CheckOpen()
            SyncLock m_received
                m_received.Clear()
            End SyncLock
        End Sub
    End Class

    ''' <summary>
    ''' Keeps the registered drivers under HKEY_CURRENT_USER\Software\ASCOM\&lt;DeviceTypeV&gt; Drivers.
    ''' </summary>
    Public Class Profile
        Public Property DeviceTypeV As String

        Private ReadOnly Property DriverKey(ByVal driverID As String) As String
            Get
                Return "Software\ASCOM\" & DeviceTypeV & " Drivers\" & driverID
            End Get
        End Property

        Public Sub Register(ByVal driverID As String, ByVal description As String)
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(DriverKey(driverID))
                key.SetValue("", description)
            End Using
        End Sub

        Public Sub Unregister(ByVal driverID As String)
            Registry.CurrentUser.DeleteSubKeyTree(DriverKey(driverID), False)
        End Sub
    End Class
End Namespace
