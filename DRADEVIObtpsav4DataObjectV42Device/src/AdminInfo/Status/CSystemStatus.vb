' Carries six system mode and lock indicators (service mode, admin mode, device lock, TWAIN lock,
' program update, interrupt) as plain strings for XML serialization, and never reads meaning into
' their values. Copy builds a separate instance holding the same strings, and the typed Equals
' compares them one by one. A copy therefore compares equal until a property of either instance
' changes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace AdminInfo.Status
<XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Status")> _
Public Class CSystemStatus
    ''' <summary>
    ''' Each field starts as an empty string, so Copy and Equals work on a new instance without null
    ''' handling.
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
        Set(ByVal Value As String)
            myServiceMode = Value
        End Set
    End Property
    Public Property AdminMode() As String
        Get
            Return myAdminMode
        End Get
        Set(ByVal Value As String)
            myAdminMode = Value
        End Set
    End Property
    Public Property DeviceLock() As String
        Get
            Return myDeviceLock
        End Get
        Set(ByVal Value As String)
            myDeviceLock = Value
        End Set
    End Property
    Public Property TwainLock() As String
        Get
            Return myTwainLock
        End Get
        Set(ByVal Value As String)
            myTwainLock = Value
        End Set
    End Property
    Public Property ProgramUpdate() As String
        Get
            Return myProgramUpdate
        End Get
        Set(ByVal Value As String)
            myProgramUpdate = Value
        End Set
    End Property
    Public Property Interrupt() As String
        Get
            Return myInterrupt
        End Get
        Set(ByVal Value As String)
            myInterrupt = Value
        End Set
    End Property

    ''' <summary>
    ''' Strings are immutable, so the original and the copy can share the same string references and
    ''' still stay independent.
    ''' </summary>
    Public Function Copy() As CSystemStatus
        Dim objRtn As CSystemStatus

        objRtn = New CSystemStatus
        With objRtn
            .ServiceMode = ServiceMode
            .AdminMode = AdminMode
            .DeviceLock = DeviceLock
            .TwainLock = TwainLock
            .ProgramUpdate = ProgramUpdate
            .Interrupt = Interrupt

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Checks the properties in declaration order and stops at the first difference; the comparison
    ''' is ordinal and case-sensitive, so "On" and "on" differ. A Nothing argument or a Nothing
    ''' property on this instance throws NullReferenceException rather than returning False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean
        With objInfo

            If Me.ServiceMode.Equals(.ServiceMode) = False Then
                Return False
            End If

            If Me.AdminMode.Equals(.AdminMode) = False Then
                Return False
            End If

            If Me.DeviceLock.Equals(.DeviceLock) = False Then
                Return False
            End If

            If Me.TwainLock.Equals(.TwainLock) = False Then
                Return False
            End If

            If Me.ProgramUpdate.Equals(.ProgramUpdate) = False Then
                Return False
            End If

            If Me.Interrupt.Equals(.Interrupt) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
