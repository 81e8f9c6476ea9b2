' Holds SMTP authentication settings as strings: a user, a password, a realm and two switches. All
' five are initialised inline, so serialization and Equals never meet a null on a new object. The
' two switches use different text conventions. PasswordEnable stores Boolean text read through
' CBool, while UseUserAuthentication stores "On"/"Off" and is tested only against "Off". Copy
' transfers all five strings to a new instance, and Equals compares them in declaration order,
' stopping at the first mismatch.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmtpAuthSetting

        Private myUser As String = ""
        Private myPassword As String = ""
        Private myRealm As String = ""
        ''' <summary>
        ''' CStr(False) yields "False", the form IsPasswordEnable reads back with CBool.
        ''' </summary>
        Private myPasswordEnable As String = CStr(False)
        ''' <summary>
        ''' This switch follows the On/Off convention rather than Boolean text, unlike
        ''' PasswordEnable above it.
        ''' </summary>
        Private myUseUserAuthentication As String = "Off"

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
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

        Public Property Realm() As String
            Get
                Return myRealm
            End Get
            Set(ByVal Value As String)
                myRealm = Value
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

        Public Property UseUserAuthentication() As String
            Get
                Return myUseUserAuthentication
            End Get
            Set(ByVal Value As String)
                myUseUserAuthentication = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning to the function name sets the value returned at End Function. The password
        ''' text is copied along with the other fields.
        ''' </summary>
        Public Function Copy() As CSmtpAuthSetting
            Dim stObj As New CSmtpAuthSetting
            With stObj
                .User = Me.User
                .Password = Me.Password
                .Realm = Me.Realm
                .PasswordEnable = Me.PasswordEnable
                .UseUserAuthentication = Me.UseUserAuthentication
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' Overloads leaves Object.Equals visible alongside this typed version. Here the password
        ''' is compared ordinally too, so two settings that differ only in password are unequal.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmtpAuthSetting) As Boolean
            With objInfo
                If Me.User.Equals(.User) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.Realm.Equals(.Realm) = False Then
                    Return False
                End If
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If
                If Me.UseUserAuthentication.Equals(.UseUserAuthentication) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool requires Boolean text or a number, so an "On"/"Off" value here raises
                ' InvalidCastException.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsUseUserAuthentication() As Boolean
            Get
                ' Only the text "Off" counts as off; any other value reads as True, including an
                ' empty string or Nothing, which VB's = treats as empty. Example: after
                ' UseUserAuthentication = "", IsUseUserAuthentication returns True.
                If Me.myUseUserAuthentication = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter normalises the field to exactly "On" or "Off".
                If Value = True Then
                    Me.myUseUserAuthentication = "On"
                Else
                    Me.myUseUserAuthentication = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace
