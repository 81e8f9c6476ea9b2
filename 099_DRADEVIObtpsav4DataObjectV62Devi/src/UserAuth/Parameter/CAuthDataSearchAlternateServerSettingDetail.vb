' Holds one alternate server's settings for searching authentication data: timeout, address,
' search base and attributes, user-name source, SSL flag and ports, authentication method,
' referral and synchronized-server value. Most of these are strings, alongside a
' CVerificationStrength and a CLdapUser. The constructor gives every field a default, and
' XmlSerializer builds objects through that parameterless constructor, so those defaults also
' apply to any element absent from the XML. SslOn and Referral hold the text On or Off, while
' IsSslOn and IsReferral expose the same fields as Booleans and are left out of the XML, so the
' serialized form stays textual. Copy and Equals walk the same field list, and Equals uses IsSslOn
' to decide whether the SSL port matters.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Auth Data searching on Server settings
    ''' Alternate Server
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("AuthDataSearchAlternateServerSettingDetail")> _
    Public Class CAuthDataSearchAlternateServerSettingDetail

#Region " メンバー変数 "
        'Time out period
        Private myTimeOut As String
        'Server Address
        Private myServerAddress As String
        'Search base
        Private mySearchBase As String
        'Search Attribute
        Private mySearchAttribute As String
        'Get User Name
        Private myGetUserName As String
        'User Name Attribute
        Private myUserNameAttribute As String
        'SSL on/off
        Private mySslOn As String
        'Verification Strength
        Private myVerificationStrength As CVerificationStrength
        'Port No.
        Private myPortNo As String
        'SSL port No.
        Private mySslPortNo As String
        'Authentication method
        Private myAuthenticationMethod As String
        'LDAP User
        Private myLdapUser As CLdapUser
        'Referral
        Private myReferral As String
        'Synchronized server
        Private mySynchronizedServer As String
#End Region 'メンバー変数

#Region " 定数 "
        ''' <summary>定数:有効</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>定数:無効</summary>
        Public Const COMMON_OFF As String = "Off"
        '' <summary>Get User Name: Card ID </summary>
        Public Const GetUserName_CardId As String = "CardId"
        ''' <summary>Get User Name: User Name </summary>
        Public Const GetUserName_UserName As String = "UserName"
        '' <summary>'Authentication method: Simple </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>'Authentication method: Digest-Md5 </summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        '' <summary>'Authentication method: Gssspnego </summary>
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        '' <summary>'Authentication method: Ntlmv1 </summary>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        '' <summary>'Authentication method: Ntlmv2 </summary>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
#End Region '定数

#Region " プロパティ "
        ''' <summary>Time out period</summary>
        ''' <value>Time out period</value>
        ''' <returns>Time out period</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>Server Address</summary>
        ''' <value>Server Address</value>
        ''' <returns>Server Address</returns>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        ''' <summary>Search base</summary>
        ''' <value>Search base</value>
        ''' <returns>Search base</returns>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property
        ''' <summary>Search Attribute</summary>
        ''' <value>Search Attribute</value>
        ''' <returns>Search Attribute</returns>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property
        ''' <summary>Get User Name</summary>
        ''' <value>Get User Name</value>
        ''' <returns>Get User Name</returns>
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property
        ''' <summary>User Name Attribute</summary>
        ''' <value>User Name Attribute</value>
        ''' <returns>User Name Attribute</returns>
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property
        ''' <summary>SSL on/off</summary>
        ''' <value>SSL on/off</value>
        ''' <returns>SSL on/off</returns>
        Public Property SslOn() As String
            Get
                ' Returns the raw text, which can be Nothing or empty if it was set that way; only
                ' IsSslOn replaces such a value with Off.
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property
        ''' <summary>Verification Strength</summary>
        ''' <value>Verification Strength</value>
        ''' <returns>Verification Strength</returns>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                ' Hands out the held object itself rather than a copy, so changes made through the
                ' returned reference show up in this instance and in anything else that holds the
                ' same object.
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>Port No.</summary>
        ''' <value>Port No.</value>
        ''' <returns>Port No.</returns>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>SSL port No.</summary>
        ''' <value>SSL port No.</value>
        ''' <returns>SSL port No.</returns>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property
        ''' <summary>Authentication method</summary>
        ''' <value>Authentication method</value>
        ''' <returns>Authentication method</returns>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property
        ''' <summary>LDAP User</summary>
        ''' <value>LDAP User</value>
        ''' <returns>LDAP User</returns>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                ' Accepts Nothing, but Copy and Equals call members on this object, so a Nothing
                ' stored here makes both of them throw NullReferenceException.
                myLdapUser = value
            End Set
        End Property
        ''' <summary>Referral</summary>
        ''' <value>Referral</value>
        ''' <returns>Referral</returns>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property
        ''' <summary>Synchronized server</summary>
        ''' <value>Synchronized server</value>
        ''' <returns>Synchronized server</returns>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property
#End Region 'プロパティ

#Region " Constructor "
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field starts non-Nothing so that Copy and Equals, which dereference each
            ' field, work on a fresh instance. Numbers such as this timeout and the two ports
            ' below are kept as text, and nothing in this class checks that they parse as numbers.
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchAttribute = "uid"
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = "uid"
            mySslOn = COMMON_OFF
            ' Each instance gets its own nested objects, so two freshly constructed settings never
            ' share a VerificationStrength or an LdapUser.
            myVerificationStrength = New CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            ' Referral defaults to On here, whereas IsReferral treats an empty value as Off. A
            ' fresh instance therefore reports IsReferral True, but one whose Referral was later
            ' set to empty reports False.
            myReferral = COMMON_ON
            mySynchronizedServer = "0"
        End Sub
#End Region 'Constructor

#Region " Copy "
        ''' <summary>
        ''' データをコピーする
        ''' </summary>
        ''' <returns>成功可否</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDataSearchAlternateServerSettingDetail
            ' The constructor runs first and creates fresh nested objects, which are then replaced
            ' below by copies of this instance's own.
            Dim objInfo As New CAuthDataSearchAlternateServerSettingDetail
            With objInfo
                ' Strings cannot be modified in .NET, so assigning the same reference is enough
                ' for the text fields; later changes to either object do not reach the other.
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                ' The nested verification settings are duplicated through their own Copy rather
                ' than shared. If VerificationStrength was set to Nothing, this line throws
                ' NullReferenceException.
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                ' LdapUser is also duplicated through its own Copy and throws the same way when it
                ' is Nothing. Assigning Referral before LdapUser has no effect on the result,
                ' because the setters only store values.
                .LdapUser = Me.LdapUser.Copy
                .SynchronizedServer = Me.SynchronizedServer
            End With
            Return objInfo
        End Function
#End Region 'Copy

#Region " Equals "
        ''' <summary>
        ''' オブジェクトの内容が等しいか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthDataSearchAlternateServerSettingDetail) As Boolean
            ' There is no Nothing check on objInfo, so passing Nothing throws
            ' NullReferenceException at the first member access. A Nothing field on this instance
            ' throws the same way.
            With objInfo
                ' String.Equals compares ordinally, so case and every character count; for
                ' example, timeouts "60" and "060" are treated as different.
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.SearchBase.Equals(.SearchBase) = False Then Return False
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If Me.GetUserName.Equals(.GetUserName) = False Then Return False
                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then Return False
                ' SslOn is compared as raw text before IsSslOn is read. An empty value against
                ' "Off" is therefore unequal, even though IsSslOn would read both as SSL off.
                If Me.SslOn.Equals(.SslOn) = False Then Return False
                ' The nested verification settings decide their own equality through their Equals.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                ' The SSL port only counts when SSL is On, and the check above has already forced
                ' both sides to the same SslOn text. For example, both sides Off with ports "636"
                ' and "1636" still compare equal. Reading IsSslOn can write Off into an empty
                ' SslOn on this instance, so Equals may change it.
                If Me.IsSslOn = True Then
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Me.Referral.Equals(.Referral) = False Then Return False
                If Me.LdapUser.Equals(.LdapUser) = False Then Return False
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With
            ' Reached only when every compared field matched; the SSL port is skipped when SSL is
            ' off.
            Return True
        End Function
#End Region 'Equals

#Region " IsSslOn "
        ''' <summary>SSL on/off</summary>
        ''' <value>True:SSL on False:SSL off</value>
        ''' <returns>True:SSL on False:SSL off</returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' An unset SslOn is written back as Off, so this getter changes the field. A later
                ' SslOn read then returns Off instead of Nothing or empty.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                ' Only the exact text On gives True. Any other value, such as "on" or "Yes", gives
                ' False and stays stored as it was.
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever stores one of the two constants, so a value set through it
                ' always reads back the same way through IsSslOn.
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property
#End Region 'IsSslOn

#Region " IsReferral "
        ''' <summary>Referral</summary>
        ''' <value>Referral</value>
        ''' <returns>Referral</returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Uses the same normalization as IsSslOn: Nothing or empty becomes Off and is
                ' stored back. This is the opposite of the constructor's On default.
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes On or Off into the Referral text, which is the form that actually gets
                ' serialized.
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property
#End Region 'IsReferral

    End Class

End Namespace
