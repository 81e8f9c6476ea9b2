' Holds single sign-on domain settings under the XML type name SingleSignOnDomain. These are an
' enable flag, a host name, a directory domain name, an admin account and password, and a timeout.
' All values are strings. Enable uses COMMON_ON/COMMON_OFF text, and the XmlIgnore IsEnable
' property converts it to and from Boolean. Copy and Equals cover the six strings field by field.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "Properties"
        ''' <summary>
        ''' Starts empty rather than "Off". IsEnable treats empty as off and rewrites it to
        ''' COMMON_OFF when read.
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Private myHostName As String = ""
        Public Property HostName() As String
            Get
                Return Me.myHostName
            End Get
            Set(ByVal value As String)
                Me.myHostName = value
            End Set
        End Property
        Private myActiveDirectoryDomainName As String = ""
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return Me.myActiveDirectoryDomainName
            End Get
            Set(ByVal value As String)
                Me.myActiveDirectoryDomainName = value
            End Set
        End Property
        Private myActiveDirectoryAdminAccount As String = ""
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return Me.myActiveDirectoryAdminAccount
            End Get
            Set(ByVal value As String)
                Me.myActiveDirectoryAdminAccount = value
            End Set
        End Property
        Private myActiveDirectoryAdminPassword As String = ""
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return Me.myActiveDirectoryAdminPassword
            End Get
            Set(ByVal value As String)
                Me.myActiveDirectoryAdminPassword = value
            End Set
        End Property
        ''' <summary>
        ''' Timeout text with a default of "120". No unit or range is enforced in this class.
        ''' </summary>
        Private myTimeOut As String = "120"
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' Strings are immutable, so assigning the references gives the copy independent values.
        ''' </summary>
        Public Function Copy() As CSingleSignOnDomain
            Dim obj As New CSingleSignOnDomain
            With obj
                .Enable = Me.Enable
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive string checks. "" and "Off" in Enable compare unequal until
        ''' IsEnable is read on the instance holding "". objInfo and this instance's fields must not
        ''' be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.HostName.Equals(.HostName) Then Return False
                If Not Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then Return False
                If Not Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then Return False
                If Not Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function
#End Region
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' String.IsNullOrEmpty covers both Nothing and "". The rewrite is stored, so
                ' reading IsEnable changes Enable from "" to "Off".
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" yields True. "on", "True" or any other text yields
                ' False without error.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores only COMMON_ON or COMMON_OFF, which the getter reads back unchanged.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
