' Keeps the chosen COM port text in ComStr, loading it from and saving it to application settings;
' ConnectFocuser calls ReadFile before opening the port.
Imports System.IO

Module CommonModule
    ' Input/Output file
    Dim objStreamReader As StreamReader
    Dim objStreamWriter As StreamWriter
    Public ComStr As String
    Public BaudStr As String
    Public strAppPath As String
    ''' <summary>
    ''' While True, CodeModule skips temperature reads and temperature-tracking commands to the
    ''' focuser.
    ''' </summary>
    Public ConfigMode As Boolean

    Public Sub ReadFile()
        ComStr = My.Settings.SavedComPort
    End Sub
    Public Sub WriteFile()
        My.Settings.SavedComPort = ComStr
        My.Settings.Save()
    End Sub
End Module
