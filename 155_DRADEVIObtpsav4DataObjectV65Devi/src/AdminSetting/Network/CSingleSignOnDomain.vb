' Holds single sign-on domain settings as strings for XmlSerializer under the element name
' SingleSignOnDomain: an enable flag, a host name, the Active Directory domain, admin credentials
' and a timeout. The Enable fields of CMailSend, CNtp and CSlp hold "True"/"False", but this one
' holds COMMON_ON/COMMON_OFF text and starts empty. IsEnable is its Boolean view and turns empty
' into off. Copy and Equals cover all six fields.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain

        ''' <summary>
        ''' Holds COMMON_ON, COMMON_OFF or the initial empty string.
        ''' </summary>
        Private myEnable As String
        Private myHostName As String
        Private myActiveDirectoryDomainName As String
        Private myActiveDirectoryAdminAccount As String
        Private myActiveDirectoryAdminPassword As String
        ''' <summary>
        ''' Timeout as text, set to "120" by the constructor; no unit or range is checked here.
        ''' </summary>
        Private myTimeOut As String

#Region "Constant"
        ''' <summary>
        ''' Text stored by IsEnable; the match against COMMON_ON is case-sensitive.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property HostName As String
            Get
                Return myHostName
            End Get
            Set(ByVal value As String)
                myHostName = value
            End Set
        End Property


        Public Property ActiveDirectoryDomainName As String
            Get
                Return myActiveDirectoryDomainName
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomainName = value
            End Set
        End Property

        Public Property ActiveDirectoryAdminAccount As String
            Get
                Return myActiveDirectoryAdminAccount
            End Get
            Set(ByVal value As String)
                myActiveDirectoryAdminAccount = value
            End Set
        End Property

        Public Property ActiveDirectoryAdminPassword As String
            Get
                Return myActiveDirectoryAdminPassword
            End Get
            Set(ByVal value As String)
                myActiveDirectoryAdminPassword = value
            End Set
        End Property

        Public Property TimeOut As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Enable starts as an empty string, neither COMMON_ON nor COMMON_OFF, until IsEnable is
        ''' read or written; every field is non-null so Equals can run.
        ''' </summary>
        Sub New()
            myEnable = ""
            myHostName = ""
            myActiveDirectoryDomainName = ""
            myActiveDirectoryAdminAccount = ""
            myActiveDirectoryAdminPassword = ""
            myTimeOut = "120"
        End Sub

        ''' <summary>
        ''' All six fields are strings, so plain assignment gives an independent copy.
        ''' </summary>
        Public Function Copy() As CSingleSignOnDomain
            Dim objCopy As New CSingleSignOnDomain
            With objCopy

                .Enable = Me.Enable
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut

            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of all six fields. An object whose Enable is still
        ''' empty differs from one where IsEnable has been read, because that read stores
        ''' COMMON_OFF.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.HostName.Equals(.HostName) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) = False Then
                    Return False
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Reading stores COMMON_OFF when the field is null or empty, then returns True only for
        ''' the exact text COMMON_ON; for example, "Off" and "True" both read as False. Writing
        ''' stores COMMON_ON or COMMON_OFF, never "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = COMMON_OFF
                End If

                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(value As Boolean)

                If value = True Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If

            End Set
        End Property

    End Class
End Namespace
