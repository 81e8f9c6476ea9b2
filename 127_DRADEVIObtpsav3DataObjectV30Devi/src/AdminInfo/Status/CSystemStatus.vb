' Records six system-level mode and lock flags as strings in a form XmlSerializer can write and
' read back. No value is parsed or checked, so whatever text arrives is stored and compared
' verbatim. Copy builds a new instance with the same six values, and Equals compares them in
' declaration order, returning False at the first ordinal mismatch.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Status

    ''' <summary>
    ''' Namespace XmlSerializer uses for this type.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Status")> _
    Public Class CSystemStatus

        Public Property ServiceMode() As String
            Get
                Return mysServiceMode
            End Get
            Set(ByVal Value As String)
                mysServiceMode = Value
            End Set
        End Property
        Public Property AdminMode() As String
            Get
                Return mysAdminMode
            End Get
            Set(ByVal Value As String)
                mysAdminMode = Value
            End Set
        End Property
        Public Property DeviceLock() As String
            Get
                Return mysDeviceLock
            End Get
            Set(ByVal Value As String)
                mysDeviceLock = Value
            End Set
        End Property
        Public Property TwainLock() As String
            Get
                Return mysTwainLock
            End Get
            Set(ByVal Value As String)
                mysTwainLock = Value
            End Set
        End Property
        Public Property ProgramUpdate() As String
            Get
                Return mysProgramUpdate
            End Get
            Set(ByVal Value As String)
                mysProgramUpdate = Value
            End Set
        End Property
        Public Property Interrupt() As String
            Get
                Return mysInterrupt
            End Get
            Set(ByVal Value As String)
                mysInterrupt = Value
            End Set
        End Property

        ''' <summary>
        ''' All six start as "", so a fresh or partly deserialized instance compares without
        ''' NullReferenceException.
        ''' </summary>
        Private mysServiceMode As String = ""
        Private mysAdminMode As String = ""
        Private mysDeviceLock As String = ""
        Private mysTwainLock As String = ""
        Private mysProgramUpdate As String = ""
        Private mysInterrupt As String = ""

        ''' <summary>
        ''' XmlSerializer requires this public parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Assigning the strings is enough for an independent duplicate, since strings cannot be
        ''' changed in place.
        ''' </summary>
        Public Function Copy() As CSystemStatus
            Dim objInfo As New CSystemStatus
            With objInfo
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
                .Interrupt = Me.Interrupt
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean
            ' objInfo must not be Nothing, and this instance's six strings must be non-Nothing,
            ' because each is dereferenced.
            With objInfo
                ' Valueを比較する()
                If Not (Me.ServiceMode.Equals(.ServiceMode)) Then Return False
                If Not (Me.AdminMode.Equals(.AdminMode)) Then Return False
                If Not (Me.DeviceLock.Equals(.DeviceLock)) Then Return False
                If Not (Me.TwainLock.Equals(.TwainLock)) Then Return False
                If Not (Me.ProgramUpdate.Equals(.ProgramUpdate)) Then Return False
                If Not (Me.Interrupt.Equals(.Interrupt)) Then Return False
            End With
            ' Reached only when all six strings match exactly.
            Return True
        End Function

    End Class
End Namespace
