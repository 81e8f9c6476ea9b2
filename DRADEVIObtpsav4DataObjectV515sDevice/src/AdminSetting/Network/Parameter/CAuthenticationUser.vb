' Holds one authentication user record as five text fields that the XML serializer writes in this
' namespace, with a copy routine, a field-by-field comparison and a Boolean view of the
' password-enable flag. Index, User, Password and DomainName start empty. PasswordEnable keeps the
' flag as the text of a Boolean, and IsPasswordEnable reads and writes that same field, so only
' the string form is serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' AuthenticationUserクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUser

#Region "Properties Declaration"

        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property
        Private myIndex As String = ""

        ''' <summary>User</summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        Private myUser As String = ""

        ''' <summary>Password</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        Private myPassword As String = ""

        ''' <summary>DomainName</summary>
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property
        Private myDomainName As String = ""

        ''' <summary>PasswordEnable</summary>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' CType(False, String) yields "False", so a new instance reports the password as not
        ''' enabled and serializes that text.
        ''' </summary>
        Private myPasswordEnable As String = CType(False, String)

#End Region

#Region "Constructor"

        ''' <summary>
        ''' インスタンス初期化処理
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CAuthenticationUser
            ' Each field is set through its property on a new instance, so assigning a field on
            ' either object afterwards leaves the other unchanged.
            Dim objInfo As New CAuthenticationUser

            With objInfo
                .Index = Index
                .User = User
                .Password = Password
                .DomainName = DomainName
                .PasswordEnable = PasswordEnable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' Compares fields in declaration order with String.Equals, which is ordinal and
            ' case-sensitive, and returns False at the first mismatch. For example, PasswordEnable
            ' "true" and "True" count as unequal even though IsPasswordEnable reads True for both.
            ' The argument is not checked for Nothing, and a field holding Nothing on this
            ' instance raises a NullReferenceException.
            With objInfo
                ' Index
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                ' User
                If Me.User.Equals(.User) = False Then
                    Return False
                End If

                ' Password
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If

                ' DomainName
                If Me.DomainName.Equals(.DomainName) = False Then
                    Return False
                End If

                ' PasswordEnable
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region
#Region "Property IsPasswordEnable"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <returns>On/Offの判定</returns>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool parses the stored text in any letter case, so "True" and "true" both give
                ' True. Text it cannot convert, such as an empty string, raises
                ' InvalidCastException.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", the same form as the default, so the
                ' value reads back through CBool.
                myPasswordEnable = CStr(value)
            End Set
        End Property
#End Region

    End Class
End Namespace
