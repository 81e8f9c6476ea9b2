' Holds the single sign-on domain settings as strings that XmlSerializer reads and writes under
' the type name SingleSignOnDomain: an on/off switch, host name, Active Directory domain, admin
' account, admin password and a time-out that starts at "120". Each string property is a plain
' pass-through to its private field. IsEnable is a Boolean view over the same Enable field, marked
' XmlIgnore, and maps the field to and from the On and Off constants. Copy and Equals both walk
' all six string properties, so any new field has to be added to both to keep them in step.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary> クラス                </summary>
    <System.Xml.Serialization.XmlType("SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain

#Region "定数・変数定義"
        ''' <summary>[Enable]用定数</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>[Enable]用定数</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region


#Region "プロパティの定義"
        ''' <summary>機能のオン/オフ設定(CommonOn,CommonOff)</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                ' Any text is stored here without a check, including Nothing; only the IsEnable
                ' getter later turns an empty value into Off.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>ホスト名</summary>
        Public Property HostName() As String
            Get
                Return Me.myHostName
            End Get
            Set(ByVal Value As String)
                Me.myHostName = Value
            End Set
        End Property

        ''' <summary>ドメイン名</summary>
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return Me.myActiveDirectoryDomainName
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomainName = Value
            End Set
        End Property

        ''' <summary>管理者アカウント</summary>
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return Me.myActiveDirectoryAdminAccount
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryAdminAccount = Value
            End Set
        End Property

        ''' <summary>管理者パスワード</summary>
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return Me.myActiveDirectoryAdminPassword
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryAdminPassword = Value
            End Set
        End Property

        ''' <summary>応答制限時間</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region

#Region "メンバー変数の定義"


        ''' <summary>機能のオン/オフ</summary>
        Private myEnable As String = ""
        ''' <summary>機能のオン/オフ</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A blank or Nothing field is rewritten to Off here, so reading IsEnable changes
                ' Enable as a side effect. For example, a new object has Enable = "", and after
                ' one read of IsEnable it holds "Off". It then no longer equals an untouched new
                ' object under Equals.
                If String.IsNullOrEmpty(Me.myEnable) Then Me.myEnable = COMMON_OFF
                ' Ordinal, case-sensitive test: only exactly "On" reads as True, while "on",
                ' "True" or any other text reads as False.
                If Me.myEnable.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing through this view always leaves Enable as exactly On or Off.
                If value Then Me.myEnable = COMMON_ON Else Me.myEnable = COMMON_OFF
            End Set
        End Property
        ''' <summary>ホスト名</summary>
        Private myHostName As String = ""
        ''' <summary>ドメイン名</summary>
        Private myActiveDirectoryDomainName As String = ""
        ''' <summary>管理者アカウント</summary>
        Private myActiveDirectoryAdminAccount As String = ""
        ''' <summary>管理者パスワード</summary>
        Private myActiveDirectoryAdminPassword As String = ""
        ''' <summary>応答制限時間</summary>
        Private myTimeOut As String = "120"
#End Region

#Region "メソッド"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()


        End Sub

        Public Function Copy() As CSingleSignOnDomain
            ' The copy is built through the public setters, so it starts from the constructor
            ' defaults and each one is then overwritten. Strings are immutable, so sharing them
            ' keeps the two objects independent.
            Dim newObj As New CSingleSignOnDomain
            With newObj
                .Enable = Me.Enable
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut

            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Compares field by field with ordinal String.Equals and stops at the first difference.
        ''' objInfo must not be Nothing, and each string on this instance must be non-null, because
        ''' Equals is called on it. Enable is compared as text, so "" and "Off" count as different
        ''' even though IsEnable reads False for both.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.HostName.Equals(.HostName) Then Return False
                If Not Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then Return False
                If Not Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then Return False
                If Not Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            ' Reached only when all six strings match.
            Return True
        End Function

#End Region


    End Class

End Namespace
