' Models the PrintEasy user-authentication settings as XML-serializable objects: an On/Off enable
' flag with an edit-state flag, the server settings it owns, and a separate credential holder.
' Each class defaults its fields in its constructor, offers a Copy that clones nested objects
' through their own Copy methods, and has a typed Equals that compares settings field by field.
' The XML-ignored Boolean views IsEnable, IsSslOn and IsReferral translate between the stored
' "On"/"Off" strings and Boolean values. The edit flag is carried by Copy but left out of Equals
' and serialization.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    ''' PrintEasyAuthentication
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute("PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication
        ''' <summary>
        ''' Stored as the literal "On" or "Off"; the serialized Enable property exposes this string,
        ''' and IsEnable gives the Boolean view.
        ''' </summary>
        Private myEnable As String              '/UserAuthentication/PrintEasy/@Enable(On,Off)
        Private myServerSetting As CPrintEasyAuthServerSetting      '/UserAuthentication/PrintEasy/ServerSetting
        ''' <summary>
        ''' Edit state read by IsError and IsEdited. EditFlag is XmlIgnore, so after an XML round
        ''' trip it comes back at the constructor's NotRegistered.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag     '/UserAuthentication/PrintEasy/@EditFlag(Added,Removed,Modefied)
        'Enable / Disable
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ServerSetting
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CPrintEasyAuthServerSetting)
                myServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' New instances start disabled, own a fresh server setting so ServerSetting is not
            ' Nothing unless a caller sets it so, and are marked NotRegistered.
            myEnable = COMMON_OFF
            myServerSetting = New CPrintEasyAuthServerSetting
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintEasyAuthentication
            Dim local As New CPrintEasyAuthentication

            With local
                .Enable = Me.Enable
                ' ServerSetting is cloned through its own Copy, so editing the copy's server
                ' fields does not touch the source. EditFlag is carried over even though Equals
                ' ignores it.
                .ServerSetting = Me.ServerSetting.Copy()

                .EditFlag = Me.EditFlag

            End With

            Return local

        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean
            ' Compares only Enable (case-sensitively) and the server settings. EditFlag is not
            ' considered, so two instances that differ only in edit state compare equal. A Nothing
            ' argument raises NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerSetting.Equals(.ServerSetting) Then Return False

                Return True

            End With
        End Function

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property IsEnable() As Boolean
            Get
                ' Reading the property normalizes a Nothing or empty myEnable to "Off", so the
                ' getter writes to the stored string. The match is case-sensitive: "On" gives
                ' True, while "on" or "ON" give False, unlike CSearchAttributeAuth.IsEnable.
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
                ' The setter writes only the two canonical strings, so values set through IsEnable
                ' match exactly in Equals.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' EditFlag
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザ認証設定がError(登録不可)であるか
        ''' </summary>
        ''' <returns>True:Error/False:他のステータス</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Both OnError and OnErrorDuplicate count as an error; every other flag returns False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' ユーザ認証設定がModified(編集済み)であるか
        ''' </summary>
        ''' <returns>True:Modified/False:他のステータス</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Only Modified counts as edited; other states such as NotRegistered return False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function
    End Class

    ''' <summary>
    ''' ServerSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPrintEasyAuthServerSetting
        ''' <summary>
        ''' Every setting except the two nested objects is kept as a string, including numeric ones
        ''' such as the timeout and port numbers, so nothing here checks their range or format.
        ''' </summary>
        Private myTimeOut As String                  '/UserAuthentication/PrintEasy/ServerSetting/TimeOut
        Private myServerAddress As String            '/UserAuthentication/PrintEasy/ServerSetting/ServerAddress
        Private mySearchBase As String               '/UserAuthentication/PrintEasy/ServerSetting/SearchBase
        Private mySearchAttribute As String          '/UserAuthentication/PrintEasy/ServerSetting/SearchAttribute
        ''' <summary>
        ''' Holds "On" or "Off". IsSslOn is its Boolean view and decides whether Equals checks
        ''' SslPortNo.
        ''' </summary>
        Private mySslOn As String                    '/UserAuthentication/PrintEasy/ServerSetting/@SslOn
        Private myVerificationStrength As AdminSetting.Network.Parameter.CVerificationStrength          '/UserAuthentication/PrintEasy/ServerSetting/VerificationStrength
        Private myPortNo As String                   '/UserAuthentication/PrintEasy/ServerSetting/PortNo
        ''' <summary>
        ''' Compared by Equals only while SSL is on, so an unused SSL port does not make two
        ''' settings differ.
        ''' </summary>
        Private mySslPortNo As String                '/UserAuthentication/PrintEasy/ServerSetting/@SslPortNo  mod 2011/09/22
        ''' <summary>
        ''' Expected to hold one of the AuthenticationMethod_ constants below, but the setter does
        ''' not enforce this.
        ''' </summary>
        Private myAuthenticationMethod As String     '/UserAuthentication/PrintEasy/ServerSetting/@AuthenticationMethod  add 2011/09/22
        Private myLdapUser As CLdapUser                          '/UserAuthentication/PrintEasy/ServerSetting/LdapUser  add 2011/09/22
        Private myReferral As String                          '/UserAuthentication/PrintEasy/ServerSetting/@
        ''' <summary>
        ''' Defaults to "0" and is compared as a plain string in Equals.
        ''' </summary>
        Private mySynchronizedServer As String       '/UserAuthentication/PrintEasy/ServerSetting/@SynchronizedServer

        ''' <summary>
        ''' Public counterparts of the On/Off strings, used by the SslOn and Referral fields.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'AuthenticationMethod  add 2011/09/22
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>
        ''' Values intended for AuthenticationMethod; the property setter stores any string without
        ''' checking it against this list.
        ''' </summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are 60 for the timeout, the conventional LDAP port 389 and LDAPS port 636,
            ' uid as the search attribute, SSL off, referral on and simple authentication. Fresh
            ' nested objects are created so that Copy and Equals can dereference them.
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchAttribute = "uid"
            mySslOn = COMMON_OFF
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"     'mod 2011/09/22
            myAuthenticationMethod = AuthenticationMethod_Simple    'add 2011/09/22
            myLdapUser = New CLdapUser      'add 2011/09/22
            ' The constructor default is On, while IsReferral treats a missing or empty value as
            ' Off, so the two defaults differ.
            myReferral = COMMON_ON      'add 2011/09/22
            mySynchronizedServer = "0"
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintEasyAuthServerSetting
            ' The nested VerificationStrength and LdapUser objects are cloned through their own
            ' Copy methods; the string fields are shared because strings are immutable.
            Dim local As New CPrintEasyAuthServerSetting

            With local
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchAttribute = Me.SearchAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With

            Return local
        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean
            ' Returns False at the first differing field, comparing strings case-sensitively and
            ' nested objects with their own Equals. A Nothing argument, or any field left as
            ' Nothing, raises NullReferenceException.
            With objInfo
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.SearchBase.Equals(.SearchBase) Then Return False
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not Me.SslOn.Equals(.SslOn) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False      'add 2011/09/22
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                ' SslOn already matched above, so both sides agree here. For example, two settings
                ' with SslOn "Off" and SSL ports 636 and 1636 are equal, but with "On" they
                ' differ. Reading IsSslOn may rewrite an empty SslOn to "Off" on this instance.
                If Me.IsSslOn Then  'add 2011/09/22
                    If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False        'mod 2011/09/22
                End If
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False      'add 2011/09/22
                If Not Me.Referral.Equals(.Referral) Then Return False
                If Not Me.LdapUser.Equals(.LdapUser) Then Return False      'add 2011/09/22
                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then Return False      'add 2011/09/22

                Return True
            End With
        End Function

        ''' <summary>
        ''' SslOn
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsSslOn() As Boolean
            Get
                ' A Nothing or empty value is stored back as "Off" before the comparison; only the
                ' exact string "On" reads as True.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the canonical strings, so the serialized SslOn stays "On" or "Off"
                ' when it is set through this property.
                If value = True Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Referral
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsReferral() As Boolean
            Get
                ' Uses the same normalization as IsSslOn: an empty value becomes "Off" in the
                ' field, and only a case-sensitive "On" reads as True.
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
                If value = True Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' TimeOut
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' ServerAddress
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' SearchBase
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property

        ''' <summary>
        ''' SearchAttribute
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' SslOn
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        ''' <summary>
        ''' VerificationStrength      add 2011/09/22
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As AdminSetting.Network.Parameter.CVerificationStrength)
                ' Copy and Equals call members on this object without a null check, so it must not
                ' be set to Nothing.
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' SslPortNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo  'mod 2011/09/22
            End Get
            Set(ByVal value As String)
                mySslPortNo = value     'mod 2011/09/22
            End Set
        End Property

        ''' <summary>
        ''' AuthenticationMethod      add 2011/09/22
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        ''' <summary>
        ''' LdapUser      add 2011/09/22
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                ' Has the same non-Nothing requirement as VerificationStrength, since Copy and
                ' Equals call members on it.
                myLdapUser = value
            End Set
        End Property

        ''' <summary>
        ''' Referral
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property

        ''' <summary>
        ''' SynchronizedServer
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' SearchAttribute Authenticate Info
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSearchAttributeAuth

        ''' <summary>
        ''' Enable holds "On" or "Off"; User and Password are plain strings that default to empty.
        ''' </summary>
        Private myEnable As String      '/UserAuthentication/PrintEasy/SearchAttributeAuth/@Enable (On,Off)
        Private myUser As String        '/UserAuthentication/PrintEasy/SearchAttributeAuth/User
        Private myPassword As String    '/UserAuthentication/PrintEasy/SearchAttributeAuth/Password

        ''' <summary>
        ''' Private copies of the On/Off strings; CPrintEasyAuthServerSetting exposes its own as
        ''' public.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' User
        ''' </summary>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>
        ''' Password
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts disabled with empty credentials, so Equals can call String.Equals on every
            ' field.
            myEnable = COMMON_OFF
            myUser = ""
            myPassword = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSearchAttributeAuth
            Dim local As New CSearchAttributeAuth

            ' Password is copied like any other string; no encoding or transformation happens
            ' here.
            With local
                .Enable = Me.Enable
                .User = Me.User
                .Password = Me.Password
            End With

            Return local
        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            ' Fields are compared case-sensitively, including Enable, so "on" and "On" are unequal
            ' here even though IsEnable treats both as enabled.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' Unlike the other IsEnable, this comparison upper-cases both sides, so "on", "ON"
                ' and "On" all read as True. A Nothing or empty value is first stored back as
                ' "Off".
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical mixed-case strings, whatever casing was stored before.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
