' Holds entries made of an index, user name, password, domain name and a password-enable flag, as
' strings that XmlSerializer persists under AuthenticationUser and AuthenticationUserList. The
' flag is stored as the text "True" or "False" and read through the XmlIgnore IsPasswordEnable
' wrapper. CAuthenticationUserList is a typed CollectionBase whose Copy clones each entry and
' whose Equals compares entries pairwise in order, so callers can snapshot a list and detect
' edits.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationUser")> _
    Public Class CAuthenticationUser
        Private myIndex As String
        Private myUser As String
        Private myPassword As String
        Private myDomainName As String
        Private myPasswordEnable As String

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal value As String)
                Me.myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        Public Property DomainName() As String
            Get
                Return Me.myDomainName
            End Get
            Set(ByVal value As String)
                Me.myDomainName = value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal value As String)
                Me.myPasswordEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Creates a new CAuthenticationUser instance. 
        ''' Default values:
        ''' Index = ""
        ''' User = ""
        ''' Password = ""
        ''' DomainName = ""
        ''' PasswordEnable = False
        ''' </summary>
        Public Sub New()
            Me.myIndex = ""
            Me.myUser = ""
            Me.myPassword = ""
            Me.myDomainName = ""
            ' CStr(False) stores the text "False", the form that CBool in IsPasswordEnable reads
            ' back.
            Me.myPasswordEnable = CStr(False)
        End Sub

        ''' <summary>
        ''' Copies current CAuthenticationUser instance.
        ''' </summary>
        ''' <returns>New CAuthenticationUser instance</returns>
        Public Function Copy() As CAuthenticationUser
            ' Assigns each string property to a new instance. Strings are immutable, so the copy
            ' is independent of later edits.
            Dim ItemCopy As New CAuthenticationUser
            With ItemCopy
                .Index = Me.Index
                .User = Me.User
                .Password = Me.Password
                .DomainName = Me.DomainName
                .PasswordEnable = Me.PasswordEnable
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Compares all CAuthenticationUser property values between the current instance and the argument.
        ''' </summary>
        ''' <param name="objInfo">The object to be compared</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' Each String.Equals is ordinal and case-sensitive, so "false" and "False" differ even
            ' though both read as False. A Nothing argument or Nothing field raises
            ' NullReferenceException.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.DomainName.Equals(.DomainName) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool on a string accepts "True" or "False" in any case, and numeric text, where
                ' nonzero is True. Empty or other text raises InvalidCastException, and XML could
                ' supply such text because PasswordEnable is unchecked.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(value) writes "True" or "False", which keeps the field readable by the
                ' getter.
                Me.myPasswordEnable = CStr(value)
            End Set
        End Property

    End Class

    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Casts the stored object back. An index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                Return CType(List(index), CAuthenticationUser)
            End Get
            Set(ByVal value As CAuthenticationUser)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new item's position. CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by reference, because the typed Equals on
        ''' CAuthenticationUser does not override Object.Equals. A copy with equal fields is
        ''' therefore not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Clones every entry with its own Copy, so the result shares no entry objects with this
        ''' list. An empty list yields an empty copy.
        ''' </summary>
        Public Function Copy() As CAuthenticationUserList
            Dim ListCopy As New CAuthenticationUserList
            For i As Integer = 0 To Me.Count - 1
                ListCopy.Add(Me.Item(i).Copy)
            Next
            Return ListCopy
        End Function

        ''' <summary>
        ''' Lists of different length are unequal. Otherwise entries are compared at matching
        ''' positions, so the same users in another order compare as different. A Nothing entry
        ''' raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class


End Namespace
