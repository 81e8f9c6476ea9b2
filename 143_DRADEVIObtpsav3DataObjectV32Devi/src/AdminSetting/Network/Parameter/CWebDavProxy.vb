' Holds WebDAV proxy settings: server address, port, user name, password and a password switch,
' all as text for XmlSerializer. Copy duplicates all five fields, and the typed Equals compares
' all five, the password included. IsPasswordEnable, kept out of the XML, converts the
' "True"/"False" switch text with CBool and CStr.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CWebDavProxy

        Private myServerAddress As String = ""
        ''' <summary>
        ''' The port defaults to the text "8080". The setter stores any string, so nothing checks
        ''' that it is a valid port number.
        ''' </summary>
        Private myPortNo As String = "8080"
        Private myUserName As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Starts as "False" from CStr(False), so IsPasswordEnable can read it before anything is
        ''' assigned.
        ''' </summary>
        Private myPasswordEnable As String = CStr(False)

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        Public Function Copy() As CWebDavProxy
            Dim stObj As New CWebDavProxy
            With stObj
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .PasswordEnable = Me.PasswordEnable
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' Compares the five strings in order, ordinally and case-sensitively, and returns False at
        ''' the first mismatch. For example, PasswordEnable "true" against "True" is unequal here,
        ''' although IsPasswordEnable gives True for both. A Nothing argument raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavProxy) As Boolean
            With objInfo
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool throws InvalidCastException for text it cannot read, such as an empty
                ' string, while "True"/"False" in any case and numeric text convert.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = CStr(Value)
            End Set
        End Property
    End Class

End Namespace
