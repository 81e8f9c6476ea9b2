' Describes one account entry (index, user name, password, domain name and a password-use flag) as
' strings that serialize to XML under the class's namespace. The flag is kept as Boolean text and
' exposed through IsPasswordEnable, which XmlIgnore keeps out of the XML. Copy and Equals work on
' the five strings field by field.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network.Parameter")>
    Public Class CAuthenticationUser
        ''' <summary>
        ''' Every string field starts as "" rather than Nothing. A fresh instance can therefore be
        ''' passed through Copy and Equals without a Nothing field stopping the comparison.
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' アカウント名
        ''' </summary>
        Private myUser As String = ""
        ''' <summary>
        ''' パスワード
        ''' </summary>
        Private myPassword As String = ""
        ''' <summary>
        ''' ドメイン名
        ''' </summary>
        Private myDomainName As String = ""
        ''' <summary>
        ''' パスワードを使用する
        ''' </summary>
        Private myPasswordEnable As String = CBool(False)

        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property User() As String
            Get
                Return (myUser)
            End Get
            Set(Value As String)
                myUser = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return (myPassword)
            End Get
            Set(Value As String)
                myPassword = Value
            End Set
        End Property
        Public Property DomainName() As String
            Get
                Return (myDomainName)
            End Get
            Set(Value As String)
                myDomainName = Value
            End Set
        End Property
        ''' <summary>
        ''' Holds "False" by default, because CBool(False) assigned to a String field is converted
        ''' to that text.
        ''' </summary>
        Public Property PasswordEnable() As String
            Get
                Return (myPasswordEnable)
            End Get
            Set(Value As String)
                myPasswordEnable = Value
            End Set
        End Property
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each of the five strings, Password included, is assigned to the new object. Strings are
        ''' immutable, so the copy shares nothing changeable with this one.
        ''' </summary>
        Public Function Copy() As CAuthenticationUser
            Dim obj As New CAuthenticationUser
            With obj
                .Index = Me.Index
                .User = Me.User
                .Password = Me.Password
                .DomainName = Me.DomainName
                .PasswordEnable = Me.PasswordEnable
            End With
            Return (obj)
        End Function

        ''' <summary>
        ''' Shadows hides Object.Equals by name. The comparison is ordinal per field, includes
        ''' Password, and returns False at the first mismatch. objInfo must not be Nothing.
        ''' </summary>
        Public Shadows Function Equals(objInfo As CAuthenticationUser) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return (False)
                End If
                If Not Me.User.Equals(.User) Then
                    Return (False)
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return (False)
                End If
                If Not Me.DomainName.Equals(.DomainName) Then
                    Return (False)
                End If
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>パスワードを使用する</summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool converts the stored text, so the "True"/"False" written by the setter
                ' round-trip. Text that CBool cannot convert throws InvalidCastException.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(value As Boolean)
                Me.myPasswordEnable = CStr(value)
            End Set
        End Property

    End Class

End Namespace
