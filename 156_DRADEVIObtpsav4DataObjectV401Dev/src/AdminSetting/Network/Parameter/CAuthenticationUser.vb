' Holds authentication users for XML serialization. CAuthenticationUser keeps an index, user name,
' password, domain and a password-enabled flag, all as strings. CAuthenticationUserList wraps
' CollectionBase to give typed access to those users. The list's Copy copies each user in order.
' The list's Equals checks counts first and then compares users position by position with the
' user's field-by-field Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' CAuthenticationUserクラスの定義を行います.
    ''' </summary>
    ''' <remarks>Authentication User機能情報セット用オブジェクト</remarks>
    <XmlType("AuthenticationUser")> _
    Public Class CAuthenticationUser
        'Password機能の情報を格納するオブジェクト

#Region "Member"

        ''' <summary>
        ''' Every user field is text with an empty default. The Index is kept as a string, not a
        ''' number.
        ''' </summary>
        Private myIndex As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myDomainName As String = ""
        ''' <summary>
        ''' Stored as the text that CStr makes from a Boolean, so IsPasswordEnable can convert it
        ''' back with CBool.
        ''' </summary>
        Private myPasswordEnable As String = CStr(False)

#End Region

#Region "Property"
        ''' <summary>Index 情報取得用オブジェクト プロパティ</summary>
        ''' <value>Index 情報をセットする場合に指定します.</value>
        ''' <returns>Index 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Set(ByVal value As String)
                myIndex = value
            End Set
            Get
                Index = myIndex
            End Get
        End Property

        ''' <summary>User 情報取得用オブジェクト プロパティ</summary>
        ''' <value>User 情報をセットする場合に指定します.</value>
        ''' <returns>User 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property User() As String
            Set(ByVal value As String)
                myUser = value
            End Set
            Get
                User = myUser
            End Get
        End Property

        ''' <summary>Password 情報取得用オブジェクト プロパティ</summary>
        ''' <value>Password 情報をセットする場合に指定します.</value>
        ''' <returns>Password 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Set(ByVal value As String)
                myPassword = value
            End Set
            Get
                Password = myPassword
            End Get
        End Property

        ''' <summary>DomainName 情報取得用オブジェクト プロパティ</summary>
        ''' <value>DomainName 情報をセットする場合に指定します.</value>
        ''' <returns>DomainName 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property DomainName() As String
            Set(ByVal value As String)
                myDomainName = value
            End Set
            Get
                DomainName = myDomainName
            End Get
        End Property

        ''' <summary>PasswordEnable 情報取得用オブジェクト プロパティ</summary>
        ''' <value>PasswordEnable 情報をセットする場合に指定します.</value>
        ''' <returns>PasswordEnable 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property PasswordEnable() As String
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
            Get
                PasswordEnable = myPasswordEnable
            End Get
        End Property

#End Region

#Region "Method"
        ''' <summary>CAuthenticationUserクラスの新しいインスタンスを初期化します.</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>CAuthenticationUserクラスの複製を生成します.</summary>
        ''' <returns>CAuthenticationUserクラスの複製を返します.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUser
            ' All five members are strings, so plain assignments give a copy that shares no
            ' mutable state with this instance.
            Dim objNew As New CAuthenticationUser()
            With objNew
                .Index = Me.Index
                .User = Me.User
                .Password = Me.Password
                .DomainName = Me.DomainName
                .PasswordEnable = Me.PasswordEnable
            End With
            Copy = objNew
        End Function

        ''' <summary>CAuthenticationUserクラスの内容を比較します.</summary>
        ''' <param name="objInfo">比較するCAuthenticationUserクラスのインスタンスを指定します.</param>
        ''' <returns>内容が一致する場合 True , 一致しない場合Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' Compares the five strings in order with String.Equals, which is ordinal. Two users
            ' with the same name but different password or domain are therefore unequal.
            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.User.Equals(.User)) Then Return False
                If Not (Me.Password.Equals(.Password)) Then Return False
                If Not (Me.DomainName.Equals(.DomainName)) Then Return False
                If Not (Me.PasswordEnable.Equals(.PasswordEnable)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Optionエレメントの利用可否情報のプロパティ</summary>
        ''' <value>Optionエレメントの利用可否情報を指定する場合に指定します.</value>
        ''' <returns>Optionエレメントの利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False" into the stored flag.
                myPasswordEnable = CStr(value)
            End Set
            Get
                ' CBool parses the stored flag. The default "False" reads as False.
                Return CBool(myPasswordEnable)
            End Get
        End Property

#End Region

    End Class
    ''' <summary>
    ''' CAuthenticationUserListクラスの定義を行います.
    ''' </summary>
    ''' <remarks>CAuthenticationUserのリスト格納用オブジェクト</remarks>
    <XmlType("AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

#Region "Property"

        ''' <summary>インデックサプロパティ</summary>
        ''' <value><para>CAuthenticationUserをインデックスでアクセスする場合に</para>
        ''' <para>インデックス番号を指定します.</para></value>
        ''' <returns>インデックスで指定されたCAuthenticationUserオブジェクトを返します.</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' Casts the stored Object back to CAuthenticationUser. An index outside 0 to Count
                ' - 1 raises ArgumentOutOfRangeException from CollectionBase.
                Return CType(List(index), CAuthenticationUser)
            End Get
            Set(ByVal value As CAuthenticationUser)
                List(index) = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>CAuthenticationUserをコレクションの末尾に追加します.</summary>
        ''' <param name="value">追加するCAuthenticationUserを指定します.</param>
        ''' <returns>追加できた場合は 0以上の値 , 追加できなかった場合は -1を返します.</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            ' Returns the position of the appended user, which equals Count before the call.
            Add = List.Add(value)
        End Function
        ''' <summary>引数に指定されたCAuthenticationUserと一致する要素のインデックスを検索します.</summary>
        ''' <param name="value">検索するCAuthenticationUserを指定します.</param>
        ''' <returns>検索対象の値が見つかった場合, インデックス番号を返します.</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            ' Returns -1 when the user is absent. The inner list does the matching.
            IndexOf = List.IndexOf(value)
        End Function
        ''' <summary>CAuthenticationUserをコレクションの指定された位置に挿入します.</summary>
        ''' <param name="index">挿入するインデックス番号を指定します.</param>
        ''' <param name="value">挿入するCAuthenticationUserを指定します.</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub
        ''' <summary>引数に指定されたCAuthenticationUserと一致する最初の要素を削除します.</summary>
        ''' <param name="value">検索するCAuthenticationUserを指定します.</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationUser)
            List.Remove(value)
        End Sub
        ''' <summary>引数に指定されたCAuthenticationUserと一致する要素が含まれるかどうかを調べます.</summary>
        ''' <param name="value">検索するCAuthenticationUserを指定します.</param>
        ''' <returns>含まれる場合 True , 含まれない場合 Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Contains = List.Contains(value)
        End Function
        ''' <summary>
        ''' Adds a Copy of each user in the same order, so the new list holds separate user objects.
        ''' </summary>
        Public Function Copy() As CAuthenticationUserList
            Dim objNew As New CAuthenticationUserList()
            For nCnt As Integer = 0 To Count - 1
                objNew.Add(Me(nCnt).Copy())
            Next
            Copy = objNew
        End Function
        ''' <summary>
        ''' Returns False for Nothing or for a different count before any element is examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            If objInfo Is Nothing Then Return False
            With objInfo
                If Not (.Count = Me.Count) Then Return False
            End With
            ' Users are compared at the same position, so equal users in a different order make
            ' the lists unequal.
            For nCnt As Integer = 0 To Count - 1
                With objInfo
                    If Not (.Item(nCnt).Equals(Me(nCnt))) Then Return False
                End With

            Next
            Return True
        End Function

#End Region
    End Class
End Namespace
