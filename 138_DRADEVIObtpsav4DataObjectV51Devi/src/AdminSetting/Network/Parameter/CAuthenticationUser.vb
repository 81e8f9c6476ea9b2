' Holds one user entry for the XML element named AuthenticationUser: an Index key, a user name, a
' password, a domain name and a password flag, all kept as text. New sets every field to an empty
' string except the flag, which becomes "False". Copy transfers the five strings to a new
' instance, and Equals compares the same five in order and stops at the first difference.
' IsPasswordEnable is a Boolean view over the flag that the XML leaves out, while PasswordEnable
' carries the text that is serialized and compared.
Namespace AdminSetting.Network.Parameter

    '*******************************************************************************
    '認証用ユーザー
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationUser")> _
    Public Class CAuthenticationUser
        '*********************************************************************
        'メンバ変数宣言
        '*********************************************************************
        Private myIndex As String
        Private myUser As String
        Private myPassword As String
        Private myDomainName As String
        ''' <summary>
        ''' Per the trailing note the flag holds "True" or "False"; IsPasswordEnable converts it in
        ''' both directions, and its setter only ever writes one of those two texts.
        ''' </summary>
        Private myPasswordEnable As String  'Passwordの有効化("True"/"False")
        '*********************************************************************
        'Property定義
        '*********************************************************************
        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Index = myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                User = myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' Password
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Password = myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' DomainName
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DomainName() As String
            Get
                DomainName = myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property
        ''' <summary>
        ''' PasswordEnable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PasswordEnable() As String
            Get
                PasswordEnable = myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        '*********************************************************************
        '	Newインスタンスの生成
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            myIndex = ""
            myUser = ""
            myPassword = ""
            myDomainName = ""
            ' Assigning the Boolean False to this String field converts it to the text "False", so
            ' a new instance has PasswordEnable = "False" and IsPasswordEnable = False.
            myPasswordEnable = False
        End Sub

        '*********************************************************************
        '	Copy
        '*********************************************************************
        Public Function Copy() As CAuthenticationUser
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CAuthenticationUser
            'コピーする
            tmpData = New CAuthenticationUser
            ' Only strings are copied, and strings are immutable, so sharing them gives the copy
            ' independent values; each property setter is a plain field assignment.
            With tmpData
                .Index = Index
                .User = User
                .Password = Password
                .DomainName = DomainName
                .PasswordEnable = PasswordEnable
            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	Equals
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' The result stays False on every early exit and turns True only after all five
            ' comparisons match.
            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CAuthenticationUser

            'Index設定が異なる場合
            tmpObj = objInfo
            ' Each check uses String.Equals, which is ordinal and case-sensitive, so a flag of
            ' "true" differs from "True" here. objInfo must not be Nothing, and none of this
            ' instance's five fields may be Nothing, or the call raises NullReferenceException.
            If Me.Index.Equals(tmpObj.Index) = False Then
                Exit Function
            End If

            'User設定が異なる場合
            If Me.User.Equals(tmpObj.User) = False Then
                Exit Function
            End If

            'Password設定が異なる場合
            If Me.Password.Equals(tmpObj.Password) = False Then
                ' The password text takes part in equality like the other fields, so two entries
                ' that differ only in password are unequal.
                Exit Function
            End If

            'DomainName設定が異なる場合
            If Me.DomainName.Equals(tmpObj.DomainName) = False Then
                Exit Function
            End If

            'PasswordEnable設定が異なる場合
            If Me.PasswordEnable.Equals(tmpObj.PasswordEnable) = False Then
                ' The flag is compared as text, not through IsPasswordEnable, so "True" and "true"
                ' make the entries unequal.
                Exit Function
            End If

            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True
        End Function

        ''' <summary>
        ''' PasswordEnable
        ''' </summary>
        ''' <remarks>
        ''' パスワードを変更する/しない
        ''' </remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Under implicit conversion the getter accepts "True" or "False" in any case, or
                ' numeric text, and raises InvalidCastException for other text; the setter writes
                ' "True" or "False". XmlIgnore keeps this view out of the XML.
                IsPasswordEnable = myPasswordEnable
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = Value
            End Set
        End Property

    End Class

End Namespace
