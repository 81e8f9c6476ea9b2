' Holds single sign-on domain settings as strings: an On/Off enable flag, host name, Active
' Directory domain, administrator account and password, and a timeout. The constructor sets every
' field, leaving Enable empty and TimeOut at "120". IsEnable is the Boolean view of Enable, and
' reading it turns an empty or Nothing value into Off in the stored field. Copy transfers the six
' strings to a new instance, and Equals compares them in order and returns False at the first
' mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' シングルサインオンクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2010/12/01
    ''' </history>
    ''' ----------------------------------------------------------------------------

    <XmlType(TypeName:="SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain
        Public Sub New()
            ' Enable starts empty rather than Off. Until IsEnable is read or set, the value
            ' serialized and compared is the empty string.
            myEnable = ""
            myHostName = ""
            myActiveDirectoryDomainName = ""
            myActiveDirectoryAdminAccount = ""
            myActiveDirectoryAdminPassword = ""
            ' TimeOut is the only field with a non-empty default.
            myTimeOut = "120"
        End Sub

#Region " Member Variables "

        ''' <summary>有効・無効属性</summary>
        Private myEnable As String
        ''' <summary>ホスト名</summary>
        Private myHostName As String
        ''' <summary>Active Directoryドメイン名</summary>
        Private myActiveDirectoryDomainName As String
        ''' <summary>Active Directory管理者アカウント名</summary>
        Private myActiveDirectoryAdminAccount As String
        ''' <summary>Active Directory管理者パスワード</summary>
        Private myActiveDirectoryAdminPassword As String
        ''' <summary>タイムアウト時刻</summary>
        Private myTimeOut As String
        ''' <summary>有効 On</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>無効 Off</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Properties "

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Example: a fresh object has Enable = "". Reading IsEnable returns False and
                ' leaves Enable = "Off", so Equals against an unread copy now returns False.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' String.Equals is ordinal, so only the exact text "On" counts as enabled; "on" or
                ' "True" read as False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores only COMMON_ON or COMMON_OFF, so after any set the string form is one of
                ' the two constants.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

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
        ''' <summary>
        ''' Stored, copied and compared as plain text, like the other fields.
        ''' </summary>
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
#End Region

#Region " 公開メソッド "

        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function Copy() As CSingleSignOnDomain
            Dim objClone As New CSingleSignOnDomain()
            ' Copies the raw Enable text, so an empty value stays empty in the clone.
            objClone.Enable = Enable
            objClone.HostName = HostName
            objClone.ActiveDirectoryDomainName = ActiveDirectoryDomainName
            objClone.ActiveDirectoryAdminAccount = ActiveDirectoryAdminAccount
            objClone.ActiveDirectoryAdminPassword = ActiveDirectoryAdminPassword
            objClone.TimeOut = TimeOut
            Return objClone
        End Function

        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            ' A Nothing argument throws NullReferenceException at the first member access.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not HostName.Equals(.HostName) Then Return False
                If Not ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then Return False
                If Not ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then Return False
                If Not ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
            End With
            ' Reached only when all six strings match.
            Return True
        End Function

#End Region

    End Class

End Namespace
