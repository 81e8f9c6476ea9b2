' Holds an LDAP user name, password and domain name as strings, with value-copy and field-by-field
' equality helpers. The constructor sets all three fields to empty strings so that Copy and Equals
' can call String methods on them without a null check.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Ldapユーオーコピー
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LdapUser")> _
    Public Class CLdapUser
        Private myUser As String
        Private myPassword As String
        Private myDomainName As String
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myUser = ""
            myPassword = ""
            myDomainName = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLdapUser
            ' Builds a fresh instance and assigns each of the three strings to it; strings are
            ' immutable, so the result shares no mutable state with this object.
            Dim objCopy As New CLdapUser
            With objCopy
                .User = User
                .Password = Password
                .DomainName = DomainName
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLdapUser) As Boolean
            ' Compares User, Password and DomainName in that order with String.Equals, which is
            ' ordinal and case-sensitive, and returns False at the first difference. objInfo must
            ' not be Nothing, and a field of this instance set to Nothing through its setter would
            ' throw here.
            With objInfo
                If Not (User.Equals(.User)) Then
                    Return False
                End If
                If Not (Password.Equals(.Password)) Then
                    Return False
                End If
                If Not (DomainName.Equals(.DomainName)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
