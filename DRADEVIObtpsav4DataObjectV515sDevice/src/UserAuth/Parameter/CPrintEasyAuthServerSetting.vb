' Holds connection and search settings for an authentication server: address, ports, timeout,
' search base and attribute, SSL and referral switches, authentication method, a bind user and a
' verification strength. Nearly all of these are strings with non-empty defaults. The on/off
' members store the COMMON_ON or COMMON_OFF text, and IsSslOn and IsReferral expose them as
' Booleans that are kept out of XML. Copy duplicates every member, passing the two nested objects
' through their own Copy. Equals compares the same members but checks the SSL port only while this
' instance has SSL on.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

   Public Class CPrintEasyAuthServerSetting

#Region " Member Variables "
      ''' <summary>
      ''' Numeric-looking settings are strings, so nothing here parses or range-checks TimeOut,
      ''' PortNo, SslPortNo or SynchronizedServer.
      ''' </summary>
      Private myTimeOut As String = "60"
      Private myServerAddress As String = "0.0.0.0"
      Private mySearchBase As String = ""
      Private mySearchAttribute As String = "uid"
      ''' <summary>
      ''' IsSslOn reads and writes this same field, so the string view and the Boolean view always
      ''' agree.
      ''' </summary>
      Private mySslOn As String = COMMON_OFF
      ''' <summary>
      ''' Both nested objects are created eagerly so Copy and Equals can call into them without null
      ''' checks.
      ''' </summary>
      Private myVerificationStrength As New AdminSetting.Network.Parameter.CVerificationStrength
      Private myPortNo As String = "389"
      Private mySslPortNo As String = "636"
      Private myAuthenticationMethod As String = AuthenticationMethod_Simple
      Private myLdapUser As New CLdapUser
      Private myReferral As String = COMMON_ON
      Private mySynchronizedServer As String = "0"
      ''' <summary>
      ''' IsSslOn and IsReferral write only these two strings; any other stored text reads back as
      ''' False.
      ''' </summary>
      Public Const COMMON_ON As String = "On"
      Public Const COMMON_OFF As String = "Off"
      ''' <summary>
      ''' Intended values for AuthenticationMethod; its setter does not enforce them.
      ''' </summary>
      Public Const AuthenticationMethod_Simple As String = "Simple"
      Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
      Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
      Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
      Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
#End Region

#Region " Properties "
      Public Property TimeOut() As String
         Get
            Return myTimeOut
         End Get
         Set( ByVal Value As String )
            myTimeOut = Value
         End Set
      End Property

      Public Property ServerAddress() As String
         Get
            Return myServerAddress
         End Get
         Set( ByVal Value As String )
            myServerAddress = Value
         End Set
      End Property

      Public Property SearchBase() As String
         Get
            Return mySearchBase
         End Get
         Set( ByVal Value As String )
            mySearchBase = Value
         End Set
      End Property

      Public Property SearchAttribute() As String
         Get
            Return mySearchAttribute
         End Get
         Set( ByVal Value As String )
            mySearchAttribute = Value
         End Set
      End Property

      Public Property SslOn() As String
         Get
            Return mySslOn
         End Get
         Set( ByVal Value As String )
            mySslOn = Value
         End Set
      End Property

      Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
         Get
            Return myVerificationStrength
         End Get
         Set( ByVal Value As AdminSetting.Network.Parameter.CVerificationStrength )
            myVerificationStrength = Value
         End Set
      End Property

      Public Property PortNo() As String
         Get
            Return myPortNo
         End Get
         Set( ByVal Value As String )
            myPortNo = Value
         End Set
      End Property

      Public Property SslPortNo() As String
         Get
            Return mySslPortNo
         End Get
         Set( ByVal Value As String )
            mySslPortNo = Value
         End Set
      End Property

      Public Property AuthenticationMethod() As String
         Get
            Return myAuthenticationMethod
         End Get
         Set( ByVal Value As String )
            myAuthenticationMethod = Value
         End Set
      End Property

      Public Property LdapUser() As CLdapUser
         Get
            Return myLdapUser
         End Get
         Set( ByVal Value As CLdapUser )
            myLdapUser = Value
         End Set
      End Property

      Public Property Referral() As String
         Get
            Return myReferral
         End Get
         Set( ByVal Value As String )
            myReferral = Value
         End Set
      End Property

      Public Property SynchronizedServer() As String
         Get
            Return mySynchronizedServer
         End Get
         Set( ByVal Value As String )
            mySynchronizedServer = Value
         End Set
      End Property
#End Region

#Region " Methods "
      ''' <summary>
      ''' Strings are assigned directly, while VerificationStrength and LdapUser go through their
      ''' own Copy instead of sharing references. Both nested objects must be non-Nothing.
      ''' </summary>
      Public Function Copy() As CPrintEasyAuthServerSetting
         Dim objServerSetting As New CPrintEasyAuthServerSetting
         With objServerSetting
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
         Return objServerSetting
      End Function

      ''' <summary>
      ''' Compares members in declaration order and returns False at the first difference. SslPortNo
      ''' counts only when this instance's IsSslOn is True. With SSL Off, settings that differ only
      ''' in SslPortNo, such as "636" and "1636", are equal. SslOn itself is compared first, so both
      ''' sides have the same switch by then. Reading IsSslOn also rewrites an empty SslOn on this
      ''' instance to Off.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPrintEasyAuthServerSetting ) As Boolean
         With objInfo
            If ( Me.TimeOut.Equals( objInfo.TimeOut ) = False ) Then
               Return False
            ElseIf ( Me.ServerAddress.Equals( objInfo.ServerAddress ) = False ) Then
               Return False
            ElseIf ( Me.SearchBase.Equals( objInfo.SearchBase ) = False ) Then
               Return False
            ElseIf ( Me.SearchAttribute.Equals( objInfo.SearchAttribute ) = False ) Then
               Return False
            ElseIf ( Me.SslOn.Equals( objInfo.SslOn ) = False ) Then
               Return False
            ElseIf ( Me.VerificationStrength.Equals( objInfo.VerificationStrength ) = False ) Then
               Return False
            ElseIf ( Me.PortNo.Equals( objInfo.PortNo ) = False ) Then
               Return False
            ElseIf ( Me.IsSslOn = True ) AndAlso
                  ( Me.SslPortNo.Equals( objInfo.SslPortNo ) = False ) Then
               Return False
            ElseIf ( Me.AuthenticationMethod.Equals( objInfo.AuthenticationMethod ) = False ) Then
               Return False
            ElseIf ( Me.Referral.Equals( objInfo.Referral ) = False ) Then
               Return False
            ElseIf ( Me.LdapUser.Equals( objInfo.LdapUser ) = False ) Then
               Return False
            ElseIf ( Me.SynchronizedServer.Equals( objInfo.SynchronizedServer ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function
#End Region

#Region " Properties "

      ''' <summary>
      ''' Boolean view of SslOn, excluded from XML so only the string form is serialized. The getter
      ''' first stores Off in place of an empty or Nothing value, then returns True only for an
      ''' exact, case-sensitive On. Values such as "on" read as False and are not rewritten.
      ''' </summary>
      <Xml.Serialization.XmlIgnore()>
      Public Property IsSslOn() As Boolean
         Get
            If String.IsNullOrEmpty( mySslOn ) Then mySslOn = COMMON_OFF
            If mySslOn.Equals( COMMON_ON ) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set( ByVal Value As Boolean )
            ' Writes only the canonical On or Off, replacing whatever text was there.
            If Value Then
               mySslOn = COMMON_ON
            Else
               mySslOn = COMMON_OFF
            End If
         End Set
      End Property

      ''' <summary>
      ''' Maps Referral the same way: an empty or Nothing value becomes Off and is stored, even
      ''' though the field's default is On, so a referral cleared to "" reads as disabled.
      ''' </summary>
      <Xml.Serialization.XmlIgnore()>
      Public Property IsReferral() As Boolean
         Get
            If String.IsNullOrEmpty( myReferral ) Then myReferral = COMMON_OFF
            If myReferral.Equals( COMMON_ON ) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set( ByVal Value As Boolean )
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
