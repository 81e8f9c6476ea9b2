' Represents one authentication user entry: index, user name, password, domain and a
' password-present flag, all kept as strings for XML serialization as AuthenticationUser. Text
' fields start empty and the flag starts as "False". Copy copies each string, and Equals compares
' all five fields in order with ordinal string equality. IsPasswordEnable exposes the flag as a
' Boolean through CBool and CStr.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="AuthenticationUser")> _
    Public Class CAuthenticationUser

#Region "Member"
        ''' <summary>Index</summary>
        Private myIndex As String
        ''' <summary>ユーザ</summary>
        Private myUser As String
        ''' <summary>パスワード</summary>
        Private myPassword As String
        ''' <summary>ドメイン名</summary>
        Private myDomainName As String
        ''' <summary>パスワードの有無</summary>
        Private myPasswordEnable As String

#End Region

#Region "Property"

        ''' <summary>Index</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>ユーザ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>パスワード</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>ドメイン名</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property

        ''' <summary>パスワードの有無</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings keep every field non-Nothing, so Equals can call String.Equals on a
            ' new entry without failing.
            Me.myIndex = ""
            Me.myUser = ""
            Me.myPassword = ""
            Me.myDomainName = ""
            ' Stored as the text "False"; IsPasswordEnable is the Boolean view of this field.
            Me.myPasswordEnable = CStr(False)
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUser
            ' Every field is a string, and strings are immutable, so assigning them is enough to
            ' give a copy that changes independently of the source.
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
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' Stops at the first differing field. Index takes part in the comparison, so two
            ' entries with the same user, password and domain but different Index values are
            ' unequal. objInfo must not be Nothing.
            With objInfo
                If (Not (Me.Index.Equals(.Index))) Then
                    Return False
                End If
                If (Not (Me.User.Equals(.User))) Then
                    Return False
                End If
                If (Not (Me.Password.Equals(.Password))) Then
                    Return False
                End If
                If (Not (Me.DomainName.Equals(.DomainName))) Then
                    Return False
                End If
                If (Not (Me.PasswordEnable.Equals(.PasswordEnable))) Then
                    Return False
                End If
            End With

            Return True
        End Function

        <XmlIgnore()>
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool accepts Boolean text such as "True" or "False", and numeric text. An empty
                ' or other string raises InvalidCastException, which can happen if PasswordEnable
                ' was set to arbitrary text.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) writes "True", keeping the serialized element in a form CBool reads
                ' back.
                Me.myPasswordEnable = CStr(value)
            End Set
        End Property

#End Region
    End Class

End Namespace
