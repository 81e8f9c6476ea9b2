' Holds one authentication user entry as five strings: a 0-based index, user name, password,
' domain and a password on/off flag. All five are public read/write properties, so XmlSerializer
' writes and reads them. IsPasswordEnable is a Boolean view of the flag kept out of XML. Copy
' duplicates the strings into a new instance, and Equals compares all five, password included,
' with ordinal, case-sensitive String.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' 認証ユーザーを保持するクラス
    ''' </summary>
    <XmlType(TypeName:="AuthenticationUser")> _
     Public Class CAuthenticationUser

#Region " Property "

        ''' <summary>
        ''' インデックス
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' インデックス(0origin)
        ''' </summary>
        Public Property Index() As String
            Get
                Index = myIndex
            End Get
            Set(ByVal Value As String)
                ' Index is text, not a number, so "1" and "01" are different indexes for Equals.
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー
        ''' </summary>
        Private myUser As String = ""
        ''' <summary>
        ''' ユーザー
        ''' </summary>
        Public Property User() As String
            Get
                ' Every string field starts as a value, never Nothing, so Equals between two fresh
                ' instances returns True without a null error.
                User = myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        Private myPassword As String = ""
        ''' <summary>
        ''' パスワード
        ''' </summary>
        Public Property Password() As String
            Get
                Password = myPassword
            End Get
            Set(ByVal Value As String)
                ' The password is held and copied as plain text and takes part in Equals like the
                ' other members.
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' 所属ドメイン
        ''' </summary>
        Private myDomainName As String = ""
        ''' <summary>
        ''' 所属ドメイン
        ''' </summary>
        Public Property DomainName() As String
            Get
                DomainName = myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワードのON/OFF
        ''' </summary>
        Private myPasswordEnable As String = False
        ''' <summary>
        ''' パスワードのON/OFF
        ''' </summary>
        Public Property PasswordEnable() As String
            Get
                ' The field starts as the text "False", the string form of the Boolean literal it
                ' is initialised with.
                PasswordEnable = myPasswordEnable
            End Get
            Set(ByVal Value As String)
                ' Any text is kept, but IsPasswordEnable converts it back to Boolean, so text such
                ' as "On" would make that getter throw InvalidCastException.
                myPasswordEnable = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CAuthenticationUser

            ' Strings are immutable in .NET, so assigning them is enough for an independent copy.
            Dim cpy As New CAuthenticationUser

            With cpy
                .Index = Index
                .User = User
                .Password = Password
                .DomainName = DomainName
                .PasswordEnable = PasswordEnable
            End With

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean

            ' objInfo must not be Nothing, since reading .Index from it throws. A Nothing member
            ' on objInfo just gives False, while a Nothing member on this instance throws when its
            ' Equals is called.
            With objInfo

                ' Members are checked in the order Index, User, Password, DomainName,
                ' PasswordEnable, and the first mismatch returns False.
                If Index.Equals(.Index) = False Then
                    Return False
                End If

                If User.Equals(.User) = False Then
                    Return False
                End If

                If Password.Equals(.Password) = False Then
                    Return False
                End If

                If DomainName.Equals(.DomainName) = False Then
                    Return False
                End If

                ' Compared as text, so "True" and "true" differ here although IsPasswordEnable
                ' reads both as True.
                If PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region " Properties Using In Sharp "

        ''' <summary>
        ''' パスワードのON/OFF (True:有効)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Converts the stored text to Boolean: "True" gives True and the default "False"
                ' gives False.
                IsPasswordEnable = myPasswordEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as "True" or "False", which the serialized PasswordEnable
                ' then carries.
                myPasswordEnable = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
