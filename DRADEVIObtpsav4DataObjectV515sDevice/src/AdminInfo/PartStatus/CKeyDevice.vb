' Describes a key device part as three status strings plus a nested CKeyDeviceList of
' CKeyDeviceInfo entries. Copy clones the strings and asks the nested list for its own copy, which
' clones each entry. Equals checks the strings first and then defers to CKeyDeviceList.Equals,
' which compares entries by position. Option Strict On makes the casts and overload calls here
' compile-time checked.
Option Strict On
Option Explicit On
Option Compare Binary
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

#Region " フィールド "

        ''' <summary>Type</summary>
        Private myType As String = ""

        ''' <summary>Status</summary>
        Private myStatus As String = ""

        ''' <summary>オプション品搭載状態</summary>
        Private myInstalled As String = ""

        ''' <summary>
        ''' Starts as an empty list rather than Nothing, so Copy and Equals can call into it on a
        ''' freshly constructed object. Setting the property to Nothing makes both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myKeyDeviceList As New CKeyDeviceList

#End Region

#Region " プロパティ "

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
        Public Property KeyDeviceList() As CKeyDeviceList
            Get
                Return myKeyDeviceList
            End Get
            Set(ByVal Value As CKeyDeviceList)
                myKeyDeviceList = Value
            End Set
        End Property

#End Region

#Region " Method "

        Public Function Copy() As CKeyDevice

            Dim ret As New CKeyDevice
            With ret
                .Type = Me.Type
                .Status = Me.Status
                .Installed = Me.Installed
                ' Copying through CKeyDeviceList.Copy gives the clone its own list and its own
                ' CKeyDeviceInfo objects. Adding to or editing the clone's list therefore leaves
                ' this one unchanged.
                .KeyDeviceList = Me.KeyDeviceList.Copy
            End With
            Return ret

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The list check comes last and returns False when the other
        ''' object's list is Nothing or differs in count, order or any entry's fields.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Status.Equals(.Status) Then Return False
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.KeyDeviceList.Equals(.KeyDeviceList) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
