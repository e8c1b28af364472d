' Stand-in for the ASCOM platform: the focuser interface that a host calls, and the exceptions that a
' driver throws to it.
Namespace [Interface]
    Public Interface IFocuser
        ReadOnly Property Absolute() As Boolean
        Sub Halt()
        ReadOnly Property IsMoving() As Boolean
        Property Link() As Boolean
        ReadOnly Property MaxIncrement() As Integer
        ReadOnly Property MaxStep() As Integer
        Sub Move(ByVal val As Integer)
        ReadOnly Property Position() As Integer
        Sub SetupDialog()
        ReadOnly Property StepSize() As Double
        Property TempComp() As Boolean
        ReadOnly Property TempCompAvailable() As Boolean
        ReadOnly Property Temperature() As Double
    End Interface
End Namespace

Public Class InvalidOperationException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

Public Class PropertyNotImplementedException
    Inherits Exception

    Public Sub New(ByVal propertyName As String, ByVal accessorSet As Boolean)
        MyBase.New("Property " & propertyName & " is not implemented")
    End Sub
End Class
