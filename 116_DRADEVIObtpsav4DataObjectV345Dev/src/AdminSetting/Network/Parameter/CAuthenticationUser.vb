' Holds one authentication user entry: an index, a user name, a password, a domain or workgroup
' name, and a text flag saying whether a password is set. Every member is text; all start empty
' except the flag, which starts as "False". Copy duplicates every field into a new instance, and
' Equals compares all five fields in order, including the password. IsPasswordEnable gives a
' Boolean view of the flag and is kept out of XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("AuthenticationUser")> _
    Public Class CAuthenticationUser

        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Property Index() As String
            Set(ByVal Value As String)
                myIndex = Value
            End Set
            Get
                Return myIndex
            End Get
        End Property
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call String.Equals on it
        ''' for a new instance.
        ''' </summary>
        Private myIndex As String = ""

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        Public Property User() As String
            Set(ByVal Value As String)
                myUser = Value
            End Set
            Get
                Return myUser
            End Get
        End Property
        Private myUser As String = ""

        ''' <summary>
        ''' パスワード
        ''' </summary>
        Public Property Password() As String
            Set(ByVal Value As String)
                myPassword = Value
            End Set
            Get
                Return myPassword
            End Get
        End Property
        ''' <summary>
        ''' The password is held as plain text in memory and is copied and compared by Copy and
        ''' Equals like any other field.
        ''' </summary>
        Private myPassword As String = ""

        ''' <summary>
        ''' ドメイン／ワークグループ名
        ''' </summary>
        Public Property DomainName() As String
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
            Get
                Return myDomainName
            End Get
        End Property
        Private myDomainName As String = ""

        ''' <summary>
        ''' パスワードを設定するかどうか
        ''' </summary>
        Public Property PasswordEnable() As String
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
            Get
                Return myPasswordEnable
            End Get
        End Property
        ''' <summary>
        ''' The Boolean literal False is converted to the text "False" at initialization.
        ''' </summary>
        Private myPasswordEnable As String = False

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUser
            ' Every member is a string, and strings cannot be changed in place, so copying the
            ' references gives an independent object.
            Dim objNew As New CAuthenticationUser
            With objNew
                .Index = Me.Index
                .User = Me.User
                .Password = Me.Password
                .DomainName = Me.DomainName
                .PasswordEnable = Me.PasswordEnable
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' objInfo must not be Nothing. Comparisons are ordinal and case-sensitive, so the user
            ' names "Admin" and "admin" differ.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.User.Equals(.User) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.DomainName.Equals(.DomainName) = False Then
                    Return False
                End If
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XML読み書き用 Is設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Set(ByVal value As Boolean)
                ' True or False is stored as the text "True" or "False", and the getter converts
                ' it back. PasswordEnable must therefore hold text that converts to a Boolean for
                ' this property to be read.
                myPasswordEnable = value
            End Set
            Get
                Return myPasswordEnable
            End Get
        End Property
    End Class
End Namespace
