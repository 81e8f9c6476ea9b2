Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' There is no XmlType attribute, so the XML type name is the class name itself.
    ''' </summary>
    Public Class CSmtpAuthSetting

        Private myUser As String = ""
        Private myPassword As String = ""
        Private myRealm As String = ""
        ''' <summary>
        ''' Assigning the Boolean False to a String field stores the text "False". IsPasswordEnable
        ''' converts that text back.
        ''' </summary>
        Private myPasswordEnable As String = False
        ''' <summary>
        ''' The default is Off. The constant can be used above its declaration because Const values
        ''' are fixed at compile time.
        ''' </summary>
        Private myUseUserAuthentication As String = UseUserAuthentication_Off

        Public Const UseUserAuthentication_Off As String = "Off"
        Public Const UseUserAuthentication_On As String = "On"

        ''' <summary>
        ''' Starts as a new object rather than Nothing, so Copy and Equals can call it directly.
        ''' </summary>
        Private myAuthSystemSetting As New CAuthSystemSetting()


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

        Public Property AuthSystemSetting() As CAuthSystemSetting
            Get
                Return myAuthSystemSetting
            End Get
            Set(ByVal Value As CAuthSystemSetting)
                myAuthSystemSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' AuthSystemSetting goes through its own Copy rather than being shared.
        ''' </summary>
        Public Function Copy() As CSmtpAuthSetting
            Dim objInfo As New CSmtpAuthSetting()
            With objInfo
                .User = User
                .Password = Password
                .Realm = Realm
                .PasswordEnable = PasswordEnable
                .UseUserAuthentication = UseUserAuthentication
                .AuthSystemSetting = AuthSystemSetting.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Case-sensitive, and Password is compared too, so a password change alone makes two
        ''' objects unequal. Passing Nothing throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmtpAuthSetting) As Boolean
            With objInfo
                If Not User.Equals(.User) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not Realm.Equals(.Realm) Then Return False
                If Not PasswordEnable.Equals(.PasswordEnable) Then Return False
                If Not UseUserAuthentication.Equals(.UseUserAuthentication) Then Return False
                If Not AuthSystemSetting.Equals(.AuthSystemSetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Text that VB cannot convert to Boolean, including an empty string, throws
        ''' InvalidCastException when read. The setter stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CType(myPasswordEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Only the exact text Off reads as False. Empty text, On, or anything else reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUseUserAuthentication() As Boolean
            Get
                If myUseUserAuthentication = UseUserAuthentication_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myUseUserAuthentication = UseUserAuthentication_On
                Else
                    myUseUserAuthentication = UseUserAuthentication_Off
                End If
            End Set
        End Property

    End Class

End Namespace
