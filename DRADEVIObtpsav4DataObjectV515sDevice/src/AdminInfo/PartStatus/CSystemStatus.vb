' Holds six system-state strings covering modes, locks, program update and interrupt, for XML
' serialization under the Status namespace. It also provides a value copy and a field-by-field
' comparison.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Status
    <XmlTypeAttribute(Namespace:="DataObjectV515s.Device.AdminInfo.Status")> _
    Public Class CSystemStatus
        ''' <summary>
        ''' The initialisers give every field an empty string, so one new instance compares equal to
        ''' another new instance instead of throwing in Equals.
        ''' </summary>
        Private myServiceMode As String = ""
        Private myAdminMode As String = ""
        Private myDeviceLock As String = ""
        Private myTwainLock As String = ""
        Private myProgramUpdate As String = ""
        Private myInterrupt As String = ""

        Public Property ServiceMode() As String
            Get
                Return myServiceMode
            End Get
            Set(ByVal value As String)
                myServiceMode = value
            End Set
        End Property

        Public Property AdminMode() As String
            Get
                Return myAdminMode
            End Get
            Set(ByVal value As String)
                myAdminMode = value
            End Set
        End Property

        Public Property DeviceLock() As String
            Get
                Return myDeviceLock
            End Get
            Set(ByVal value As String)
                myDeviceLock = value
            End Set
        End Property

        Public Property TwainLock() As String
            Get
                Return myTwainLock
            End Get
            Set(ByVal value As String)
                myTwainLock = value
            End Set
        End Property

        Public Property ProgramUpdate() As String
            Get
                Return myProgramUpdate
            End Get
            Set(ByVal value As String)
                myProgramUpdate = value
            End Set
        End Property

        Public Property Interrupt() As String
            Get
                Return myInterrupt
            End Get
            Set(ByVal value As String)
                myInterrupt = value
            End Set
        End Property

        ''' <summary>
        ''' Kept public and parameterless because XmlSerializer needs such a constructor to create
        ''' instances during deserialization; the field initialisers leave it nothing to do.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies string references, which is enough for an independent copy because strings are
        ''' immutable.
        ''' </summary>
        Public Function Copy() As CSystemStatus
            Dim data As CSystemStatus = New CSystemStatus
            With data
                .ServiceMode = ServiceMode
                .AdminMode = AdminMode
                .DeviceLock = DeviceLock
                .TwainLock = TwainLock
                .ProgramUpdate = ProgramUpdate
                .Interrupt = Interrupt
            End With
            Return data
        End Function

        ''' <summary>
        ''' Compares the six fields in the same order as Copy, using exact, case-sensitive
        ''' String.Equals, and returns False at the first difference. objInfo and this instance's
        ''' fields must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemStatus) As Boolean
            With objInfo
                If Not ServiceMode.Equals(.ServiceMode) Then Return False
                If Not AdminMode.Equals(.AdminMode) Then Return False
                If Not DeviceLock.Equals(.DeviceLock) Then Return False
                If Not TwainLock.Equals(.TwainLock) Then Return False
                If Not ProgramUpdate.Equals(.ProgramUpdate) Then Return False
                If Not Interrupt.Equals(.Interrupt) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
