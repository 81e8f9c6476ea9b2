' Holds one authentication user entry, with index, user name, password, domain name and a
' password-enable flag, all as strings for XML serialization. Copy duplicates all five fields.
' Equals compares them in declaration order. IsPasswordEnable gives a Boolean view of the flag.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUser

#Region " Const Section "
#End Region

#Region " Field Section "
        ''' <summary>
        ''' Kept as text, so Equals treats "1" and "01" as different entries.
        ''' </summary>
        Private myIndex As String = ""
        Private myUser As String = ""
        ''' <summary>
        ''' Stored exactly as assigned; Copy and Equals handle it like any other string field.
        ''' </summary>
        Private myPassword As String = ""
        Private myDomainName As String = ""
        ''' <summary>
        ''' CStr(False) yields "False", so a fresh entry reads IsPasswordEnable as False.
        ''' </summary>
        Private myPasswordEnable As String = CStr(False)
#End Region

#Region " Property Section "
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal Value As String)
                Me.myUser = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property
        Public Property DomainName() As String
            Get
                Return Me.myDomainName
            End Get
            Set(ByVal Value As String)
                Me.myDomainName = Value
            End Set
        End Property
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal Value As String)
                Me.myPasswordEnable = Value
            End Set
        End Property
#End Region

#Region " Constructor Section "
        Public Sub New()

        End Sub
#End Region

#Region " Method Section "
        ''' <summary>
        ''' All five fields are strings, so plain assignment gives an independent copy.
        ''' </summary>
        Public Function Copy() As CAuthenticationUser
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
        ''' Ordinal, case-sensitive comparison that includes the password and the flag text. "False"
        ''' and "false" are unequal here, although IsPasswordEnable returns False for both. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                ElseIf Not Me.User.Equals(.User) Then
                    Return False
                ElseIf Not Me.Password.Equals(.Password) Then
                    Return False
                ElseIf Not Me.DomainName.Equals(.DomainName) Then
                    Return False
                ElseIf Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region " IsXxx Property Section "
        ''' <summary>
        ''' CBool throws InvalidCastException if PasswordEnable is empty or holds other non-Boolean,
        ''' non-numeric text.
        ''' </summary>
        <XmlIgnore()> _
        Public Overloads Property IsPasswordEnable() As Boolean
            Get
                Return CBool(Me.PasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.PasswordEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
