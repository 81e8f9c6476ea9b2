' Holds six system-level strings: ServiceMode, AdminMode, DeviceLock, TwainLock, ProgramUpdate and
' Interrupt. It can duplicate or compare them. Values are kept and compared as plain text, with no
' parsing. Every backing field starts as an empty string, so Equals can call members on a new
' instance's values. Copy assigns all six into a fresh object. Equals checks them in declaration
' order and returns False at the first difference.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Status
''' <summary>
''' CSystemStatus class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Status")> _
Public Class CSystemStatus
    ''' <summary>
    ''' Empty by default rather than Nothing, because Equals calls a method on each of these six
    ''' values.
    ''' </summary>
    Private myServiceMode As String = ""
    Public Property ServiceMode() As String
        Get
            Return Me.myServiceMode
        End Get
        Set(ByVal Value As String)
            Me.myServiceMode = Value
        End Set
    End Property

    Private myAdminMode As String = ""
    Public Property AdminMode() As String
        Get
            Return Me.myAdminMode
        End Get
        Set(ByVal Value As String)
            Me.myAdminMode = Value
        End Set
    End Property

    Private myDeviceLock As String = ""
    Public Property DeviceLock() As String
        Get
            Return Me.myDeviceLock
        End Get
        Set(ByVal Value As String)
            Me.myDeviceLock = Value
        End Set
    End Property

    Private myTwainLock As String = ""
    Public Property TwainLock() As String
        Get
            Return Me.myTwainLock
        End Get
        Set(ByVal Value As String)
            Me.myTwainLock = Value
        End Set
    End Property

    Private myProgramUpdate As String = ""
    Public Property ProgramUpdate() As String
        Get
            Return Me.myProgramUpdate
        End Get
        Set(ByVal Value As String)
            Me.myProgramUpdate = Value
        End Set
    End Property

    Private myInterrupt As String = ""
    Public Property Interrupt() As String
        Get
            Return Me.myInterrupt
        End Get
        Set(ByVal Value As String)
            Me.myInterrupt = Value
        End Set
    End Property
    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************
    Public Function Copy() As CSystemStatus
        ' Assigns all six strings. A property added later has to be added here and in Equals, or
        ' copies will drop it.
        Dim newObject As CSystemStatus = New CSystemStatus()
        With newObject
            .ServiceMode = Me.ServiceMode
            .AdminMode = Me.AdminMode
            .DeviceLock = Me.DeviceLock
            .TwainLock = Me.TwainLock
            .ProgramUpdate = Me.ProgramUpdate
            .Interrupt = Me.Interrupt
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean
        ' objInfo must not be Nothing, because With reads its members without a check.
        With objInfo
            ' Ordinal, case-sensitive match: "A" against "a" returns False here, and the five
            ' later fields are then skipped.
            If Not (Me.ServiceMode.Equals(.ServiceMode)) Then
                Return False
            End If
            If Not (Me.AdminMode.Equals(.AdminMode)) Then
                Return False
            End If
            If Not (Me.DeviceLock.Equals(.DeviceLock)) Then
                Return False
            End If
            If Not (Me.TwainLock.Equals(.TwainLock)) Then
                Return False
            End If
            If Not (Me.ProgramUpdate.Equals(.ProgramUpdate)) Then
                Return False
            End If
            If Not (Me.Interrupt.Equals(.Interrupt)) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
