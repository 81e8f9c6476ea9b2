' Holds the settings for joining a single sign-on domain: an On/Off enable flag, host name, domain
' name, admin account and password, and a join timeout. Copy and Equals cover all six strings in
' the same order. IsEnable gives a Boolean view of the flag using the COMMON_ON/COMMON_OFF text,
' and reading it rewrites an empty flag to "Off", so a read can change the stored state.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>シングルサインオンドメイン情報</summary>
    <XmlType(TypeName:="SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain

#Region "ConstantValue"
        ''' <summary>[共通情報] OFF/ON定数 [OFF/ON]</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are the only texts the IsEnable setter writes. The getter matches COMMON_ON
        ''' exactly, so "on" or "True" reads as False.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"

        ''' <summary>[共通情報] 有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty rather than "Off" or "False". Equals therefore treats "" and "Off" as
        ''' different until IsEnable is read, because that read rewrites "" to "Off".
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>[共通情報] 参加するホストコンピューター名</summary>
        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal value As String)
                myHostName = value
            End Set
        End Property
        Private myHostName As String = ""

        ''' <summary>[共通情報] ドメイン名</summary>
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return myActiveDirectoryDomainName
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomainName = value
            End Set
        End Property
        Private myActiveDirectoryDomainName As String = ""

        ''' <summary>[共通情報] 参加時に必要な管理者アカウント</summary>
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return myActiveDirectoryAdminAccount
            End Get
            Set(ByVal value As String)
                myActiveDirectoryAdminAccount = value
            End Set
        End Property
        Private myActiveDirectoryAdminAccount As String = ""

        ''' <summary>[共通情報] 参加時に必要なパスワード</summary>
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return myActiveDirectoryAdminPassword
            End Get
            Set(ByVal value As String)
                myActiveDirectoryAdminPassword = value
            End Set
        End Property
        Private myActiveDirectoryAdminPassword As String = ""

        ''' <summary>[共通情報] 参加時のタイムアウト</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "120", stored as text like the other settings.
        ''' </summary>
        Private myTimeOut As String = "120"

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "copy"
        ''' <summary>
        ''' 領域を追加してメンバのコピーをおこなう
        ''' </summary>
        Public Function Copy() As CSingleSignOnDomain
            Dim objNew As New CSingleSignOnDomain

            ' The admin password is copied as plain text along with the other strings, and direct
            ' assignment is enough because strings are immutable.
            With objNew
                .Enable = Me.Enable
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut
            End With

            Return objNew
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' メンバの比較をおこなう
        ''' </summary>
        ''' <param name="objInfo">比較先オブジェクト</param>
        ''' <returns>True:等価/False:非等価</returns>
        Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean

            ' Compares with ordinal, case-sensitive String.Equals and stops at the first mismatch.
            ' Passing Nothing for objInfo throws NullReferenceException.
            With objInfo
                '[共通情報] 有効/無効
                If Not Enable.Equals(.Enable) Then Return False
                '[共通情報] 参加するホストコンピューター名
                If Not HostName.Equals(.HostName) Then Return False
                '[共通情報] ドメイン名
                If Not ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then Return False
                '[共通情報] 参加時に必要な管理者アカウント
                If Not ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then Return False
                '[共通情報] 参加時に必要なパスワード
                If Not ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then Return False
                '[共通情報] 参加時のタイムアウト
                If Not TimeOut.Equals(.TimeOut) Then Return False

            End With

            Return True

        End Function

#End Region

#Region "Function"

        ''' <summary>[共通情報] 有効/無効[bool]</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or an empty string is stored back as COMMON_OFF before the test, so this
                ' getter changes the object's state.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" returns True, and any other value such as "True" gives
                ' False without throwing.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(value As Boolean)
                ' Always stores one of the two constants, which the getter can read back.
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
