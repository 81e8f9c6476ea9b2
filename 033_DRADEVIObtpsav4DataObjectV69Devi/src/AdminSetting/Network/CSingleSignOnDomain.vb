' Holds single-sign-on domain settings under the XML type name SingleSignOnDomain: an on/off flag,
' host and domain names, an administrator account and password, and a timeout. All six properties
' are strings, so Copy assigns them directly and Equals compares them ordinally. IsEnable,
' excluded from XML, maps the flag to and from the COMMON_ON and COMMON_OFF strings. It also
' writes "Off" back when the flag is empty, so reading it can change a later Equals result.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' シングルサインオン設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SingleSignOnDomain")> _
Public Class CSingleSignOnDomain

        ''' <summary>
        ''' 有効/無効設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Starts empty rather than at "Off". An instance that was never set therefore serializes
        ''' the flag as empty text until IsEnable is read or assigned.
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' ホスト名
        ''' </summary>
        ''' <remarks></remarks>
        Private myHostName As String = ""

        ''' <summary>
        ''' ドメイン名
        ''' </summary>
        ''' <remarks></remarks>
        Private myActiveDirectoryDomainName As String = ""

        ''' <summary>
        ''' ログオン名
        ''' </summary>
        ''' <remarks></remarks>
        Private myActiveDirectoryAdminAccount As String = ""

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <remarks></remarks>
        Private myActiveDirectoryAdminPassword As String = ""

        ''' <summary>
        ''' タイムアウト値
        ''' </summary>
        ''' <remarks></remarks>
        Private myTimeOut As String = "120"

        ''' <summary>
        ''' 有効/無効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Returns the raw text, which may be "", "On", "Off" or anything else that was
                ' assigned.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ホスト名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal value As String)
                myHostName = value
            End Set
        End Property

        ''' <summary>
        ''' ドメイン名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return myActiveDirectoryDomainName
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomainName = value
            End Set
        End Property

        ''' <summary>
        ''' ログオン名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return myActiveDirectoryAdminAccount
            End Get
            Set(ByVal value As String)
                myActiveDirectoryAdminAccount = value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return myActiveDirectoryAdminPassword
            End Get
            Set(ByVal value As String)
                ' Kept, copied, compared and serialized as plain text like the other properties.
                myActiveDirectoryAdminPassword = value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                ' Defaults to "120" as text. Nothing here parses the value or restricts its range.
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                ' Any string is stored unchanged.
                myTimeOut = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CSingleSignOnDomain
            ' Every property is an immutable string, so plain assignment yields a copy that shares
            ' no mutable state with the source.
            Dim objInfo As CSingleSignOnDomain = New CSingleSignOnDomain()
            With objInfo
                .Enable = Enable
                .HostName = HostName
                .ActiveDirectoryDomainName = ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = ActiveDirectoryAdminPassword
                .TimeOut = TimeOut
            End With
            ' Returns the new instance; the source is unchanged.
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CSingleSignOnDomain instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            ' Ordinal, case-sensitive comparison that stops at the first difference. For example,
            ' a fresh instance (Enable "") and one whose IsEnable was read (Enable "Off") compare
            ' as unequal. A Nothing argument or field throws NullReferenceException.
            With objInfo
                If Not (Enable.Equals(.Enable)) Then Return False
                If Not (HostName.Equals(.HostName)) Then Return False
                If Not (ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName)) Then Return False
                If Not (ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount)) Then Return False
                If Not (ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword)) Then Return False
                If Not (TimeOut.Equals(.TimeOut)) Then Return False
            End With
            ' Reached only when all six fields match.
            Return True
        End Function

        ''' <summary>
        ''' 有効/無効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Turns Nothing or "" into "Off" and stores it, so the getter has a side effect on
                ' the serialized Enable value.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" reads as True. "on", "True" or other text reads as
                ' False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF, so after an assignment the flag always
                ' holds one of the two constants.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
