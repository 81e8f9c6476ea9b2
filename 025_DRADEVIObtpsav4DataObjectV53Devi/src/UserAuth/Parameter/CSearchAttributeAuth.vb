' Holds the search-attribute authentication switch together with a user name and password, all as
' strings. Enable stores "On" or "Off", and IsEnable reads it as a Boolean, treating empty text as
' off and ignoring letter case. Copy and Equals work on the three raw strings, so Equals is
' stricter than IsEnable about how the switch is spelled.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 検索属性認証設定(必須)
    ''' </summary>
    Public Class CSearchAttributeAuth

#Region " 定数 "

        ''' <summary>
        ''' 使用時."On"
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' 不使用時."Off"
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

#End Region

        ''' <summary>
        ''' 検索属性認証(必須)
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>
        ''' 検索属性認証(必須)プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Enable() As String
            Get
                ' Returns the raw text, which may be in any case or empty; IsEnable is the reader
                ' that tolerates both.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        Private myUser As String = ""
        ''' <summary>
        ''' ユーザー情報プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property User() As String
            Get
                Return myUser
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
        ''' パスワード情報プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Password() As String
            Get
                ' The password is held as plain text and passes unchanged through Copy and Equals.
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CSearchAttributeAuth
            Dim wObj As New CSearchAttributeAuth
            With wObj
                .Enable = Me.Enable
                .User = Me.User
                .Password = Me.Password
            End With

            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            With objInfo
                ' Enable is compared exactly, so "ON" against "On" returns False even though
                ' IsEnable is True for both. The argument must not be Nothing.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not User.Equals(.User) Then
                    Return False
                End If
                If Not Password.Equals(.Password) Then
                    Return False
                End If
            End With

            Return True
        End Function

#Region " Enable判定のプロパティ "

        ''' <summary>
        ''' 検索属性認証の有効判定プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty text is replaced with "Off" in the field itself, so reading
                ' IsEnable also changes what Enable returns afterward.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If

                ' Both sides are upper-cased before the comparison, so "on", "On" and "ON" all
                ' give True, while anything else, such as "Yes", gives False.
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes the canonical "On" or "Off", which then compares equal
                ' under Equals with any other object set the same way.
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
