' Holds the single sign-on domain settings for XML serialization: an On/Off enable switch, host
' name, Active Directory domain name, admin account and password, and an idle-check time. All of
' them are text. IsEnable maps the switch to Boolean and, when the switch is empty, writes "Off"
' back into the field. Copy and the typed Equals cover all six members, including the password.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute("SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain

#Region "メンバー"

        ''' <summary>
        ''' Starts empty rather than "Off", so Enable serializes as empty text until IsEnable is
        ''' read or assigned.
        ''' </summary>
        Private myEnable As String = ""                                         ' ON / OFF
        Private myHostName As String = ""                                       ' ホスト名
        Private myActiveDirectoryDomainName As String = ""                      ' ADドメイン名
        Private myActiveDirectoryAdminAccount As String = ""                    ' AD管理者アカウント
        Private myActiveDirectoryAdminPassword As String = ""                   ' AD管理者パスワード
        ''' <summary>
        ''' The default idle-check time is the text "120"; no unit or range is enforced here.
        ''' </summary>
        Private myTimeOut As String = "120"                                     ' アイドル確認時間

#End Region

#Region "定数"

        ''' <summary>
        ''' IsEnable compares against "On" exactly, so "on" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"

        ''' <summary>有効無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>ホスト名</summary>
        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal value As String)
                myHostName = value
            End Set
        End Property

        ''' <summary>ADドメイン名</summary>
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return myActiveDirectoryDomainName
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomainName = value
            End Set
        End Property

        ''' <summary>AD管理者アカウント</summary>
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return myActiveDirectoryAdminAccount
            End Get
            Set(ByVal value As String)
                myActiveDirectoryAdminAccount = value
            End Set
        End Property

        ''' <summary>AD管理者パスワード</summary>
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return myActiveDirectoryAdminPassword
            End Get
            Set(ByVal value As String)
                myActiveDirectoryAdminPassword = value
            End Set
        End Property

        ''' <summary>アイドル確認時間</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

#End  Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Six strings assigned directly; strings are immutable, so the copy shares nothing that
        ''' can change.
        ''' </summary>
        Public Function Copy() As CSingleSignOnDomain

            Dim objNew As New CSingleSignOnDomain
            With objNew
                .Enable = Enable
                .HostName = HostName
                .ActiveDirectoryDomainName = ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = ActiveDirectoryAdminPassword
                .TimeOut = TimeOut
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Stops at the first ordinal mismatch, and objInfo must not be Nothing. Example: the
        ''' default Enable is "". A fresh object whose IsEnable was read now holds "Off", so it no
        ''' longer equals a fresh object that was never read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            With objInfo

                If Not Enable.Equals(.Enable) Then Return False
                If Not HostName.Equals(.HostName) Then Return False
                If Not ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then Return False
                If Not ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then Return False
                If Not ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False

            End With
            Return True
        End Function

#Region "プロパティ Ignore"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Normalizes Nothing or "" to "Off" in the field itself, so this getter changes
                ' state on its first read.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If

                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Stores only the two constants, so a value written here reads back unchanged.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
