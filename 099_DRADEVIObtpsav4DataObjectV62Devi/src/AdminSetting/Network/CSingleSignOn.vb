' Defines two serializable setting classes for single sign-on. The domain class keeps the host,
' Active Directory domain, admin account and password, timeout and an On/Off enable flag as
' strings, with an XmlIgnore Boolean view over the flag. The service class only wraps a security
' context list. Each class copies and compares its own values, handling nested objects through
' their own Copy and Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' SingleSignOnDomainデータクラス
    ''' </summary>
    <XmlType(TypeName:="SingleSignOnDomain")> Public Class CSingleSignOnDomain

#Region "Public定数"

        ''' <summary>On</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>Off</summary>
        Public Const COMMON_OFF As String = "Off"

#End Region
        ''' <summary>
        ''' The field starts empty rather than "Off". IsEnable treats empty as Off and writes "Off"
        ''' back. This flag uses COMMON_ON and COMMON_OFF, not "True" and "False".
        ''' </summary>
        Private myEnable As String = ""
        ''' <summary>Single Sign On Domain利用中か取得・設定します</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property


        Private myHostName As String = ""
        ''' <summary>ホスト名を取得・設定します</summary>
        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal Value As String)
                myHostName = Value
            End Set
        End Property

        Private myActiveDirectoryDomainName As String = ""
        ''' <summary>Active Directoryドメイン名を取得・設定します</summary>
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return myActiveDirectoryDomainName
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomainName = Value
            End Set
        End Property


        Private myActiveDirectoryAdminAccount As String = ""
        ''' <summary>Active Directory管理者アカウントを取得・設定します</summary>
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return myActiveDirectoryAdminAccount
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryAdminAccount = Value
            End Set
        End Property

        ''' <summary>
        ''' The value is kept as a plain string and is copied and compared like the other values.
        ''' </summary>
        Private myActiveDirectoryAdminPassword As String = ""
        ''' <summary>Active Directory管理者パスワードを取得・設定します</summary>
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return myActiveDirectoryAdminPassword
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryAdminPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' The field defaults to "120" and is kept as text with no parsing here.
        ''' </summary>
        Private myTimeOut As String = "120"
        ''' <summary>TimeOutを取得・設定します</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数のコピーを各プロパティで行います。</remarks>
        Public Function Copy() As CSingleSignOnDomain

            ' Every value is an immutable string, so plain assignment gives the new instance
            ' nothing shared that can change.
            Dim objNew As New CSingleSignOnDomain()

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

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致)False(不一致)</returns>
        ''' <remarks> 各変数の比較を各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean

            ' objInfo must not be Nothing, and this instance's strings must not be Nothing either.
            ' Because IsEnable may rewrite "" to "Off", an instance whose IsEnable was read no
            ' longer equals a copy made before that read.
            With objInfo
                If Me.Enable.Equals(.Enable) = False _
                        OrElse Me.HostName.Equals(.HostName) = False _
                        OrElse Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) = False _
                        OrElse Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) = False _
                        OrElse Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) = False _
                        OrElse Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>利用中／不使用の状態を取得／設定します</summary>
        ''' <value>> true:利用中 false:不使用</value>
        ''' <remarks>変数IsEnableはboolean型ですが、Enableはstring型です</remarks>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' For example, a new instance has Enable set to "". The first read of IsEnable
                ' stores "Off" and returns False.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" counts as enabled. "True" or "on" returns False and is
                ' left unchanged.
                If myEnable.Equals(COMMON_ON) = True Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the two constants are written, so after any set, Enable reads back as "On"
                ' or "Off".
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' SingleSignOnServiceクラス
    ''' </summary>
    <XmlType(TypeName:="SingleSignOnService")> Public Class CSingleSignOnService
        ''' <summary>
        ''' The list is created with the instance, so Copy and Equals can use it directly.
        ''' </summary>
        Private mySecurityContextList As New Parameter.CSecurityContextList
        ''' <summary>SecurityContextListを取得・設定します</summary>
        Public Property SecurityContextList() As Parameter.CSecurityContextList
            Get
                Return mySecurityContextList
            End Get
            Set(ByVal Value As Parameter.CSecurityContextList)
                mySecurityContextList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数のコピーは各プロパティで行います。</remarks>
        Public Function Copy() As CSingleSignOnService

            Dim objNew As New CSingleSignOnService()

            With objNew
                ' Copy is called without parentheses. The new instance gets the list's own copy
                ' rather than this instance's list.
                .SecurityContextList = Me.SecurityContextList.Copy
            End With

            Return objNew


        End Function

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致) / False(不一致)</returns>
        ''' <remarks>各変数の比較をに各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean

            With objInfo
                ' objInfo must not be Nothing, and equality is decided entirely by the list's
                ' Equals.
                If Me.SecurityContextList.Equals(.SecurityContextList) = False Then
                    Return False
                End If
            End With

            Return True

        End Function


    End Class
End Namespace
