' Holds the domain connection values as text: a host name, a domain name, an admin account and its
' password, and a timeout. No value is validated or converted here. Copy yields a separate
' instance carrying all five fields, and Equals compares the same five, so a copied and unedited
' setting compares equal to its source.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Active Directory domain of the strengthened authentication (StrengthenAuthSetting). The
    ''' same fields as AdminSetting.Network.CSingleSignOnDomain, without Enable.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CDomainSetting

        ''' <summary>
        ''' These four start as empty text and only the timeout starts with a value, so a new
        ''' instance differs from one whose fields are all empty.
        ''' </summary>
        Private myHostName As String = ""
        Private myActiveDirectoryDomainName As String = ""
        Private myActiveDirectoryAdminAccount As String = ""
        Private myActiveDirectoryAdminPassword As String = ""
        ''' <summary>
        ''' Text default of 120, as in CSingleSignOnDomain; no unit or range is checked here.
        ''' </summary>
        Private myTimeOut As String = "120"

        Public Property HostName() As String
            Get
                Return Me.myHostName
            End Get
            Set(ByVal value As String)
                Me.myHostName = value
            End Set
        End Property

        Public Property ActiveDirectoryDomainName() As String
            Get
                Return Me.myActiveDirectoryDomainName
            End Get
            Set(ByVal value As String)
                Me.myActiveDirectoryDomainName = value
            End Set
        End Property

        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return Me.myActiveDirectoryAdminAccount
            End Get
            Set(ByVal value As String)
                Me.myActiveDirectoryAdminAccount = value
            End Set
        End Property

        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return Me.myActiveDirectoryAdminPassword
            End Get
            Set(ByVal value As String)
                Me.myActiveDirectoryAdminPassword = value
            End Set
        End Property

        ''' <summary>
        ''' The timeout stays as text, so "120" and "120 " are different values for Equals even
        ''' though they read as the same number.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' There is nothing to set up here; every default comes from the field initializers above.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Function Copy() As CDomainSetting
            Dim obj As New CDomainSetting
            With obj
                ' All five fields are strings, so copying the references gives a fully independent
                ' object.
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Ordinal comparison that stops at the first difference. objInfo must not be Nothing,
        ''' and neither may the fields of either side.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDomainSetting) As Boolean
            With objInfo
                ' Fields are checked in declaration order with the timeout last, so a timeout of
                ' "120" against "0120" fails only after the other four have matched.
                If Not Me.HostName.Equals(.HostName) Then Return False
                If Not Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then Return False
                If Not Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then Return False
                If Not Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
