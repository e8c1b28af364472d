' The host's part: registers the driver as COM registration would, creates it as an astronomy program
' does and drives it through IFocuser by typed commands, one a line.
Module Program
    <STAThread()>
    Sub Main()
        ' One driver object, created before any command is read, serves every command, including a
        ' move still running on its worker thread while halt or status is typed.
        Dim driver As IFocuser = CType(CreateObject("ASCOM.BradeBex.Focuser"), IFocuser)
        Do
            ' End of input reads as quit. The added space makes Split return at least two words,
            ' so words(1) exists as an empty string when no argument is typed: "tempcomp" alone
            ' turns compensation off, and "move" alone fails in CInt and is reported below.
            Dim words As String() = (If(Console.ReadLine(), "quit") & " ").Split(" "c)
            Try
                Select Case words(0)
                    Case "register"
                        ASCOM.BradeBex.Focuser.RegisterASCOM(GetType(ASCOM.BradeBex.Focuser))
                        Console.WriteLine("registered")
                    Case "unregister"
                        ASCOM.BradeBex.Focuser.UnregisterASCOM(GetType(ASCOM.BradeBex.Focuser))
                        Console.WriteLine("unregistered")
                    Case "setup"
                        driver.SetupDialog()
                    Case "link"
                        driver.Link = True
                        Console.WriteLine("Link " & driver.Link)
                    Case "unlink"
                        driver.Link = False
                        Console.WriteLine("Link " & driver.Link)
                    Case "move"
                        ' On a worker thread, since Move returns only when the move has ended.
                        Dim target As Integer = CInt(words(1))
                        ' The lambda catches its own exceptions because the outer Try does not
                        ' cover another thread, and IsBackground lets quit end the process without
                        ' waiting for a move.
                        Dim worker As New Thread(
                            Sub()
                                Try
                                    driver.Move(target)
                                    Console.WriteLine("Position " & driver.Position)
                                Catch ex As Exception
                                    Console.WriteLine(ex.Message)
                                End Try
                            End Sub) With {.IsBackground = True}
                        worker.Start()
                    Case "halt"
                        driver.Halt()
                    Case "status"
                        Console.WriteLine("Absolute " & driver.Absolute & ", IsMoving " & driver.IsMoving &
                                          ", Position " & driver.Position & ", MaxStep " & driver.MaxStep &
                                          ", MaxIncrement " & driver.MaxIncrement & ", StepSize " & driver.StepSize &
                                          ", TempComp " & driver.TempComp & ", TempCompAvailable " & driver.TempCompAvailable)
                    Case "temp"
                        Console.WriteLine("Temperature " & driver.Temperature)
                    Case "tempcomp"
                        ' Only the exact word "on" enables it, so "ON" or a missing argument
                        ' disables it.
                        driver.TempComp = words(1) = "on"
                        Console.WriteLine("TempComp " & driver.TempComp)
                    Case "quit"
                        Exit Do
                    Case Else
                        ' An empty line also lands here, since words(0) is then empty.
                        Console.WriteLine("commands: register, unregister, setup, link, unlink, move N, halt, status, temp, tempcomp on|off, quit")
                End Select
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub
End Module
