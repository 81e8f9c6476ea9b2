' Holds an XML-serializable record of settings for searching user authentication data on a server:
' an on/off switch plus a nested block of connection and lookup options, with defaults set in the
' constructors. CAuthDataSearch owns one CAuthDataSearchServerSetting and hands copying and
' comparison down to it, so Copy and Equals walk the whole tree, including the nested verification
' strength and LDAP user objects. The Boolean views (IsEnable, IsSslOn, IsReferral) and the edit
' flag are marked XmlIgnore, so XML reads and writes only the raw strings and the nested objects.
' The edit flag is copied but never compared.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace UserAuth.Parameter
    ''' <summary>
    ''' The XML type name is fixed to AuthDataSearch, so the serialized name does not follow the
    ''' class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName := "AuthDataSearch")> _
    Public Class CAuthDataSearch
        ''' <summary>
        ''' The two literals Enable is meant to hold; IsEnable writes exactly these and reads them
        ''' without regard to case.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Raw switch text as serialized; after deserialization it may be any string, not just On
        ''' or Off.
        ''' </summary>
        Private myEnable As String
        Private myServerSetting As CAuthDataSearchServerSetting
        ''' <summary>
        ''' Not serialized; starts as NotRegistered and changes only through the EditFlag property.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Serialized as a child element named ServerSetting.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ServerSetting")> _
        Property ServerSetting() As CAuthDataSearchServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CAuthDataSearchServerSetting)
                myServerSetting = value
            End Set
        End Property


        ''' <summary>
        ''' The defaults give a disabled search with a freshly built server setting, so
        ''' ServerSetting is non-null unless a caller or the deserializer replaces it.
        ''' </summary>
        Sub New()
            'ディフォルト値設定
            myEnable = FUNC_COMMON_OFF
            myServerSetting = New CAuthDataSearchServerSetting
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' Builds a separate record: strings are immutable, so sharing them is harmless, while the
        ''' nested server setting goes through its own Copy. EditFlag is carried over, so a copy of
        ''' a Modified record still reports IsEdited.
        ''' </summary>
        Function Copy() As CAuthDataSearch
            Dim objInfo As New CAuthDataSearch

            With objInfo
                .Enable = Me.Enable
                .ServerSetting = Me.ServerSetting.Copy
                .EditFlag = Me.EditFlag
            End With

            ' Assigning to the function name sets the return value.
            Copy = objInfo

        End Function

        ''' <summary>
        ''' Compares only Enable and the nested server setting; EditFlag is ignored, so a Modified
        ''' record and a NotRegistered record with the same values are equal. This overloads rather
        ''' than overrides Object.Equals, so a call made through an Object reference does not reach
        ''' it.
        ''' </summary>
        Function Equals(objInfo As CAuthDataSearch) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: "on" and "On" differ here, although IsEnable
                ' treats them alike.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerSetting.Equals(.ServerSetting) Then Return False
            End With
            Return True
        End Function


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty reads as off and leaves the stored value untouched.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False

                ' Upper-casing both sides makes "on", "ON" and "On" all read as enabled; any other
                ' text, such as "Yes", reads as disabled.
                If myEnable.ToUpper().Equals(FUNC_COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Setting always normalizes the stored text to exactly On or Off.
                If value Then
                    myEnable = FUNC_COMMON_ON
                Else
                    myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' True for both error states, OnError and OnErrorDuplicate; every other flag value,
        ''' including Modified, gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Only Modified counts as edited; NotRegistered and the error states do not.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag 'JOBEX転送の時、転送、更新を行うフラグ

            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property


    End Class


    ''' <summary>
    ''' Groups the connection and lookup options; each scalar setting is kept as a string, so
    ''' serialized values round-trip unchanged, while verification strength and LDAP user are nested
    ''' objects.
    ''' </summary>
    Public Class CAuthDataSearchServerSetting
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Values meant for GetUserName; the constructor picks CardId.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"
        ''' <summary>
        ''' Values meant for AuthenticationMethod; the setter takes any string, so they are not
        ''' enforced here.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"               ' Simple
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"         ' Digest-MD5(暗号化認証方式)
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"         ' GSS-Spnego(セキュア認証方式)
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"


        Private myTimeOut As String
        Private myServerAddress As String
        Private mySearchBase As String
        Private mySearchAttribute As String
        Private myGetUserName As String
        Private myUserNameAttribute As String
        Private mySslOn As String
        Private myVerificationStrength As CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        Private mySynchronizedServer As String

        Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property
        Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property

        Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property

        Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        Public Property LdapUser() As CLdapUser
            Get
                Return Me.myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                Me.myLdapUser = value
            End Set
        End Property

        Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property

        Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property


        ''' <summary>
        ''' The nested objects are created here, so Copy and Equals can use them on a fresh
        ''' instance; the strings start as the listed literals or constants.
        ''' </summary>
        Sub New()
            'ディフォルト値設定
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchAttribute = "uid"
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = "uid"
            mySslOn = COMMON_OFF
            myVerificationStrength = New CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_ON
            mySynchronizedServer = "0"
        End Sub

        ''' <summary>
        ''' Copies every field; the two nested objects go through their own Copy methods, and the
        ''' strings are shared.
        ''' </summary>
        Function Copy() As CAuthDataSearchServerSetting
            Dim objInfo As New CAuthDataSearchServerSetting

            With objInfo
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy
                .SynchronizedServer = Me.SynchronizedServer
            End With

            Copy = objInfo

        End Function

        ''' <summary>
        ''' Checks the fields one by one and returns False at the first difference, using ordinal,
        ''' case-sensitive string equality.
        ''' </summary>
        Function Equals(objInfo As CAuthDataSearchServerSetting) As Boolean
            With objInfo
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.SearchBase.Equals(.SearchBase) Then Return False
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not Me.GetUserName.Equals(.GetUserName) Then Return False
                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then Return False
                If Not Me.SslOn.Equals(.SslOn) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                ' The SSL port counts only when this side has SSL on: with both SslOn "Off" and
                ' ports "636" and "1636", the two compare equal. If SslOn is empty on both sides,
                ' reading IsSslOn here rewrites it to Off, so Equals can change this object.
                If Me.IsSslOn AndAlso Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Me.Referral.Equals(.Referral) Then Return False
                If Not Me.LdapUser.Equals(.LdapUser) Then Return False
                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Reading repairs a missing value: Nothing or empty is stored as Off before the
                ' check, so the getter has a side effect.
                If String.IsNullOrEmpty(mySslOn) Then mySslOn = COMMON_OFF
                ' Unlike IsEnable, the match is case-sensitive, so "on" reads as False.
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting normalizes the text to exactly On or Off.
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsReferral() As Boolean
            Get
                ' The same repair applies to referral: an empty value becomes Off, even though the
                ' constructor default is On.
                If String.IsNullOrEmpty(myReferral) Then myReferral = COMMON_OFF
                ' Case-sensitive, as in IsSslOn: only the exact text On gives True.
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writes exactly On or Off, so a later Equals against a record set the same way
                ' matches.
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
