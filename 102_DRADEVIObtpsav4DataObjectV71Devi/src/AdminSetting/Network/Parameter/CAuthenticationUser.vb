' Defines an authentication user record and a typed collection of such records, both
' XML-serializable. Each record holds an index, user name, password, domain and a password-enable
' flag. The record's flag is a String field that is given Boolean values, relying on VB's implicit
' conversion, and IsPasswordEnable gives the Boolean view. The list class wraps CollectionBase
' with typed accessors. It deep-copies by copying each record and compares two lists element by
' element in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="AuthenticationUser")> _
    Public Class CAuthenticationUser

#Region "field"

        Private myIndex As String
        Private myUser As String
        Private myPassword As String
        Private myDomainName As String
        Private myPasswordEnable As String
#End Region

#Region "property"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
#End Region

#Region "Constructuor"

        Public Sub New()
            myIndex = ""
            myUser = ""
            myPassword = ""
            myDomainName = ""
            ' Assigning False stores the text "False" through implicit conversion, so
            ' PasswordEnable reads as "False" on a new record.
            myPasswordEnable = False
        End Sub
#End Region

#Region "Public Method"

        Public Function Copy() As CAuthenticationUser
            Dim objInfo As New CAuthenticationUser

            objInfo.Index = Me.Index
            objInfo.User = Me.User
            objInfo.Password = Me.Password
            objInfo.DomainName = Me.DomainName
            objInfo.PasswordEnable = Me.PasswordEnable

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares all five strings field by field and case-sensitively, including the password.
        ''' It stops at the first difference and needs a non-Nothing objInfo.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) _
        As Boolean

            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.User.Equals(.User) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.DomainName.Equals(.DomainName) = False Then Return False
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return False
            End With

            Return True
        End Function

#End Region

#Region "Prop Handle "
        <XmlIgnore()>
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Converts the stored text to Boolean on each read. "True" or "False" in any
                ' letter case converts, while other text raises InvalidCastException.
                Return Me.myPasswordEnable
            End Get
            Set(ByVal value As Boolean)
                Me.myPasswordEnable = value
            End Set
        End Property
#End Region
    End Class

    <XmlType(TypeName:="AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Indexed access casts the stored object back to CAuthenticationUser. An index outside 0
        ''' to Count - 1 throws ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                Return DirectCast(Me.List(index), CAuthenticationUser)
            End Get
            Set(ByVal Value As CAuthenticationUser)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the record was stored. IndexOf, Remove and Contains locate
        ''' records through the inner list. The record class does not override Equals(Object), so
        ''' these match by reference.
        ''' </summary>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationUser)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each record is duplicated through its Copy, so the new list shares no record objects
        ''' with this one.
        ''' </summary>
        Public Function Copy() As CAuthenticationUserList
            Dim objInfo As New CAuthenticationUserList

            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next i

            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares records pairwise by
        ''' position. The same users in another order therefore differ: [A, B] against [B, A] fails
        ''' at position 0.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function
    End Class

End Namespace
