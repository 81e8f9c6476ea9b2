' Models single sign-on settings as two XML-serializable classes. SingleSignOnDomain holds the
' host, Active Directory domain, admin account, password and timeout as strings.
' SingleSignOnService holds a CSecurityContextList. Each class has Copy, which builds a new
' instance and fills it from the current one, and Equals, which compares field by field and
' returns False at the first difference. The domain's Enable string is also exposed as the Boolean
' IsEnable, which XmlIgnore keeps out of serialization, so only the On/Off text is written.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' シングルサインドメイン
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain
        ''' <summary>
        ''' Every string field starts non-null so Equals can call .Equals on it. Enable starts
        ''' empty, which IsEnable treats as Off, and TimeOut starts as the text 120.
        ''' </summary>
        Private myEnable As String = ""
        Private myHostName As String = ""
        Private myActiveDirectoryDomainName As String = ""
        Private myActiveDirectoryAdminAccount As String = ""
        Private myActiveDirectoryAdminPassword As String = ""
        Private myTimeOut As String = "120"

        ''' <summary>
        ''' These are the only two values IsEnable writes into Enable, and IsEnable reads True only
        ''' for COMMON_ON.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>有効/無効を持ちます。 0：Off  1：On</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>ホスト名を持ちます。</summary>
        Public Property HostName() As String
            Get
                Return Me.myHostName
            End Get
            Set(ByVal Value As String)
                Me.myHostName = Value
            End Set
        End Property

        ''' <summary>Active Directoryドメイン名を持ちます。</summary>
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return Me.myActiveDirectoryDomainName
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomainName = Value
            End Set
        End Property

        ''' <summary>Active Directory管理者アカウントを持ちます。</summary>
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return Me.myActiveDirectoryAdminAccount
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryAdminAccount = Value
            End Set
        End Property

        ''' <summary>Active Directory管理者パスワードを持ちます。</summary>
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return Me.myActiveDirectoryAdminPassword
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryAdminPassword = Value
            End Set
        End Property

        ''' <summary>タイムアウトを持ちます。</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' DeepCopy
        ''' </summary>
        ''' <returns>DeepCopy済みの自身のインスタンス</returns>
        Public Function Copy() As CSingleSignOnDomain
            ' Strings are immutable, so assigning each one is enough to give the copy independent
            ' values.
            Dim ret As New CSingleSignOnDomain

            With ret
                .Enable = Me.Enable
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">Equalsを呼びたいインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            With objInfo
                ' Comparisons are ordinal and case-sensitive, so Enable values On and on differ. A
                ' Nothing field on this instance raises NullReferenceException, while a Nothing
                ' field on objInfo makes that check return False.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.HostName.Equals(.HostName) Then Return False
                If Not Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then Return False
                If Not Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then Return False
                If Not Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With

            '全てのチェックをクリアした場合は"True"を返却する
            Return True
        End Function

        ''' <summary>有効/無効を持ちます。</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading this property has a side effect: an empty or Nothing Enable is rewritten
                ' as Off. A fresh instance has an empty Enable, so after one read of IsEnable it
                ' compares unequal in Equals to another fresh instance.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If

                ' Only the exact text On yields True; values such as 1 or on yield False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only On or Off, so after any assignment through here Enable holds one of
                ' the two constants.
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property


    End Class
    ''' <summary>
    ''' シングルサインオンサービス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SingleSignOnService")> _
    Public Class CSingleSignOnService
        ''' <summary>
        ''' Created at declaration so Copy and Equals can dereference the list without a null check.
        ''' </summary>
        Private mySecurityContextList As New CSecurityContextList


        ''' <summary>セキュリティコンテキストリストを持ちます。</summary>
        Public Property SecurityContextList() As CSecurityContextList
            Get
                Return Me.mySecurityContextList
            End Get
            Set(ByVal Value As CSecurityContextList)
                Me.mySecurityContextList = Value
            End Set
        End Property

        ''' <summary>
        ''' "SingleSignOnService"のコンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' DeepCopy
        ''' </summary>
        ''' <returns>DeepCopy済みの自身のインスタンス</returns>
        Public Function Copy() As CSingleSignOnService
            Dim ret As New CSingleSignOnService

            With ret
                ' The copy receives the result of CSecurityContextList.Copy instead of this
                ' instance's list reference.
                .SecurityContextList = Me.SecurityContextList.Copy
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">Equalsを呼びたいインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            With objInfo
                ' Equality rests entirely on CSecurityContextList.Equals; passing Nothing for
                ' objInfo raises NullReferenceException.
                If Not Me.SecurityContextList.Equals(.SecurityContextList) Then Return False
            End With

            '全てのチェックをクリアした場合は"True"を返却する
            Return True
        End Function
    End Class

End Namespace
