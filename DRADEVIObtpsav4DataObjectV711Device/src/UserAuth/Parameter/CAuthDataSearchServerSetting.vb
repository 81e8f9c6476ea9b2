' Holds the primary data-search server settings that CAuthDataSearch owns through its
' ServerSetting property. These cover the address, ports, timeout, three search base and range
' pairs, user-name rules, SSL and referral switches, the authentication method and an LdapUser
' object. The fields have no initializers; the constructor assigns every one. Copy and Equals
' depend on that, because they dereference the strings and both owned objects without null checks.
' Equals applies the same lenient rules as the alternate-server detail class. IsSslOn and
' IsReferral are XML-ignored Boolean views that turn empty values into "Off" when read.
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' This class is composed of the settings of data search server.
    ''' </summary>
    <XmlType(TypeName:="AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting

        Private myTimeOut As String
        Private myServerAddress As String
        Private mySearchBase As String
        ''' <summary>
        ''' The range holds "EntireTree" or "OneHierarchy". Equals compares it only when the paired
        ''' SearchBase is non-empty, and the same holds for the second and third pairs.
        ''' </summary>
        Private mySearchRange As String
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        Private mySearchAttribute As String
        Private myGetUserName As String
        Private myUserNameAttribute As String
        ''' <summary>
        ''' This is the serialized form. IsSslOn is the Boolean view and treats only an exact "On"
        ''' as enabled.
        ''' </summary>
        Private mySslOn As String
        Private myVerificationStrength As CVerificationStrength
        Private myPortNo As String
        ''' <summary>
        ''' Equals compares this only while this instance's SSL is on.
        ''' </summary>
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        ''' <summary>
        ''' This holds "On" or "Off". Reading IsReferral rewrites an empty value to "Off".
        ''' </summary>
        Private myReferral As String
        Private mySynchronizedServer As String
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
        ''' The stored literal is "EntireTree" and OneLevel's is "OneHierarchy", so stored values
        ''' must use these texts, not the constant names.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property


        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property


        Public Property SearchBase() As String
            Get
                Return Me.mySearchBase
            End Get
            Set(ByVal value As String)
                Me.mySearchBase = value
            End Set
        End Property


        Public Property SearchRange() As String
            Get
                Return Me.mySearchRange
            End Get
            Set(ByVal value As String)
                Me.mySearchRange = value
            End Set
        End Property


        Public Property SearchBase2() As String
            Get
                Return Me.mySearchBase2
            End Get
            Set(ByVal value As String)
                Me.mySearchBase2 = value
            End Set
        End Property


        Public Property SearchRange2() As String
            Get
                Return Me.mySearchRange2
            End Get
            Set(ByVal value As String)
                Me.mySearchRange2 = value
            End Set
        End Property


        Public Property SearchBase3() As String
            Get
                Return Me.mySearchBase3
            End Get
            Set(ByVal value As String)
                Me.mySearchBase3 = value
            End Set
        End Property


        Public Property SearchRange3() As String
            Get
                Return Me.mySearchRange3
            End Get
            Set(ByVal value As String)
                Me.mySearchRange3 = value
            End Set
        End Property


        Public Property SearchAttribute() As String
            Get
                Return Me.mySearchAttribute
            End Get
            Set(ByVal value As String)
                Me.mySearchAttribute = value
            End Set
        End Property


        Public Property GetUserName() As String
            Get
                Return Me.myGetUserName
            End Get
            Set(ByVal value As String)
                Me.myGetUserName = value
            End Set
        End Property


        Public Property UserNameAttribute() As String
            Get
                Return Me.myUserNameAttribute
            End Get
            Set(ByVal value As String)
                Me.myUserNameAttribute = value
            End Set
        End Property


        Public Property SslOn() As String
            Get
                Return Me.mySslOn
            End Get
            Set(ByVal value As String)
                Me.mySslOn = value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get

            Set(ByVal value As CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property


        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property


        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslPortNo = value
            End Set
        End Property


        Public Property AuthenticationMethod() As String
            Get
                Return Me.myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationMethod = value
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


        Public Property Referral() As String
            Get
                Return Me.myReferral
            End Get
            Set(ByVal value As String)
                Me.myReferral = value
            End Set
        End Property


        Public Property SynchronizedServer() As String
            Get
                Return Me.mySynchronizedServer
            End Get
            Set(ByVal value As String)
                Me.mySynchronizedServer = value
            End Set
        End Property


        Public Sub New()
            ' Every field is assigned, so no property starts as Nothing. The defaults match the
            ' detail class: timeout "60", port "389", SSL port "636", SSL Off, referral On and
            ' Simple authentication.
            Me.myTimeOut = "60"
            Me.myServerAddress = "0.0.0.0"
            Me.mySearchBase = ""
            Me.mySearchRange = CAuthDataSearchServerSetting.SubTree
            Me.mySearchBase2 = ""
            Me.mySearchRange2 = CAuthDataSearchServerSetting.SubTree
            Me.mySearchBase3 = ""
            Me.mySearchRange3 = CAuthDataSearchServerSetting.SubTree
            Me.mySearchAttribute = "uid"
            Me.myGetUserName = CAuthDataSearchServerSetting.GetUserName_CardId
            Me.myUserNameAttribute = "uid"
            Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
            ' Each instance gets its own CVerificationStrength and CLdapUser, which Copy and
            ' Equals require to be non-null.
            Me.myVerificationStrength = New CVerificationStrength
            Me.myPortNo = "389"
            Me.mySslPortNo = "636"
            Me.myAuthenticationMethod = CAuthDataSearchServerSetting.AuthenticationMethod_Simple
            Me.myLdapUser = New CLdapUser
            Me.myReferral = CAuthDataSearchServerSetting.COMMON_ON
            Me.mySynchronizedServer = "0"
        End Sub


        Public Function Copy() As CAuthDataSearchServerSetting
            ' The constructor defaults of the new instance are all overwritten below, field by
            ' field.
            Dim objInfo As New CAuthDataSearchServerSetting

            objInfo.TimeOut = Me.TimeOut
            objInfo.ServerAddress = Me.ServerAddress
            objInfo.SearchBase = Me.SearchBase
            objInfo.SearchRange = Me.SearchRange
            objInfo.SearchBase2 = Me.SearchBase2
            objInfo.SearchRange2 = Me.SearchRange2
            objInfo.SearchBase3 = Me.SearchBase3
            objInfo.SearchRange3 = Me.SearchRange3
            objInfo.SearchAttribute = Me.SearchAttribute
            objInfo.GetUserName = Me.GetUserName
            objInfo.UserNameAttribute = Me.UserNameAttribute
            objInfo.SslOn = Me.SslOn
            ' This reads the field directly, which is the same reference the VerificationStrength
            ' getter returns.
            objInfo.VerificationStrength = Me.myVerificationStrength.Copy
            objInfo.PortNo = Me.PortNo
            objInfo.SslPortNo = Me.SslPortNo
            objInfo.AuthenticationMethod = Me.AuthenticationMethod
            objInfo.Referral = Me.Referral
            objInfo.LdapUser = Me.LdapUser.Copy
            objInfo.SynchronizedServer = Me.SynchronizedServer

            Return objInfo
        End Function


        ''' <summary>
        ''' Only calls whose argument is typed as this class reach this overload; a call through
        ''' Object uses the inherited reference comparison. Checks are ordinal and stop at the first
        ''' mismatch. A Nothing argument, or a Nothing member on this side, throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean

            With objInfo
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                If Not Me.SearchBase.Equals(.SearchBase) Then
                    Return False
                End If
                If Not Me.SearchRange.Equals(.SearchRange) Then
                    ' The bases already matched, so this only asks whether the shared base is
                    ' non-empty. Example: with both bases "", ranges "EntireTree" and
                    ' "OneHierarchy" are still equal.
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase2.Equals(.SearchBase2) Then
                    Return False
                End If
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase3.Equals(.SearchBase3) Then
                    Return False
                End If
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3) Then
                        Return False
                    End If
                End If
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then
                    Return False
                End If
                If Not Me.GetUserName.Equals(.GetUserName) Then
                    Return False
                End If
                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then
                    Return False
                End If
                If Not Me.SslOn.Equals(.SslOn) Then
                    Return False
                End If
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                ' SslOn already matched, so both sides share the SSL state. With SSL off on both,
                ' differing SSL ports are ignored. This call can also rewrite an empty SslOn on
                ' this instance to "Off".
                If Me.IsSslOn Then
                    If Not Me.SslPortNo.Equals(.SslPortNo) Then
                        Return False
                    End If
                End If
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then
                    Return False
                End If
                If Not Me.Referral.Equals(.Referral) Then
                    Return False
                End If
                If Not Me.LdapUser.Equals(.LdapUser) Then
                    Return False
                End If
                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then
                    Return False
                End If

                ' This is reached only after every check above has passed.
                Return True
            End With

        End Function


        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Reading normalizes the field: Nothing or "" becomes "Off". Later reads of SslOn,
                ' serialization and Equals then see "Off".
                If String.IsNullOrEmpty(Me.mySslOn) Then
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
                End If
                ' This is an ordinal, case-sensitive match, so "on" reads as False.
                If mySslOn.Equals(CAuthDataSearchServerSetting.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' The setter writes only "On" or "Off", so any other stored text is replaced.
                If value Then
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_ON
                Else
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
                End If
            End Set
        End Property


        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' An empty referral becomes "Off" on read. Afterwards this instance no longer
                ' equals one that still holds "".
                If String.IsNullOrEmpty(Me.myReferral) Then
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_OFF
                End If

                If myReferral.Equals(CAuthDataSearchServerSetting.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only the canonical literals are written, keeping the field in the form the
                ' getter and Equals compare.
                If value Then
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_ON
                Else
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
