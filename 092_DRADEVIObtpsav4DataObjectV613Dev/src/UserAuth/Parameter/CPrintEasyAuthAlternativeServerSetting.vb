' Holds one alternative authentication server's connection and directory-search settings, mostly
' as strings plus a CVerificationStrength and a CLdapUser object, with defaults set in the
' constructor. Every setting is a plain read/write property with no validation, so XmlSerializer
' can round-trip the string forms. The XmlIgnore'd Boolean views IsSslOn and IsReferral map
' "On"/"Off" to True/False. Copy builds a new instance, taking strings directly and the two nested
' objects through their own Copy. The Equals overload compares field by field and stops at the
' first difference, but it ignores a search-range mismatch when that search base is empty on both
' sides and skips the SSL port while SSL is off.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter
    ''' <summary>
    ''' XmlSerializer needs the public parameterless constructor below to create instances while
    ''' reading XML.
    ''' </summary>
    Public Class CPrintEasyAuthAlternativeServerSetting

#Region "Constant"

        ''' <summary>
        ''' Only the exact, case-sensitive text "On" reads as True in IsSslOn and IsReferral; any
        ''' other value, such as "on", reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' These are the intended values for AuthenticationMethod, but its setter does not check
        ''' against them, so any string is stored and later compared as is.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' These are the values for the three SearchRange fields; the constant names SubTree and
        ''' OneLevel differ from their stored text, and only the text is serialized and compared.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

#End Region

#Region "Member"

        ''' <summary>
        ''' Numeric settings such as the timeout and the port numbers are kept as strings, so no
        ''' parsing or range check happens anywhere in this class.
        ''' </summary>
        Private myTimeOut As String
        Private myServerAddress As String
        Private mySearchBase As String
        Private mySearchRange As String
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        Private mySearchAttribute As String
        Private mySslOn As String
        ''' <summary>
        ''' Each instance owns its nested objects: the constructor creates new ones, and Copy gives
        ''' the clone what their Copy methods return instead of these references.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        Private mySynchronizedServer As String
#End Region

#Region "Property"
        ''' <summary>
        ''' All properties below are plain pass-throughs that accept Nothing. Equals calls methods
        ''' on this instance's values and Copy calls Copy on the two nested objects, so a Nothing
        ''' there raises a NullReferenceException.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property
        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal value As String)
                mySearchRange = value
            End Set
        End Property
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal value As String)
                mySearchBase2 = value
            End Set
        End Property
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal value As String)
                mySearchRange2 = value
            End Set
        End Property
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal value As String)
                mySearchBase3 = value
            End Set
        End Property
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal value As String)
                mySearchRange3 = value
            End Set
        End Property
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' XmlSerializer runs this constructor before applying elements, so any element missing
        ''' from the XML keeps the default set here; for example, XML without a Referral element
        ''' leaves Referral at "On".
        ''' </summary>
        Public Sub New()
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
            ' The empty bases matter to Equals: when both sides' base is empty, a different range
            ' at the same level still counts as equal.
            mySearchBase = ""
            mySearchRange = SubTree
            mySearchBase2 = ""
            mySearchRange2 = SubTree
            mySearchBase3 = ""
            mySearchRange3 = SubTree
            mySearchAttribute = "uid"
            mySslOn = COMMON_OFF
            myVerificationStrength = New CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_ON
            mySynchronizedServer = "0"
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' Sharing string references is enough because .NET strings are immutable, so only
        ''' VerificationStrength and LdapUser go through their own Copy.
        ''' </summary>
        Public Function Copy() As CPrintEasyAuthAlternativeServerSetting

            Dim oClone As New CPrintEasyAuthAlternativeServerSetting

            With oClone
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy
                .SynchronizedServer = Me.SynchronizedServer
            End With

            Return oClone

        End Function

        ''' <summary>
        ''' This overloads rather than overrides Object.Equals, so it runs only when the argument is
        ''' typed as this class; collections and Object-typed calls still use reference equality.
        ''' objInfo must not be Nothing, and neither may this instance's values, since each check
        ''' calls Equals on them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthAlternativeServerSetting) As Boolean

            With objInfo
                ' String.Equals is ordinal and case-sensitive here, so "60" and " 60", or "Off"
                ' and "off", are different settings.
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.SearchBase.Equals(.SearchBase) = False Then
                    Return False
                End If
                ' This is reached only after the bases matched, so the exception applies only when
                ' both bases are "". For example, ranges "EntireTree" and "OneHierarchy" with
                ' SearchBase "" on both sides pass, while the same ranges with a shared non-empty
                ' base return False.
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(Me.SearchBase) Then
                    Else
                        Return False
                    End If
                End If
                If Me.SearchBase2.Equals(.SearchBase2) = False Then
                    Return False
                End If
                ' The same empty-base exception applies to the second search base and range pair.
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(Me.SearchBase2) Then
                    Else
                        Return False
                    End If
                End If
                If Me.SearchBase3.Equals(.SearchBase3) = False Then
                    Return False
                End If
                ' The same empty-base exception applies to the third pair.
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    If String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(Me.SearchBase3) Then
                    Else
                        Return False
                    End If
                End If
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then
                    Return False
                End If
                If Me.SslOn.Equals(.SslOn) = False Then
                    Return False
                End If
                ' The nested objects decide their equality through their own Equals methods.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                ' The SSL port counts only when this instance has SSL on; SslOn already matched
                ' above, so both sides agree. For example, both "Off" with SslPortNo "636" and
                ' "637" are equal. Reading IsSslOn here can also rewrite an empty SslOn to "Off"
                ' on this instance.
                If Me.IsSslOn AndAlso Me.SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then
                    Return False
                End If
                If Me.Referral.Equals(.Referral) = False Then
                    Return False
                End If
                If Me.LdapUser.Equals(.LdapUser) = False Then
                    Return False
                End If
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#Region "Alternative Property"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the setting is written only once,
        ''' as the SslOn string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Reading normalizes a null or empty SslOn to "Off" in the field, so a later SslOn
                ' read returns "Off" instead of the empty value.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever stores "On" or "Off".
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' This applies the same mapping to Referral and is also excluded from XML. An empty
        ''' Referral reads as False and is stored as "Off", although the constructor's default is
        ''' "On".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property
#End Region


#End Region

    End Class
End Namespace
