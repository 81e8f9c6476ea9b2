Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Search server settings for directory lookups. Every value is held as text so the XML carries
    ''' it unchanged; IsSslOn and IsReferral are the Boolean views of the On/Off fields.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting
#Region "DEFINE"
        ''' <summary>
        ''' ON:string of setting
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' OFF:string of setting
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Get user name:string of get from the CardId
        ''' </summary>
        ''' <remarks></remarks>
        Public Const GetUserName_CardId As String = "CardId"

        ''' <summary>
        ''' Get user name:string of get from the UserName
        ''' </summary>
        ''' <remarks></remarks>
        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>
        ''' Authentication method:string of simple
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationMethod_Simple As String = "Simple"

        ''' <summary>
        ''' Authentication method:string of digestMd5
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"

        ''' <summary>
        ''' Authentication method:string of gssSpnego
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"

        ''' <summary>
        ''' Authentication method:string of ntlmv1
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"

        ''' <summary>
        ''' Authentication method:string of ntlmv2
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' Search range:string of sub tree
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SubTree As String = "EntireTree"

        ''' <summary>
        ''' Search range:string of one level 
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OneLevel As String = "OneHierarchy"
#End Region

#Region "Field"
        ''' <summary>
        ''' For the seting time for searching external server, value range from 1 to 120(second) (Format:decimal)
        ''' </summary>
        ''' <remarks></remarks>
        Private myTimeOut As String = "60"

        ''' <summary>
        ''' For authentication and search of external server. (Format:string)
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerAddress As String = "0.0.0.0"

        ''' <summary>
        ''' Search start object. (Format:string) 
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchBase As String = ""

        ''' <summary>
        ''' Search range (Format:string)
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchRange As String = SubTree

        ''' <summary>
        ''' Secondary search start object. (Format:string) 
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchBase2 As String = ""

        ''' <summary>
        ''' Secondary search range (Format:string)
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchRange2 As String = SubTree

        ''' <summary>
        ''' third search start object. (Format:string) 
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchBase3 As String = ""

        ''' <summary>
        ''' third search range (Format:string)
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchRange3 As String = SubTree

        ''' <summary>
        ''' Authentication attribute (Format:string)
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchAttribute As String = "uid"

        ''' <summary>
        ''' For the setting method for acquiring user name (Format:string)
        ''' </summary>
        ''' <remarks></remarks>
        Private myGetUserName As String = GetUserName_CardId

        ''' <summary>
        ''' User attribute. (Format:string) 
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserNameAttribute As String = "uid"

        ''' <summary>
        ''' For the setting whether to check the server certificate, string "On" or "Off" (Format:string)
        ''' </summary>
        ''' <remarks></remarks>
        Private mySslOn As String = COMMON_OFF

        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        ''' <remarks></remarks>
        Private myVerificationStrength As New CVerificationStrength

        ''' <summary>
        ''' Port No.
        ''' </summary>
        ''' <remarks></remarks>
        Private myPortNo As String = "389"

        ''' <summary>
        ''' SSL Port No.
        ''' </summary>
        ''' <remarks></remarks>
        Private mySslPortNo As String = "636"

        ''' <summary>
        ''' Authentication method
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple

        ''' <summary>
        ''' LDAP user
        ''' </summary>
        ''' <remarks></remarks>
        Private myLdapUser As New CLdapUser

        ''' <summary>
        ''' Referral
        ''' </summary>
        ''' <remarks></remarks>
        Private myReferral As String = COMMON_ON

        ''' <summary>
        ''' SynchronizedServer
        ''' </summary>
        ''' <remarks></remarks>
        Private mySynchronizedServer As String = "0"

#End Region

#Region "Property"
        ''' <summary>
        ''' Text in seconds, documented as 1 to 120. No range check is made here.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal Value As String)
                Me.myServerAddress = Value
            End Set
        End Property

        Public Property SearchBase() As String
            Get
                Return Me.mySearchBase
            End Get
            Set(ByVal Value As String)
                Me.mySearchBase = Value
            End Set
        End Property

        ''' <summary>
        ''' Expected to be SubTree ("EntireTree") or OneLevel ("OneHierarchy"). Equals ignores this
        ''' value while both SearchBase values are empty.
        ''' </summary>
        Public Property SearchRange() As String
            Get
                Return Me.mySearchRange
            End Get
            Set(ByVal Value As String)
                Me.mySearchRange = Value
            End Set
        End Property

        Public Property SearchBase2() As String
            Get
                Return Me.mySearchBase2
            End Get
            Set(ByVal Value As String)
                Me.mySearchBase2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Paired with SearchBase2 under the same Equals rule as SearchRange.
        ''' </summary>
        Public Property SearchRange2() As String
            Get
                Return Me.mySearchRange2
            End Get
            Set(ByVal Value As String)
                Me.mySearchRange2 = Value
            End Set
        End Property

        Public Property SearchBase3() As String
            Get
                Return Me.mySearchBase3
            End Get
            Set(ByVal Value As String)
                Me.mySearchBase3 = Value
            End Set
        End Property

        ''' <summary>
        ''' Paired with SearchBase3 under the same Equals rule as SearchRange.
        ''' </summary>
        Public Property SearchRange3() As String
            Get
                Return Me.mySearchRange3
            End Get
            Set(ByVal Value As String)
                Me.mySearchRange3 = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return Me.mySearchAttribute
            End Get
            Set(ByVal Value As String)
                Me.mySearchAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' Expected to be GetUserName_CardId or GetUserName_UserName.
        ''' </summary>
        Public Property GetUserName() As String
            Get
                Return Me.myGetUserName
            End Get
            Set(ByVal Value As String)
                Me.myGetUserName = Value
            End Set
        End Property

        Public Property UserNameAttribute() As String
            Get
                Return Me.myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                Me.myUserNameAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw "On" or "Off". Only the exact text "On" reads as on through IsSslOn; anything else,
        ''' including "on", reads as off.
        ''' </summary>
        Public Property SslOn() As String
            Get
                Return Me.mySslOn
            End Get
            Set(ByVal Value As String)
                Me.mySslOn = Value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' Default 389 is the standard LDAP port.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Default 636 is the standard LDAP over SSL port. Equals compares it only while SSL is on.
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Expected to be one of the AuthenticationMethod_ constants.
        ''' </summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' The constructor. 
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create a copy.
        ''' </summary>
        ''' <returns>Instance of this class(result of success/failure)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' VerificationStrength and LdapUser are copied through their own Copy, so the copy
            ' shares no mutable objects. The rest are strings, which are immutable. A field added
            ' to this class has to be added here and to Equals, or copies and comparisons miss it.
            Dim objValue As New CAuthDataSearchServerSetting

            With objValue
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer

            End With
            Return objValue
        End Function

        ''' <summary>
        ''' Compare instance information. 
        ''' </summary>
        ''' <param name="objInfo">The instance of compared information.</param>
        ''' <returns>Comparison result(True:Equels/False:Not equales)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean

            ' objInfo and every compared string on this instance must not be Nothing. Three rules
            ' loosen the comparison. First, a search range counts only when at least one side has
            ' a non-empty search base for it, so base "" with "EntireTree" equals base "" with
            ' "OneHierarchy". Second, SslPortNo counts only when SSL is on for this instance,
            ' after SslOn itself has already matched. Third, because IsSslOn is read, an empty
            ' SslOn on this instance is rewritten to "Off" by the comparison.
            With objInfo
                If Me.TimeOut.Equals(.TimeOut) = False _
                    OrElse Me.ServerAddress.Equals(.ServerAddress) = False _
                    OrElse Me.SearchBase.Equals(.SearchBase) = False _
                OrElse (Me.SearchRange.Equals(.SearchRange) = False AndAlso (String.IsNullOrEmpty(.SearchBase) = False OrElse String.IsNullOrEmpty(Me.SearchBase) = False)) _
                    OrElse Me.SearchBase2.Equals(.SearchBase2) = False _
                    OrElse (Me.SearchRange2.Equals(.SearchRange2) = False AndAlso (String.IsNullOrEmpty(.SearchBase2) = False OrElse String.IsNullOrEmpty(Me.SearchBase2) = False)) _
                    OrElse Me.SearchBase3.Equals(.SearchBase3) = False _
                    OrElse (Me.SearchRange3.Equals(.SearchRange3) = False AndAlso (String.IsNullOrEmpty(.SearchBase3) = False OrElse String.IsNullOrEmpty(Me.SearchBase3) = False)) _
                    OrElse Me.SearchAttribute.Equals(.SearchAttribute) = False _
                    OrElse Me.GetUserName.Equals(.GetUserName) = False _
                    OrElse Me.UserNameAttribute.Equals(.UserNameAttribute) = False _
                    OrElse Me.SslOn.Equals(.SslOn) = False _
                    OrElse Me.VerificationStrength.Equals(.VerificationStrength) = False _
                    OrElse Me.PortNo.Equals(.PortNo) = False _
                    OrElse (Me.IsSslOn() = True AndAlso Me.SslPortNo.Equals(.SslPortNo) = False) _
                    OrElse Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False _
                    OrElse Me.Referral.Equals(.Referral) = False _
                    OrElse Me.LdapUser.Equals(.LdapUser) = False _
                    OrElse Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

#Region "Other"
        ''' <summary>
        ''' For the setting whether to check the server certificate.
        ''' </summary>
        ''' <value>Boolean type of check the memory</value>
        ''' <returns>Determination result of confirmation of server certificate(True:Performs confirmation/False:Does not perform confirmation)</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' An empty or Nothing value is stored back as "Off". Reading this property
                ' therefore changes SslOn and what gets serialized.
                If String.IsNullOrEmpty(mySslOn) = True Then
                    mySslOn = COMMON_OFF
                End If

                ' Case-sensitive: "on" or "ON" reads as off.
                If mySslOn.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two canonical values, so SslOn always round-trips through
                ' IsSslOn.
                If value = True Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' For the setting whether to carry out referral
        ''' </summary>
        ''' <value>Boolean type of check the memory</value>
        ''' <returns>Determination result of referral(True:Performs referral/False:not Performs referral)</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' An empty value reads as "Off" and is stored back, although a new instance starts
                ' with Referral "On".
                If String.IsNullOrEmpty(myReferral) = True Then
                    myReferral = COMMON_OFF
                End If

                ' Case-sensitive, as in IsSslOn.
                If myReferral.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
