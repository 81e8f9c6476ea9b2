' Holds the settings for one LDAP server as a mutable, XML-serializable record. Most values are
' strings, including flags and numbers, and several are nested setting objects. The constructor
' fills every field with empty text or a default: Anonymous authentication, SetValue server
' authentication, Uid search, SSL on, referral off, and a new instance of each nested object. Copy
' passes the nested objects through their own Copy methods, and Equals checks all eighteen
' settings in the same order as the fields are declared. IsSslOn and IsReferral convert the two
' flag strings to Booleans and are kept out of the serialized form.
Option Strict On
Imports System
Imports System.Collections.Generic

Namespace AdminSetting.Network.Parameter

    ''' <summary>LDAP server settings to be stored in the device</summary>
    Public Class CLdapServer
        ''' <summary>Server index</summary>
        Private myIndex As String
        ''' <summary>ServerName</summary>
        Private myServerName As String
        ''' <summary>ServerAddress</summary>
        Private myServerAddress As String
        ''' <summary>SSL communication flag</summary>
        Private mySslOn As String
        ''' <summary>Server certificate verification level setting</summary>
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>Port No.</summary>
        Private myPortNo As String
        ''' <summary>Port No. (SSL communication)</summary>
        Private mySslPortNo As String
        ''' <summary>Authentication method</summary>
        Private myAuthenticationMethod As String
        ''' <summary>Server authentication method</summary>
        Private myServerAuthenticationMethod As String
        ''' <summary>Referral flag</summary>
        Private myReferral As String
        ''' <summary>Timeout (sec)</summary>
        Private myTimeOut As String
        ''' <summary>Search key. (Uid / DisplayName / Unidentified)</summary>
        Private myLdapSearch As String
        ''' <summary>Default Search Conditions (Keyword List)</summary>
        Private myDefaultSearchCondition As CDefaultSearchCondition
        ''' <summary>User list for authentication</summary>
        Private myAuthenticationUserList As CAuthenticationUserList
        ''' <summary>BaseDN (Search base)</summary>
        Private mySearchBase As String
        ''' <summary>Search results</summary>
        Private myMaxResult As String
        ''' <summary>Administrator authority of search attribute</summary>
        Private mySearchAttributeAuth As CAdminSearchAttributeAuth
        ''' <summary>AutoLdapSearch Settings</summary>
        Private myAutoLdapSearch As CAutoLdapSearch

        ''' <summary>Authentication method Anonymous authentication</summary>
        Public Const AuthenticationMethod_Anonymous As String = "Anonymous"
        ''' <summary>Simple certification</summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>Authentication method Sasl</summary>
        Public Const AuthenticationMethod_Sasl As String = "Sasl"
        ''' <summary>Authentication method Active Directory</summary>
        Public Const AuthenticationMethod_ActiveDirectory As String = "ActiveDirectory"
        ''' <summary>NTLMV1 authentication</summary>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        ''' <summary>NTLMV2 authentication</summary>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>Server authentication method Set the value with the device</summary>
        Public Const ServerAuthenticationMethod_SetValue As String = "SetValue"
        ''' <summary>Server authentication method Authentication information of the search destination user (Server user name · password)</summary>
        Public Const ServerAuthenticationMethod_UserAuth As String = "UserAuth"
        ''' <summary>Server authentication method Dynamic authentication</summary>
        Public Const ServerAuthenticationMethod_DynamicAuth As String = "DynamicAuth"

        ''' <summary>Ldap authentication Uid</summary>
        Public Const LdapSearch_Uid As String = "Uid"
        ''' <summary>Ldap authentication display name</summary>
        Public Const LdapSearch_DisplayName As String = "DisplayName"
        ''' <summary>Ldap authentication unidentified</summary>
        Public Const LdapSearch_Unidentified As String = "Unidentified"

        ''' <summary>Server index</summary>
        Public Property Index() As String
            Get
                ' Kept as text. Equals compares it like every other field, so two servers that
                ' differ only by index are unequal.
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary> ServerName </summary>
        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal Value As String)
                Me.myServerName = Value
            End Set
        End Property

        ''' <summary> ServerAddress </summary>
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal Value As String)
                Me.myServerAddress = Value
            End Set
        End Property

        ''' <summary> SSL communication flag </summary>
        Public Property SslOn() As String
            Get
                ' The constructor and IsSslOn store "True" or "False" here. Other text is kept as
                ' is, but IsSslOn then converts it with CBool, which throws for text such as "On"
                ' or an empty string.
                Return Me.mySslOn
            End Get
            Set(ByVal Value As String)
                Me.mySslOn = Value
            End Set
        End Property


        ''' <summary> Server certificate verification level setting</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property

        ''' <summary> Port No. </summary>
        Public Property PortNo() As String
            Get
                ' Port number kept as text, for example "389"; nothing here checks that it is
                ' numeric or in range.
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        ''' <summary> Port No.(SSL) </summary>
        Public Property SslPortNo() As String
            Get
                ' Kept independently of PortNo and SslOn; Copy and Equals always carry both port
                ' strings, whatever the SSL flag holds.
                Return Me.mySslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySslPortNo = Value
            End Set
        End Property

        ''' <summary> Authentication method</summary>
        Public Property AuthenticationMethod() As String
            Get
                ' Any string is accepted. The constructor sets AuthenticationMethod_Anonymous, and
                ' Equals compares exact text, so "anonymous" does not match it.
                Return Me.myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticationMethod = Value
            End Set
        End Property

        ''' <summary> Server authentication method</summary>
        Public Property ServerAuthenticationMethod() As String
            Get
                ' Starts as ServerAuthenticationMethod_SetValue; the value is stored without
                ' checking it against the three constants.
                Return Me.myServerAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                Me.myServerAuthenticationMethod = Value
            End Set
        End Property

        ''' <summary> Referral flag </summary>
        Public Property Referral() As String
            Get
                ' The constructor and IsReferral write "True" or "False" text here; IsReferral
                ' reads it back through CBool.
                Return Me.myReferral
            End Get
            Set(ByVal Value As String)
                Me.myReferral = Value
            End Set
        End Property

        ''' <summary> Timeout (sec) </summary>
        Public Property TimeOut() As String
            Get
                ' Seconds kept as text, starting empty; Equals treats "" and "0" as different
                ' values.
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary> Search key. (Uid / DisplayName / Unidentified) </summary>
        Public Property LdapSearch() As String
            Get
                ' Starts as LdapSearch_Uid; neither the getter nor the setter limits it to the
                ' three LdapSearch_ constants.
                Return Me.myLdapSearch
            End Get
            Set(ByVal Value As String)
                Me.myLdapSearch = Value
            End Set
        End Property

        ''' <summary>Default Search Conditions List</summary>
        Public Property DefaultSearchCondition() As CDefaultSearchCondition
            Get
                Return myDefaultSearchCondition
            End Get
            Set(ByVal value As CDefaultSearchCondition)
                Me.myDefaultSearchCondition = value
            End Set
        End Property

        ''' <summary> User list for authentication</summary>
        Public Property AuthenticationUserList() As CAuthenticationUserList
            Get
                Return Me.myAuthenticationUserList
            End Get
            Set(ByVal Value As CAuthenticationUserList)
                Me.myAuthenticationUserList = Value
            End Set
        End Property

        ''' <summary> BaseDN (Search base) </summary>
        Public Property SearchBase() As String
            Get
                ' Search base text, starting empty; it is copied as is and compared as exact text.
                Return Me.mySearchBase
            End Get
            Set(ByVal Value As String)
                Me.mySearchBase = Value
            End Set
        End Property

        ''' <summary> Number of search results </summary>
        Public Property MaxResult() As String
            Get
                ' Result limit kept as text, starting empty; nothing here parses it as a number.
                Return Me.myMaxResult
            End Get
            Set(ByVal Value As String)
                Me.myMaxResult = Value
            End Set
        End Property

        ''' <summary> Search attribute management authority</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="SearchAttributeAuth")> _
        Public Property SearchAttributeAuth() As CAdminSearchAttributeAuth
            Get
                ' XmlElement names this element SearchAttributeAuth, the same as the property
                ' name.
                Return Me.mySearchAttributeAuth
            End Get
            Set(ByVal Value As CAdminSearchAttributeAuth)
                Me.mySearchAttributeAuth = Value
            End Set
        End Property

        ''' <summary> Autoldapsearch info</summary>
        Public Property AutoLdapSearch() As CAutoLdapSearch
            Get
                Return Me.myAutoLdapSearch
            End Get
            Set(ByVal Value As CAutoLdapSearch)
                Me.myAutoLdapSearch = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Sub New()
            ' Empty strings rather than Nothing keep the Me.X.Equals calls in Equals from failing
            ' on a fresh instance.
            myIndex = ""
            myServerName = ""
            myServerAddress = ""
            ' CStr(True) gives "True", the same text the IsSslOn setter writes, so a new server
            ' reports IsSslOn = True.
            mySslOn = CStr(True)
            ' Each nested setting gets its own new instance, so Copy and Equals can call through
            ' them on a default server.
            myVerificationStrength = New CVerificationStrength()
            myPortNo = ""
            mySslPortNo = ""
            myAuthenticationMethod = AuthenticationMethod_Anonymous
            myServerAuthenticationMethod = ServerAuthenticationMethod_SetValue
            ' CStr(False) gives "False", so IsReferral starts as False.
            myReferral = CStr(False)
            myTimeOut = ""
            myLdapSearch = LdapSearch_Uid
            myDefaultSearchCondition = New CDefaultSearchCondition()
            myAuthenticationUserList = New CAuthenticationUserList()
            mySearchBase = ""
            myMaxResult = ""
            mySearchAttributeAuth = New CAdminSearchAttributeAuth()
            myAutoLdapSearch = New CAutoLdapSearch()
        End Sub

        ''' <summary>Copy
        ''' </summary>
        Public Function Copy() As CLdapServer
            ' Starts from a constructed instance, but the With block below assigns all eighteen
            ' settings, so none of its defaults survive.
            Dim objNewInstance As CLdapServer = New CLdapServer()
            With objNewInstance
                .Index = Me.Index
                .ServerName = Me.ServerName
                .ServerAddress = Me.ServerAddress
                ' Nested settings are passed through their own Copy methods rather than assigned
                ' directly; strings are assigned as is, since they are immutable.
                .VerificationStrength = Me.VerificationStrength.Copy()
                .SslOn = Me.SslOn
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .ServerAuthenticationMethod = Me.ServerAuthenticationMethod
                .Referral = Me.Referral
                .TimeOut = Me.TimeOut
                .LdapSearch = Me.LdapSearch
                .DefaultSearchCondition = Me.DefaultSearchCondition.Copy()
                .AuthenticationUserList = Me.AuthenticationUserList.Copy()
                .SearchBase = Me.SearchBase
                .MaxResult = Me.MaxResult
                .SearchAttributeAuth = Me.SearchAttributeAuth.Copy()
                ' Calling Copy without parentheses runs the same method as Copy().
                .AutoLdapSearch = Me.AutoLdapSearch.Copy
            End With
            Return objNewInstance
        End Function

        ''' <summary>Compare check</summary>
        ''' <param name="objInfo">CLdapServer object</param>
        ''' <returns>Compare results</returns>
        Public Function Equals(ByVal objInfo As CLdapServer) As Boolean
            ' objInfo must not be Nothing, because the With block reads its members directly.
            ' Strings compare with ordinal, case-sensitive String.Equals, so "True" and "true" in
            ' SslOn are unequal even though IsSslOn reads both as True.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.ServerName.Equals(.ServerName) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.SslOn.Equals(.SslOn) = False Then Return False
                ' Nested settings use their own Equals. The first mismatch in this fixed order
                ' returns False, so later fields are not evaluated.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Me.ServerAuthenticationMethod.Equals(.ServerAuthenticationMethod) = False Then Return False
                If Me.Referral.Equals(.Referral) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.LdapSearch.Equals(.LdapSearch) = False Then Return False
                If Me.DefaultSearchCondition.Equals(.DefaultSearchCondition) = False Then Return False
                If Me.AuthenticationUserList.Equals(.AuthenticationUserList) = False Then Return False
                If Me.SearchBase.Equals(.SearchBase) = False Then Return False
                If Me.MaxResult.Equals(.MaxResult) = False Then Return False
                If Me.SearchAttributeAuth.Equals(.SearchAttributeAuth) = False Then Return False
                If Me.AutoLdapSearch.Equals(.AutoLdapSearch) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>SSL communication flag as Boolean value</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text where nonzero is
                ' True and "0" is False. Empty text, or text such as "On", throws
                ' InvalidCastException.
                Return CBool(Me.mySslOn)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", the same text the constructor uses.
                Me.mySslOn = CStr(Value)
            End Set
        End Property

        ''' <summary>Referral flag as Boolean value</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Uses the same CBool conversion as IsSslOn: "False" reads as False, "1" reads as
                ' True, and empty text throws InvalidCastException.
                Return CBool(Me.myReferral)
            End Get
            Set(ByVal value As Boolean)
                Me.myReferral = CStr(value)
            End Set
        End Property
    End Class

End Namespace
