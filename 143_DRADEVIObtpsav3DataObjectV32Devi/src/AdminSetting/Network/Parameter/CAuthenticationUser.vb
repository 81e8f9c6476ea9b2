' Defines one authentication account entry, made of index, user, password and domain strings plus
' a password-enabled flag stored as text, and a typed collection of these entries. The entry's
' Copy and Equals handle all five strings. The list's Copy and Equals walk the entries by position
' and call those per-entry methods. IsPasswordEnable converts the flag text to and from a Boolean
' outside XML. The list relies on CollectionBase for storage, so Add, Insert, Remove, IndexOf and
' Contains pass straight to the underlying IList.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUser

        ''' <summary>Index</summary>
        Private myIndex As String = ""
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>User</summary>
        Private myUser As String = ""
        ''' <summary>User</summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>Password</summary>
        Private myPassword As String = ""
        ''' <summary>Password</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>DomainName</summary>
        Private myDomainName As String = ""
        ''' <summary>DomainName</summary>
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property

        ''' <summary>PasswordEnable</summary>
        Private myPasswordEnable As String = CStr(False)
        ''' <summary>PasswordEnable</summary>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CAuthenticationUser
            ' Copies field by field. All five members are strings, which are immutable, so sharing
            ' the references still gives an independent copy.
            Dim odData As New CAuthenticationUser
            With odData
                .Index = Me.Index
                .User = Me.User
                .Password = Me.Password
                .DomainName = Me.DomainName
                .PasswordEnable = Me.PasswordEnable
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' objInfo must not be Nothing, and neither may any string property of this instance.
            ' Password is compared too, ordinally and case-sensitively, so two entries that differ
            ' only in password are unequal.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.DomainName.Equals(.DomainName) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
            End With
            Return True
        End Function


#Region "削除予定"

        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' PasswordEnable is public and can be filled from XML, so text other than a
                ' Boolean word or a number makes CBool throw InvalidCastException.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False", so a value written here always
                ' converts back.
                myPasswordEnable = CStr(Value)
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase. CollectionBase rejects Nothing on insert, so every stored
    ''' item can be dereferenced by Copy and Equals.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUserList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Casts the stored object back to CAuthenticationUser. An index outside 0..Count-1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                Return CType(MyBase.List(index), CAuthenticationUser)
            End Get
            Set(ByVal Value As CAuthenticationUser)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position at which the entry was appended; the first Add into an
        ''' empty list returns 0.
        ''' </summary>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            Add = MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' The entry type overloads Equals but does not override Object.Equals, so IndexOf,
        ''' Contains and Remove match the same instance, not an entry with equal fields. IndexOf
        ''' returns -1 when the instance is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationUser) _
            As Integer
            IndexOf = MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As _
                                        CAuthenticationUser)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CAuthenticationUser)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationUser) _
            As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CAuthenticationUserList
            ' Makes a deep copy by passing each entry through its own Copy, keeping the order. An
            ' empty list yields an empty list.
            Dim odList As New CAuthenticationUserList
            For i As Integer = 0 To Me.Count - 1
                odList.Add(Me(i).Copy)
            Next
            Return odList
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            ' Order matters: two lists holding the same entries in different positions are
            ' unequal, while two empty lists are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Calls the typed entry Equals, passing this list's item as the argument.
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
