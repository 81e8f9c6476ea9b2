' Describes a single user entry, made of index, user name, password, domain name and a
' password-use flag, plus a typed CollectionBase list of such entries. A new entry has empty
' strings and the flag text "False" as CStr writes it, which the Boolean view parses with CBool.
' The list's Copy appends a Copy of each entry to a new list in order; its Equals returns False
' for Nothing or a different count and otherwise compares entries at matching positions with the
' entry's field-by-field Equals. IndexOf, Remove and Contains instead match entries by reference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 認証ユーザー
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthenticationUser")> _
    Public Class CAuthenticationUser

        ''' <summary>
        ''' Held as text; this class neither parses the index nor keeps it unique in a list.
        ''' </summary>
        Private myIndex As String
        ''' <summary>インデックス</summary>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Private myUser As String
        ''' <summary>認証ユーザ</summary>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal Value As String)
                Me.myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as plain text and carried through both Copy and Equals.
        ''' </summary>
        Private myPassword As String
        ''' <summary>パスワード 出力禁止</summary>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        Private myDomainName As String
        ''' <summary>ドメイン名</summary>
        ''' <remarks></remarks>
        Public Property DomainName() As String
            Get
                Return Me.myDomainName
            End Get
            Set(ByVal Value As String)
                Me.myDomainName = Value
            End Set
        End Property

        ''' <summary>
        ''' "True" or "False" text that IsPasswordEnable parses with CBool.
        ''' </summary>
        Private myPasswordEnable As String
        ''' <summary>パスワードを使用するか否か</summary>
        ''' <remarks></remarks>
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal Value As String)
                Me.myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings instead of Nothing allow Equals to call String.Equals on each field.
            Me.myIndex = ""
            Me.myUser = ""
            Me.myPassword = ""
            Me.myDomainName = ""
            Me.myPasswordEnable = CStr(False)
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUser
            Dim objNew As New CAuthenticationUser
            objNew.Index = Me.Index
            objNew.User = Me.User
            objNew.Password = Me.Password
            objNew.DomainName = Me.DomainName
            objNew.PasswordEnable = Me.PasswordEnable
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較をします。
        ''' </summary>
        ''' <param name="objInfo">要素オブジェクト</param>
        ''' <returns>objInfoと同一ならTrue。</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' objInfo must not be Nothing. All five fields, the password among them, are compared
            ' ordinally and case-sensitively, so PasswordEnable "False" and "false" differ
            ' although IsPasswordEnable reads both as False.
            Dim _Authenticationinfo As CAuthenticationUser
            _Authenticationinfo = objInfo

            If Me.Index.Equals(_Authenticationinfo.Index) = False Then
                Return False
            End If

            If Me.User.Equals(_Authenticationinfo.User) = False Then
                Return False
            End If

            If Me.Password.Equals(_Authenticationinfo.Password) = False Then
                Return False
            End If

            If Me.DomainName.Equals(_Authenticationinfo.DomainName) = False Then
                Return False
            End If

            If Me.PasswordEnable.Equals(_Authenticationinfo.PasswordEnable) = False Then
                Return False
            End If

            _Authenticationinfo = Nothing
            Return True
        End Function

#Region "不要プロパティ"
        ''' <summary>パスワードを使用するか否か ON/Off</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool takes Boolean or numeric text; a value such as "Off" throws
                ' InvalidCastException.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr stores "True" or "False", the same form as the constructor default.
                Me.myPasswordEnable = CStr(value)
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' 認証ユーザー リスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

        ''' <summary>インデクサ</summary>
        ''' <value>インデックス番号</value>
        ''' <returns>認証ユーザー</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' index must be within 0 to Count - 1, or the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CAuthenticationUser)
            End Get
            Set(ByVal value As CAuthenticationUser)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションに要素を追加します。
        ''' </summary>
        ''' <param name="value">追加する認証ユーザーオブジェクト</param>
        ''' <returns>追加した位置に付けられたインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            ' Returns where the entry landed, equal to the Count before adding; adding the same
            ' entry object twice is allowed.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' コレクション内の要素のインデックスを取得します。
        ''' </summary>
        ''' <param name="value">検索する認証ユーザーオブジェクト</param>
        ''' <returns>要素のインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            ' The underlying list uses Object.Equals, not overridden by the entry type, so
            ' matching is by reference and an equal-valued but distinct entry returns -1.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素をコレクションに挿入します。
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">挿入する認証ユーザーオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            ' index may be 0 through Count; index Count places the entry at the end.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションから要素を削除します。
        ''' </summary>
        ''' <param name="value">削除する認証ユーザーオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationUser)
            ' Removes the first occurrence of this very object; nothing happens if it is not in
            ' the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに指定した要素が含まれているかどうかを確認します。
        ''' </summary>
        ''' <param name="value">確認する認証ユーザーオブジェクト</param>
        ''' <returns>含まれていればTrue</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            ' Matches by reference, the same way IndexOf does.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' インスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUserList
            ' Entries are copied through their own Copy and appended in order; for an empty list
            ' the loop from 0 to -1 adds nothing.
            Dim objNew As New CAuthenticationUserList
            Dim _max As Integer = (Me.Count - 1)
            For i As Integer = 0 To _max
                objNew.Add(Me.Item(i).Copy)
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較をします。
        ''' </summary>
        ''' <param name="objInfo">認証ユーザーオブジェクト。 </param>
        ''' <returns>objInfoと同一ならTrue。</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean

            ' Nothing gives False here rather than an exception, unlike the entry-level Equals.
            If objInfo Is Nothing = True Then
                Return False
            End If

            ' A count difference settles the result without comparing any entry; 4 entries against
            ' 5 returns False at once.
            If objInfo.Count <> Me.Count() Then
                Return False
            End If

            Dim objSelf As CAuthenticationUser
            Dim objTmpAuth As CAuthenticationUser

            Dim _max As Integer = (Me.Count() - 1)
            For i As Integer = 0 To _max
                objTmpAuth = objInfo.Item(i)
                objSelf = Me.Item(i)
                ' Only entries at equal positions are compared, so reordered but otherwise
                ' identical lists are unequal; the field test is the typed Equals of objInfo's
                ' entry.
                If objTmpAuth.Equals(objSelf) = False Then
                    objTmpAuth = Nothing
                    objSelf = Nothing
                    Return False
                End If
            Next

            ' Reached by two empty lists as well, which therefore compare equal.
            Return True

        End Function

    End Class
End Namespace
