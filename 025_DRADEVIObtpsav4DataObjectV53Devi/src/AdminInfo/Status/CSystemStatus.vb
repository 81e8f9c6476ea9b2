' Carries six device mode and lock values as strings for XML serialization under the namespace on
' the class, with no parsing or validation of their content. Every field starts as an empty
' string, so two freshly created instances compare equal. Copy and the typed Equals each walk all
' six properties in the same order. A new property needs a line in Copy and a check in Equals, or
' copies and comparisons silently ignore it.
Option Strict On
Option Explicit On
Option Compare Binary
Imports System.Xml.Serialization

Namespace AdminInfo.Status

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Status")> _
    Public Class CSystemStatus

#Region " フィールド "

        ''' <summary>サービスモード中</summary>
        Private myServiceMode As String = ""

        ''' <summary>アドミニモード中</summary>
        Private myAdminMode As String = ""

        ''' <summary>機能制限中</summary>
        Private myDeviceLock As String = ""

        ''' <summary>Twain Lock中</summary>
        Private myTwainLock As String = ""

        ''' <summary>本体データ転送中</summary>
        Private myProgramUpdate As String = ""

        ''' <summary>割り込み中</summary>
        Private myInterrupt As String = ""

#End Region

#Region " プロパティ "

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

#End Region

#Region " Method "

        ''' <summary>
        ''' Produces a detached instance. The strings are shared but immutable, so changing a
        ''' property on either object afterwards leaves the other untouched.
        ''' </summary>
        Public Function Copy() As CSystemStatus

            Dim ret As New CSystemStatus
            With ret
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
                .Interrupt = Me.Interrupt
            End With

            Return ret

        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it. Only calls with a
        ''' CSystemStatus-typed argument reach this comparison. Calls through an Object reference,
        ''' and hash-based collections, still use reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean

            With objInfo
                ' Comparison is ordinal and case-sensitive, so "On" and "on" count as different.
                ' The first differing property ends the check. If this instance's property is
                ' Nothing the call throws; if only objInfo's is Nothing, the pair just compares
                ' unequal.
                If Not Me.ServiceMode.Equals(.ServiceMode) Then Return False
                If Not Me.AdminMode.Equals(.AdminMode) Then Return False
                If Not Me.DeviceLock.Equals(.DeviceLock) Then Return False
                If Not Me.TwainLock.Equals(.TwainLock) Then Return False
                If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then Return False
                If Not Me.Interrupt.Equals(.Interrupt) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
