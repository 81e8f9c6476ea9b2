' Holds a data-search server's connection and lookup settings with the same members, defaults and
' comparison rules as CAuthDataSearchAlternateServerSettingDetail, serialised under the type name
' AuthDataSearchServerSetting. Text values and two nested objects make up the state, and field
' initialisers supply every default. IsSslOn and IsReferral are Boolean views over the On and Off
' strings and are kept out of the XML. Copy produces a separate instance, and Equals compares
' field by field, skipping ranges with empty bases and skipping the SSL port while SSL is off.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter

    ''' <summary>
    ''' Fixes the serialised type name separately from the class name, so renaming the class does
    ''' not change the XML it reads or writes.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting

#Region "パラメータ用Enu定義"

        ''' <summary>
        ''' Flag texts matched case-sensitively by IsSslOn and IsReferral; any stored text other
        ''' than "On" counts as off.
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
        ''' SearchRange values; every range field starts at "EntireTree", and nothing in this class
        ''' limits a range to these two texts.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

#End Region

        ''' <summary>
        ''' Has no body because field initialisers set each default; XmlSerializer relies on this
        ''' public parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' Text, not a number: no parsing or bounds check happens in this class, and Equals treats
        ''' "60" and "060" as different.
        ''' </summary>
        Private myTimeOut As String = "60"
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Private myServerAddress As String = "0.0.0.0"
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' Empty by default; while the base is empty on both sides, Equals disregards the paired
        ''' SearchRange.
        ''' </summary>
        Private mySearchBase As String = ""
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property

        Private mySearchRange As String = SubTree
        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal value As String)
                mySearchRange = value
            End Set
        End Property
        ''' <summary>
        ''' Second of three independent base and range pairs, each compared under the same
        ''' empty-base rule.
        ''' </summary>
        Private mySearchBase2 As String = ""
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal value As String)
                mySearchBase2 = value
            End Set
        End Property

        Private mySearchRange2 As String = SubTree
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal value As String)
                mySearchRange2 = value
            End Set
        End Property
        ''' <summary>
        ''' Third pair; its range is ignored in Equals only when both instances leave SearchBase3
        ''' empty.
        ''' </summary>
        Private mySearchBase3 As String = ""
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal value As String)
                mySearchBase3 = value
            End Set
        End Property

        Private mySearchRange3 As String = SubTree
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal value As String)
                mySearchRange3 = value
            End Set
        End Property

        Private mySearchAttribute As String = "uid"
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as the card-ID choice; other texts are stored without any check.
        ''' </summary>
        Private myGetUserName As String = GetUserName_CardId
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property
        Private myUserNameAttribute As String = "uid"
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' Serialised raw flag; IsSslOn reads it and rewrites Nothing or an empty value to "Off".
        ''' </summary>
        Private mySslOn As String = COMMON_OFF
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        ''' <summary>
        ''' A new nested object per instance; setting Nothing is allowed here but makes Copy and
        ''' Equals raise NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength()
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' Compared in Equals whatever the SSL state, whereas SslPortNo is compared only while SSL
        ''' is on.
        ''' </summary>
        Private myPortNo As String = "389"
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private mySslPortNo As String = "636"
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Built per instance and replaced in Copy by the result of its own Copy method; it must
        ''' stay non-Nothing for Copy and Equals.
        ''' </summary>
        Private myLdapUser As New CLdapUser()
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "On", but an empty or Nothing value reads as "Off" through IsReferral, which
        ''' also stores that "Off".
        ''' </summary>
        Private myReferral As String = COMMON_ON
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property

        ''' <summary>
        ''' A numeric-looking value kept as text and compared literally in Equals.
        ''' </summary>
        Private mySynchronizedServer As String = "0"
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property

        ''' <summary>
        ''' Sets each property on a new instance. Raw SslOn text is carried over as is, including
        ''' Nothing, and both nested objects come from their own Copy methods rather than the
        ''' references held here.
        ''' </summary>
        Public Function Copy() As CAuthDataSearchServerSetting
            Dim objNew As New CAuthDataSearchServerSetting
            With objNew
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
            Return objNew
        End Function

        ''' <summary>
        ''' Field-by-field ordinal, case-sensitive check that stops at the first difference. If
        ''' objInfo is Nothing, or a string on this side is Nothing, it raises
        ''' NullReferenceException; a Nothing string on the other side just gives False for that
        ''' field.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            With objInfo
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.SearchBase.Equals(.SearchBase) Then Return False
                ' Reaching this check means the bases are equal, so only an empty base excuses the
                ' range mismatch. Example: "" and "" with "EntireTree" versus "OneHierarchy" stays
                ' equal, while "ou=a" and "ou=a" with those ranges returns False.
                If Not Me.SearchRange.Equals(.SearchRange) Then
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(Me.SearchBase) Then
                    Else
                        Return False
                    End If
                End If
                If Not Me.SearchBase2.Equals(.SearchBase2) Then Return False
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(Me.SearchBase2) Then
                    Else
                        Return False
                    End If
                End If
                If Not Me.SearchBase3.Equals(.SearchBase3) Then Return False
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    If String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(Me.SearchBase3) Then
                    Else
                        Return False
                    End If
                End If
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not Me.GetUserName.Equals(.GetUserName) Then Return False
                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then Return False
                If Not Me.SslOn.Equals(.SslOn) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                ' Both sides share one SSL state because SslOn was compared above. Example: with
                ' SSL "Off", ports "636" and "10636" still compare equal; with SSL "On" they
                ' return False. IsSslOn may also change an empty SslOn on this instance to "Off".
                If Me.IsSslOn() Then
                    If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                End If
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Me.Referral.Equals(.Referral) Then Return False
                If Not Me.LdapUser.Equals(.LdapUser) Then Return False
                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 問合せのIsSslOnを設定します.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Stores "Off" back into the field, so reading this property changes an empty flag
                ' and what serialisation will write.
                If String.IsNullOrEmpty(Me.mySslOn) Then
                    Me.mySslOn = COMMON_OFF
                End If
                ' True only for exactly "On"; unrecognised text reads as False and stays in the
                ' field as it was.
                If Me.mySslOn.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySslOn = COMMON_ON
                Else
                    Me.mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 問合せのIsReferralを設定します.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsReferral() As Boolean
            Get
                ' Same write-back as IsSslOn, which makes a cleared Referral read and later
                ' serialise as "Off" instead of the initial "On".
                If String.IsNullOrEmpty(Me.myReferral) Then
                    Me.myReferral = COMMON_OFF
                End If
                If Me.myReferral.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myReferral = COMMON_ON
                Else
                    Me.myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
