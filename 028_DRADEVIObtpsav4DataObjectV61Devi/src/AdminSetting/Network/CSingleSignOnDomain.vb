' Holds the single sign-on domain settings as strings: an On/Off enable value, host name, Active
' Directory domain, admin account, admin password and a timeout. Copy duplicates all six strings,
' and Equals compares them in the same order. IsEnable is a Boolean view that also stores "Off"
' when the value is empty.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain
        ''' <summary>
        ''' Enable starts empty rather than "Off", and the first read of IsEnable turns it into
        ''' "Off".
        ''' </summary>
        Private myEnable As String = ""
        Private myHostName As String = ""
        Private myActiveDirectoryDomainName As String = ""
        Private myActiveDirectoryAdminAccount As String = ""
        Private myActiveDirectoryAdminPassword As String = ""
        ''' <summary>
        ''' The timeout defaults to the text "120", and no unit or range is checked here.
        ''' </summary>
        Private myTimeOut As String = "120"

        ''' <summary>
        ''' Here Enable uses On/Off text, unlike the "True"/"False" Enable of CMailSend and CNtp.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal Value As String)
                myHostName = Value
            End Set
        End Property

        Public Property ActiveDirectoryDomainName() As String
            Get
                Return myActiveDirectoryDomainName
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomainName = Value
            End Set
        End Property

        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return myActiveDirectoryAdminAccount
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryAdminAccount = Value
            End Set
        End Property

        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return myActiveDirectoryAdminPassword
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryAdminPassword = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '===========================================================================
        '== メソッド名   : Copy
        '== 処理概要     : 自クラスのデータを別のインスタンスにコピーする
        '== 引  数       : なし
        '== 返  値       : CSingleSignOnDomain
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Copy() As CSingleSignOnDomain
            Dim objTarget As New CSingleSignOnDomain

            With objTarget
                .Enable = Me.Enable
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut
            End With

            Return objTarget
        End Function

        '===========================================================================
        '== メソッド名   : Equals
        '== 処理概要     : 比較する(MyClass 同士)
        '== 引  数       : なし
        '== 返  値       : True:一致 False:不一致
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            ' All six strings are compared ordinally. Two instances whose Enable is "" compare
            ' equal until IsEnable is read on one of them, which changes that one to "Off" and
            ' makes Equals return False.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) = True Then Return False
                If Not (Me.HostName.Equals(.HostName)) = True Then Return False
                If Not (Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName)) = True Then Return False
                If Not (Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount)) = True Then Return False
                If Not (Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword)) = True Then Return False
                If Not (Me.TimeOut.Equals(.TimeOut)) = True Then Return False
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading changes state: Nothing or "" becomes "Off" before the test, so the
                ' getter returns False. Only the exact text "On" gives True, while "on" or "True"
                ' give False.
                If String.IsNullOrEmpty(Me.myEnable) Then Me.myEnable = COMMON_OFF

                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores one of the two On/Off constants, never "True" or "False".
                If Value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
