Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports ASCOM
Imports ASCOM.Helper
Imports ASCOM.Interface
Imports ASCOM.Exceptions

''' <summary>
''' This is the COM-visible driver. ClassInterfaceType.None exposes only IFocuser to clients. The
''' Guid identifies the class in the registry, so changing it breaks existing registrations.
''' </summary>
<ClassInterface(ClassInterfaceType.None)> <Guid("f4cb976e-3bba-4ad7-9c60-751643caba8a")> Public Class Focuser
    Implements IFocuser

    ''' <summary>
    ''' This ID is used for both Register and Unregister. It equals this class's full name, which
    ''' COM interop uses as the default ProgID, so renaming either one breaks client lookup.
    ''' </summary>
    Private Shared s_csDriverID As String = "ASCOM.BradeBex.Focuser"
    Private Shared s_csDriverDescription As String = "EltaFen Focuser 2"

#Region "COM Registration and Unregistration"
    ' This function registers the driver with the ASCOM Chooser and
    ' is called automatically whenever this class is registered for
    ' COM Interop.

    ' This function unregisters the driver from the ASCOM Chooser and
    ' is called automatically whenever this class is unregistered from
    ' COM Interop.

    <ComRegisterFunction()> Public Shared Sub RegisterASCOM(ByVal T As Type)
        RegUnregASCOM(True)
    End Sub

    <ComUnregisterFunction()> Public Shared Sub UnregisterASCOM(ByVal T As Type)
        RegUnregASCOM(False)
    End Sub

    Private Shared Sub RegUnregASCOM(ByVal bRegister As Boolean)

        Dim P As New ASCOM.Helper.Profile
        P.DeviceTypeV = "Focuser" 'Requires Helper 5.0 or later
        If bRegister Then
            P.Register(s_csDriverID, s_csDriverDescription)
        Else
            P.Unregister(s_csDriverID)
        End If
        Try
            ' ReleaseComObject throws when its argument is not a COM object, and any such failure
            ' is ignored.
            Marshal.ReleaseComObject(P)
        Catch ex As Exception

        End Try
        P = Nothing
    End Sub
#End Region

#Region "Helper methods"

#End Region

#Region "Implementation of IFocuser"

    Public ReadOnly Property Absolute() As Boolean Implements IFocuser.Absolute
        Get
            Return MyFocuserIsAbsolute
        End Get
    End Property

    Public Sub Halt() Implements IFocuser.Halt
        ' Aborts only while a move has been flagged. Otherwise nothing is sent.
        If MyFocuserIsMoving Then
            AbortMove()
        End If
    End Sub

    Public ReadOnly Property IsMoving() As Boolean Implements IFocuser.IsMoving
        Get
            ' MoveDone is reset on every poll. True is returned only while MyFocuserIsMoving is
            ' set and the DONE reply has not yet cleared Moving.
            MoveDone = False
            If MyFocuserIsMoving = True Then
                CheckMoveEnded()
            End If
            If MoveDone = True Then
                MyFocuserIsMoving = False
            End If
            Return MyFocuserIsMoving

        End Get
    End Property

    Public Property Link() As Boolean Implements IFocuser.Link
        Get
            'Return True if the driver is connected to the focuser and False if not
            Return MyFocuserIsConnected
        End Get
        Set(ByVal value As Boolean)
            ' True starts a connect attempt while not connected; once connected it has no effect.
            ' False closes the port, so the next True opens it again.
            If value = False Then
                MyFocuserIsConnected = False
                m_serial.Connected = False
            ElseIf MyFocuserIsConnected = False Then
                ConnectFocuser()
            End If
        End Set
    End Property

    Public ReadOnly Property MaxIncrement() As Integer Implements IFocuser.MaxIncrement
        Get
            Return MaxInc
        End Get
    End Property

    Public ReadOnly Property MaxStep() As Integer Implements IFocuser.MaxStep
        Get
            Return MaxVal
        End Get
    End Property

    Public Sub Move(ByVal val As Integer) Implements IFocuser.Move
        ' Moves are refused while temperature compensation is on.
        If TempComp = False Then
            MyFocuserIsMoving = True
            ' The target is clamped to 0..MaxVal. With MaxVal 10000, 12000 becomes 10000 and -5
            ' becomes 0. The call returns only after the focuser reports DONE.
            If val < 0 Then val = 0
            If val > MaxVal Then val = MaxVal
            MoveFocuser(val)
        Else
            Throw New ASCOM.InvalidOperationException("move")
        End If
    End Sub

    Public ReadOnly Property Position() As Integer Implements IFocuser.Position
        Get
            Return CurPos
        End Get
    End Property

    Public Sub SetupDialog() Implements IFocuser.SetupDialog
        Dim dlg As New frmSetup()
        dlg.ShowDialog()
    End Sub

    Public ReadOnly Property StepSize() As Double Implements IFocuser.StepSize
        Get
            ' The device gives whole steps, which are widened to Double.
            Return StepVal
        End Get
    End Property

    Public Property TempComp() As Boolean Implements IFocuser.TempComp
        Get
            Return TempTrack
        End Get
        Set(ByVal Value As Boolean)
            ' The value is stored before sending, so the getter reflects the request even in
            ' ConfigMode, where nothing is sent.
            TempTrack = Value
            SetTempTracking()
        End Set
    End Property

    Public ReadOnly Property TempCompAvailable() As Boolean Implements IFocuser.TempCompAvailable
        Get
            'Return True if you can control whether the focuser makes temperature compensation moves. Return False if this is handled automatically
            Return True
        End Get
    End Property

    Public ReadOnly Property Temperature() As Double Implements IFocuser.Temperature
        ' gets the focuser temperature in Celsius degrees,
        '    throws a PropertyNotImplementedException if the focuser does not 
        '    have a temperature measurement.
        Get
            ' The device is queried on every read. In ConfigMode no query is made, so the last
            ' reading is returned or rejected.
            GetTempVal()
            If TempAvailable = True Then
                Return TempVal
            Else
                Throw New ASCOM.PropertyNotImplementedException("Temperature", True)
            End If
        End Get
    End Property

#End Region

End Class
