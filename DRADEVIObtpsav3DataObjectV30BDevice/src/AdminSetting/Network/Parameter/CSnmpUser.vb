' Describes one SNMP user: an index, a user name, two passwords, an access type, and two
' Boolean-text switches for the two passwords. All fields are initialised inline to empty text or
' "False", so a new instance can be serialized and compared without null checks. The AccessType
' constants list the expected values, but the property accepts any string and starts empty,
' matching none of them. IsEnableAuthPassword and IsEnablePrivacyPassword are excluded from XML
' and convert the switches through CBool, while Copy and Equals treat all seven strings alike,
' passwords included.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CSnmpUser

        Private myIndex As String = ""
        Private myUserName As String = ""
        Private myAuthPassword As String = ""
        Private myPrivacyPassword As String = ""
        Private myAccessType As String = ""
        ''' <summary>
        ''' CStr(False) gives "False", which CBool in the matching Is property reads back as False.
        ''' </summary>
        Private myEnableAuthPassword As String = CStr(False)
        Private myEnablePrivacyPassword As String = CStr(False)

        ''' <summary>
        ''' Equals compares AccessType ordinally, so a value must match a constant's exact case to
        ''' equal an object set from that constant.
        ''' </summary>
        Public Const AccessType_ReadWrite As String = "ReadWrite"
        Public Const AccessType_ReadOnly As String = "ReadOnly"
        Public Const AccessType_Discovery As String = "Discovery"

        ''' <summary>
        ''' Index is text, so Equals treats "1" and "01" as different users.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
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

        ''' <summary>
        ''' The password strings are kept separate from their Enable switches; nothing here clears
        ''' or checks a password when its switch is "False".
        ''' </summary>
        Public Property AuthPassword() As String
            Get
                Return myAuthPassword
            End Get
            Set(ByVal Value As String)
                myAuthPassword = Value
            End Set
        End Property

        Public Property PrivacyPassword() As String
            Get
                Return myPrivacyPassword
            End Get
            Set(ByVal Value As String)
                myPrivacyPassword = Value
            End Set
        End Property

        Public Property AccessType() As String
            Get
                Return myAccessType
            End Get
            Set(ByVal Value As String)
                myAccessType = Value
            End Set
        End Property

        Public Property EnableAuthPassword() As String
            Get
                Return myEnableAuthPassword
            End Get
            Set(ByVal Value As String)
                myEnableAuthPassword = Value
            End Set
        End Property

        Public Property EnablePrivacyPassword() As String
            Get
                Return myEnablePrivacyPassword
            End Get
            Set(ByVal Value As String)
                myEnablePrivacyPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Every field, including both passwords, is transferred unchanged to the new instance.
        ''' </summary>
        Public Function Copy() As CSnmpUser
            Dim stObj As New CSnmpUser
            With stObj
                .Index = Me.Index
                .UserName = Me.UserName
                .AuthPassword = Me.AuthPassword
                .PrivacyPassword = Me.PrivacyPassword
                .AccessType = Me.AccessType
                .EnableAuthPassword = Me.EnableAuthPassword
                .EnablePrivacyPassword = Me.EnablePrivacyPassword
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' Fields are compared in declaration order, stopping at the first mismatch, so a differing
        ''' Index returns False before the passwords are read. The comparison is ordinal, and
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSnmpUser) As Boolean
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If Me.AuthPassword.Equals(.AuthPassword) = False Then
                    Return False
                End If
                If Me.PrivacyPassword.Equals(.PrivacyPassword) = False Then
                    Return False
                End If
                If Me.AccessType.Equals(.AccessType) = False Then
                    Return False
                End If
                If Me.EnableAuthPassword.Equals(.EnableAuthPassword) = False Then
                    Return False
                End If
                If Me.EnablePrivacyPassword.Equals(.EnablePrivacyPassword) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsEnableAuthPassword() As Boolean
            Get
                ' CBool accepts the "True"/"False" text produced by CStr(Boolean); text such as
                ' "On" raises InvalidCastException.
                Return CBool(Me.myEnableAuthPassword)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableAuthPassword = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnablePrivacyPassword() As Boolean
            Get
                ' The privacy switch uses the same conversion. Example: setting
                ' IsEnablePrivacyPassword = True stores "True", and reading it back returns True.
                Return CBool(Me.myEnablePrivacyPassword)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnablePrivacyPassword = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
