' Holds one authentication server's connection and search settings as strings, including On/Off
' flags that code can also read and write as Booleans. The constructor creates the nested
' verification-strength and user objects, and both Copy and Equals need those objects to be
' present. Copy builds a separate instance by copying each string and calling Copy on the two
' nested objects. Equals checks the fields in a fixed order and returns False at the first
' difference, with looser rules for search ranges and the SSL port. IsSslOn and IsReferral use the
' same backing fields as SslOn and Referral, and XmlIgnore keeps them out of serialized output.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    Public Class CPrintEasyAuthServerSetting
        ''' <summary>
        ''' Creates both nested objects here because Copy and Equals call members on them without
        ''' checking for Nothing. If Nothing is later assigned through VerificationStrength or
        ''' LdapUser, either method throws NullReferenceException.
        ''' </summary>
        Public Sub New()
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myLdapUser = New CLdapUser
        End Sub

        ''' <summary>
        ''' Returns a new instance whose strings equal this one's. The two nested objects come from
        ''' their own Copy methods rather than being shared references, so the copy does not hold
        ''' this object's nested instances. Both nested objects must be non-Nothing when this is
        ''' called.
        ''' </summary>
        Public Function Copy() As CPrintEasyAuthServerSetting
            ' The constructor has already created default nested objects; the assignments below
            ' replace them with copies of this object's.
            Dim LocalVar As New CPrintEasyAuthServerSetting()
            With LocalVar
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
            Return LocalVar
        End Function

        ''' <summary>
        ''' Compares field by field and stops at the first mismatch. Each check calls String.Equals
        ''' on this object's value, so the comparison is ordinal and case-sensitive. objInfo must
        ''' not be Nothing. A Nothing field on this side throws NullReferenceException, while a
        ''' Nothing field on the other side simply counts as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean
            With objInfo
                If Not TimeOut.Equals(.TimeOut) Then
                    Return (False)
                End If
                If Not ServerAddress.Equals(.ServerAddress) Then
                    Return (False)
                End If
                If Not SearchBase.Equals(.SearchBase) Then
                    Return (False)
                End If
                ' A different search range only matters when a search base is set. SearchBase has
                ' already been found equal, so this rule ignores the range only when both bases
                ' are empty or Nothing. Example: with both bases empty, EntireTree and
                ' OneHierarchy still pass; with both bases set to "base1", the same pair returns
                ' False.
                If Not SearchRange.Equals(.SearchRange) Then
                    If Not (String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(SearchBase)) Then
                        Return (False)
                    End If
                End If
                If Not SearchBase2.Equals(.SearchBase2) Then
                    Return (False)
                End If
                ' The same rule applies to the second pair: when SearchBase2 is empty on both
                ' sides, SearchRange2 may differ.
                If Not SearchRange2.Equals(.SearchRange2) Then
                    If Not (String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(SearchBase2)) Then
                        Return (False)
                    End If
                End If
                If Not SearchBase3.Equals(.SearchBase3) Then
                    Return (False)
                End If
                ' The same rule applies to the third base and range pair.
                If Not SearchRange3.Equals(.SearchRange3) Then
                    If Not (String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(SearchBase3)) Then
                        Return (False)
                    End If
                End If
                If Not SearchAttribute.Equals(.SearchAttribute) Then
                    Return (False)
                End If
                If Not SslOn.Equals(.SslOn) Then
                    Return (False)
                End If
                ' Delegates to the nested object's own Equals, so which of its values count is
                ' decided by that class.
                If Not VerificationStrength.Equals(.VerificationStrength) Then
                    Return (False)
                End If
                If Not PortNo.Equals(.PortNo) Then
                    Return (False)
                End If

                ' The SSL port is compared only while SSL is on. SslOn has already matched, so
                ' both sides agree on the flag. IsSslOn reads this object's flag and, as a side
                ' effect, rewrites an empty value to Off. Example: both Off with ports 636 and 637
                ' still compare equal; both On with those ports return False.
                If IsSslOn Then
                    If Not SslPortNo.Equals(.SslPortNo) Then
                        Return False
                    End If
                End If

                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then
                    Return (False)
                End If
                If Not Referral.Equals(.Referral) Then
                    Return (False)
                End If

                ' Nested user settings are compared through their own Equals.
                If Not LdapUser.Equals(.LdapUser) Then
                    Return (False)
                End If

                If Not SynchronizedServer.Equals(.SynchronizedServer) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#Region "定数定義"
        ''' <summary>
        ''' These are the text forms stored in SslOn and Referral. IsSslOn and IsReferral compare
        ''' against COMMON_ON exactly, so any other spelling, such as "on", reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Names for the AuthenticationMethod values, with Simple as the default. Nothing in this
        ''' class checks that the property actually holds one of them.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' Values for the three SearchRange fields, each of which starts at SubTree, stored as the
        ''' text EntireTree.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"
#End Region

#Region "変数定義"
        ''' <summary>
        ''' Every setting is kept as a string, including the timeout and the port numbers, so this
        ''' class checks no range or format. These initial values stay in place until a caller or
        ''' deserialization overwrites them.
        ''' </summary>
        Private myTimeOut As String = "60"
        Private myServerAddress As String = "0.0.0.0"
        ''' <summary>
        ''' There are three independent search base and range pairs; an empty base makes Equals
        ''' ignore its matching range.
        ''' </summary>
        Private mySearchBase As String = ""
        Private mySearchRange As String = SubTree
        Private mySearchBase2 As String = ""
        Private mySearchRange2 As String = SubTree
        Private mySearchBase3 As String = ""
        Private mySearchRange3 As String = SubTree
        Private mySearchAttribute As String = "uid"
        ''' <summary>
        ''' Starts as Off and is read as a Boolean through IsSslOn.
        ''' </summary>
        Private mySslOn As String = COMMON_OFF
        ''' <summary>
        ''' This field and myLdapUser are created in the constructor rather than by an initializer.
        ''' </summary>
        Private myVerificationStrength As AdminSetting.Network.Parameter.CVerificationStrength
        ''' <summary>
        ''' Plain and SSL port numbers as text; Equals compares the SSL one only while SSL is on.
        ''' </summary>
        Private myPortNo As String = "389"
        Private mySslPortNo As String = "636"
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        Private myLdapUser As CLdapUser
        ''' <summary>
        ''' Starts as On, but IsReferral treats an empty value as Off and writes Off back.
        ''' </summary>
        Private myReferral As String = COMMON_ON
        Private mySynchronizedServer As String = "0"
#End Region


#Region "プロパティ"
        ''' <summary>
        ''' These are pass-through properties: the setters store the value as given without
        ''' validation, and XmlSerializer reads and writes them because they are public and
        ''' read/write.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                Return (myServerAddress)
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Public Property SearchBase() As String
            Get
                Return (mySearchBase)
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        Public Property SearchRange() As String
            Get
                Return (mySearchRange)
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property
        Public Property SearchBase2() As String
            Get
                Return (mySearchBase2)
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property
        Public Property SearchRange2() As String
            Get
                Return (mySearchRange2)
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property
        Public Property SearchBase3() As String
            Get
                Return (mySearchBase3)
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property
        Public Property SearchRange3() As String
            Get
                Return (mySearchRange3)
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property
        Public Property SearchAttribute() As String
            Get
                Return (mySearchAttribute)
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        Public Property SslOn() As String
            Get
                Return (mySslOn)
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter accepts Nothing, which would make Copy and Equals throw when they call into
        ''' this object.
        ''' </summary>
        Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return (myVerificationStrength)
            End Get
            Set(ByVal Value As AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return (mySslPortNo)
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property AuthenticationMethod() As String
            Get
                Return (myAuthenticationMethod)
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' As with VerificationStrength, assigning Nothing here makes Copy and Equals throw.
        ''' </summary>
        Public Property LdapUser() As CLdapUser
            Get
                Return (myLdapUser)
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        Public Property Referral() As String
            Get
                Return (myReferral)
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        Public Property SynchronizedServer() As String
            Get
                Return (mySynchronizedServer)
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of XML, so the setting is serialized only once, as
        ''' the SslOn text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Replaces a Nothing or empty field with Off before comparing, so reading this
                ' property can change what SslOn returns afterwards.
                If String.IsNullOrEmpty(Me.mySslOn) Then Me.mySslOn = CPrintEasyAuthServerSetting.COMMON_OFF

                ' This is an exact, case-sensitive match against "On", so any other text,
                ' including "on", gives False.
                If Me.mySslOn.Equals(CPrintEasyAuthServerSetting.COMMON_ON) Then
                    Return (True)
                End If
                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only one of the two constant strings, so values set this way always pass
                ' the exact match in the getter.
                If Value Then
                    Me.mySslOn = CPrintEasyAuthServerSetting.COMMON_ON
                Else
                    Me.mySslOn = CPrintEasyAuthServerSetting.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pattern as IsSslOn, applied to the Referral text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' An empty value becomes Off here, even though a new instance starts with Referral
                ' set to On.
                If String.IsNullOrEmpty(Me.myReferral) Then Me.myReferral = CPrintEasyAuthServerSetting.COMMON_OFF
                If Me.myReferral.Equals(CPrintEasyAuthServerSetting.COMMON_ON) Then
                    Return (True)
                End If
                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myReferral = CPrintEasyAuthServerSetting.COMMON_ON
                Else
                    Me.myReferral = CPrintEasyAuthServerSetting.COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
