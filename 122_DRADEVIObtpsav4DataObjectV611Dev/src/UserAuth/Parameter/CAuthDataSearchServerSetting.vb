' Holds the settings for a directory search server as strings that XML serialization writes and
' reads. The settings are up to three search bases, each paired with a search range, plus
' connection ports, SSL and referral switches, and nested verification-strength and bind-user
' objects. Fields start with working defaults, so a new instance is usable before any property is
' set. Copy builds an independent instance by deep-copying the two nested objects. Equals compares
' field by field but ignores a few differences that have no effect. IsSslOn and IsReferral give
' Boolean views over the "On"/"Off" strings and are kept out of the XML.
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlTypeAttribute(TypeName:="AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting
        Inherits Object

#Region "member variables"

        ''' <summary>
        ''' Every setting is kept as a string, even numbers and switches, because that is the form
        ''' serialized. XmlSerializer builds the object with the default constructor, so these
        ''' initial values stay in place for any element the XML leaves out.
        ''' </summary>
        Private myTimeOut As String = "60"
        Private myServerAddress As String = "0.0.0.0"
        Private mySearchBase As String = ""
        ''' <summary>
        ''' All three ranges default to SubTree, whose stored text is "EntireTree"; the other value
        ''' defined here is OneLevel, "OneHierarchy".
        ''' </summary>
        Private mySearchRange As String = SubTree
        Private mySearchBase2 As String = ""
        Private mySearchRange2 As String = SubTree
        Private mySearchBase3 As String = ""
        Private mySearchRange3 As String = SubTree
        Private mySearchAttribute As String = "uid"
        ''' <summary>
        ''' Defaults to "CardId"; GetUserName_UserName ("UserName") is the other defined choice.
        ''' </summary>
        Private myGetUserName As String = GetUserName_CardId
        Private myUserNameAttribute As String = "uid"
        ''' <summary>
        ''' Holds COMMON_ON or COMMON_OFF text; IsSslOn reads and writes it as a Boolean, and Equals
        ''' uses it to decide whether SslPortNo matters.
        ''' </summary>
        Private mySslOn As String = COMMON_OFF
        ''' <summary>
        ''' Created up front, so Copy and Equals, which call into it without a check, work on a
        ''' fresh instance.
        ''' </summary>
        Private myVerificationStrength As New Device.AdminSetting.Network.Parameter.CVerificationStrength()
        ''' <summary>
        ''' 389 and 636 are the standard LDAP and LDAP-over-SSL ports; Equals compares the SSL port
        ''' only while SSL is on.
        ''' </summary>
        Private myPortNo As String = "389"
        Private mySslPortNo As String = "636"
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        ''' <summary>
        ''' Created up front for the same reason as myVerificationStrength: Copy and Equals call
        ''' into it directly.
        ''' </summary>
        Private myLdapUser As New CLdapUser()
        ''' <summary>
        ''' Unlike SslOn this starts On, but IsReferral turns an empty value into Off, not back to
        ''' this default.
        ''' </summary>
        Private myReferral As String = COMMON_ON
        Private mySynchronizedServer As String = "0"

#End Region


#Region "constant values"
        ''' <summary>
        ''' The exact text stored in SslOn and Referral; IsSslOn and IsReferral match it
        ''' case-sensitively, so "on" reads as false.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' The constant names differ from the stored text: SubTree serializes as "EntireTree" and
        ''' OneLevel as "OneHierarchy".
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"
#End Region


#Region "public properties"

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal Value As String)
                myGetUserName = Value
            End Set
        End Property

        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                myUserNameAttribute = Value
            End Set
        End Property

        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals call Copy and Equals on this object, so they expect it to be set
        ''' whenever they run.
        ''' </summary>
        Public Property VerificationStrength() As Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Device.AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' As with VerificationStrength, Copy and Equals call into this object and expect it to be
        ''' set.
        ''' </summary>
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

#Region "methods"

        ''' <summary>
        ''' Strings are immutable, so assigning them is enough. The two nested objects go through
        ''' their own Copy, so editing the copy's VerificationStrength or LdapUser leaves this
        ''' instance unchanged.
        ''' </summary>
        Public Function Copy() As CAuthDataSearchServerSetting
            Dim objDest As New CAuthDataSearchServerSetting()
            With objDest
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

            Return objDest

        End Function

        ''' <summary>
        ''' An Overloads method taking the typed argument, not an override of Object.Equals; a call
        ''' made through an Object reference still gets the base reference comparison. The argument
        ''' and this instance's string fields must be non-Nothing, since members are read from it
        ''' and Equals is called on each field.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            Dim objSrc As CAuthDataSearchServerSetting
            objSrc = objInfo

            ' String.Equals is ordinal and case-sensitive, so "60" and "060" or "uid" and "UID"
            ' count as different.
            If Not Me.TimeOut.Equals(objSrc.TimeOut) Then
                Return False
            End If

            If Not Me.ServerAddress.Equals(objSrc.ServerAddress) Then
                Return False
            End If

            If Not Me.SearchBase.Equals(objSrc.SearchBase) Then
                Return False
            End If

            ' Base equality was already checked above, so this only asks whether that shared base
            ' is empty. Both bases "" with ranges "EntireTree" and "OneHierarchy" still compare
            ' equal. Base "dc=x" on both with the same two ranges returns False.
            If Not Me.SearchRange.Equals(objSrc.SearchRange) Then
                If Not String.IsNullOrEmpty(objSrc.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase) Then
                    Return False
                End If
            End If
            If Not Me.SearchBase2.Equals(objSrc.SearchBase2) Then
                Return False
            End If

            ' Same rule for the second base/range pair: a range difference counts only when
            ' SearchBase2 is non-empty.
            If Not Me.SearchRange2.Equals(objSrc.SearchRange2) Then
                If Not String.IsNullOrEmpty(objSrc.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2) Then
                    Return False
                End If
            End If
            If Not Me.SearchBase3.Equals(objSrc.SearchBase3) Then
                Return False
            End If

            ' Same rule for the third pair, keyed on SearchBase3.
            If Not Me.SearchRange3.Equals(objSrc.SearchRange3) Then
                If Not String.IsNullOrEmpty(objSrc.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3) Then
                    Return False
                End If
            End If
            If Not Me.SearchAttribute.Equals(objSrc.SearchAttribute) Then
                Return False
            End If

            If Not Me.GetUserName.Equals(objSrc.GetUserName) Then
                Return False
            End If

            If Not Me.UserNameAttribute.Equals(objSrc.UserNameAttribute) Then
                Return False
            End If

            If Not Me.SslOn.Equals(objSrc.SslOn) Then
                Return False
            End If

            If Not Me.VerificationStrength.Equals(objSrc.VerificationStrength) Then
                Return False
            End If

            If Not Me.PortNo.Equals(objSrc.PortNo) Then
                Return False
            End If

            ' SslOn was already found equal, so both sides agree on SSL. With SslOn "Off" on both,
            ' SslPortNo "636" against "6360" still compares equal. Reading IsSslOn can rewrite an
            ' empty SslOn on this instance to "Off".
            If Me.IsSslOn Then
                If Not Me.SslPortNo.Equals(objSrc.SslPortNo) Then
                    Return False
                End If
            End If

            If Not Me.AuthenticationMethod.Equals(objSrc.AuthenticationMethod) Then
                Return False
            End If

            If Not Me.Referral.Equals(objSrc.Referral) Then
                Return False
            End If

            If Not Me.LdapUser.Equals(objSrc.LdapUser) Then
                Return False
            End If

            If Not Me.SynchronizedServer.Equals(objSrc.SynchronizedServer) Then
                Return False
            End If

            objSrc = Nothing
            Return True

        End Function

        ''' <summary>
        ''' Marked XmlIgnore because SslOn already carries the value in the XML. Writing false
        ''' stores "Off"; any stored text other than exactly "On" reads as false.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' An empty or Nothing value is replaced with "Off" in the field itself, so the
                ' getter changes state and SslOn reads "Off" afterwards.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If

                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of Referral, also excluded from XML. An empty stored value is normalized to
        ''' "Off" here, even though the field starts as "On".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If

                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property


#End Region

    End Class
End Namespace
