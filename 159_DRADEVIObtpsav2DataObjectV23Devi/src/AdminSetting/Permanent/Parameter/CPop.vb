' Holds a POP mail server setting as eight strings: address, server type, port, name, password,
' automatic flag, interval and timeout, all empty by default. Copy transfers each string into a
' new instance. Equals compares all eight in declaration order and returns False at the first
' difference. Numeric-looking values such as port, interval and timeout are kept as text, and
' nothing in the class checks or parses them.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPop

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        Private myAddress As String = ""
        Private myServerType As String = ""
        ''' <summary>
        ''' Stored as text, so "110" and "0110" are different values to Equals even though both read
        ''' as the same number.
        ''' </summary>
        Private myPort As String = ""
        Private myName As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Exposed through the AutoInfo property; Copy and Equals use that property name.
        ''' </summary>
        Private myAuto As String = ""
        Private myInterval As String = ""
        Private myTimeout As String = ""

        ''' <summary>Address</summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property
        ''' <summary>Server Type</summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property
        ''' <summary>Port</summary>
        Public Property Port() As String
            Get
                Return myPort
            End Get
            Set(ByVal value As String)
                myPort = value
            End Set
        End Property
        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        ''' <summary>Password</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>AutoInfo</summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property
        ''' <summary>Interval</summary>
        Public Property Interval() As String
            Get
                Return myInterval
            End Get
            Set(ByVal value As String)
                myInterval = value
            End Set
        End Property
        ''' <summary>Timeout</summary>
        Public Property Timeout() As String
            Get
                Return myTimeout
            End Get
            Set(ByVal value As String)
                myTimeout = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPop</returns>
        Public Function Copy() As CPop
            ' Strings are immutable, so the copy shares no state that either instance could change
            ' for the other.
            Dim newObj As New CPop
            With newObj
                .Address = Address
                .ServerType = ServerType
                .Port = Port
                .Name = Name
                .Password = Password
                .AutoInfo = AutoInfo
                .Interval = Interval
                .Timeout = Timeout
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CPop) As Boolean
            ' Precondition: objInfo is not Nothing. Each check uses String.Equals, which is
            ' ordinal and case-sensitive, so an address that differs only in letter case counts as
            ' different.
            With objInfo
                If Not Address.Equals(.Address) Then
                    Return False
                End If
                If Not ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not Port.Equals(.Port) Then
                    Return False
                End If
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                ' The password is part of equality, so settings that differ only by password are
                ' unequal.
                If Not Password.Equals(.Password) Then
                    Return False
                End If
                If Not AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not Interval.Equals(.Interval) Then
                    Return False
                End If
                If Not Timeout.Equals(.Timeout) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
