' Data objects for print-easy authentication settings that XmlSerializer reads and writes, plus a
' small selection list. The settings classes keep their switches as strings such as On and Off,
' and Boolean wrapper properties marked XmlIgnore map those strings, so only the strings reach the
' XML. CPrintEasyAuthentication owns a CPrintEasyAuthServerSetting and a
' CPrintEasyAlternativeServerSetting, whose Detail in turn owns a
' CPrintEasyAuthAlternativeServerSetting. Constructors fill every field, so a new object can be
' copied and compared at once. Copy builds a fresh object graph by calling each child's Copy, and
' the typed Equals compares field by field, leaving out EditFlag, which tracks edit state only in
' memory.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter


Namespace UserAuth.Parameter

    ''' <summary>
    ''' Top-level setting: an On/Off switch with a main and an alternative server setting. The
    ''' XmlType attribute fixes the XML type name the serializer uses for this class.
    ''' </summary>
    <XmlType(TypeName:="PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication
        Private myEnable As String
        Private myServerSetting As CPrintEasyAuthServerSetting
        Private myAlterNativeServerSetting As CPrintEasyAlternativeServerSetting
        ''' <summary>
        ''' Edit state held only in memory. XmlIgnore on EditFlag keeps it out of the XML, and
        ''' Equals does not compare it, but Copy does carry it over.
        ''' </summary>
        Private myEditFlag As EEditFlag

        ''' <summary>
        ''' These constants are private here, unlike the public ones in the other classes, so code
        ''' outside the class cannot refer to them by name.
        ''' </summary>
        Const COMMON_ON As String = "On"
        Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Raw XML value. Any string is accepted; only IsEnable gives it meaning.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        <XmlElement(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAuthServerSetting)
                myServerSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlElement attribute, the serializer uses the property name
        ''' AlternativeServerSetting as the element name.
        ''' </summary>
        Public Property AlternativeServerSetting As CPrintEasyAlternativeServerSetting
            Get
                Return myAlterNativeServerSetting
            End Get
            Set(value As CPrintEasyAlternativeServerSetting)
                myAlterNativeServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults make a new object complete without deserialization: Off, fresh children and
        ''' NotRegistered. Copy and Equals therefore find no Nothing child on a new object.
        ''' </summary>
        Sub New()
            myEnable = COMMON_OFF
            myServerSetting = New CPrintEasyAuthServerSetting
            myEditFlag = EEditFlag.NotRegistered
            myAlterNativeServerSetting = New CPrintEasyAlternativeServerSetting
        End Sub

        ''' <summary>
        ''' Deep copy: the two child settings are copied through their own Copy, while Enable and
        ''' EditFlag are assigned directly. ServerSetting and AlternativeServerSetting must not be
        ''' Nothing.
        ''' </summary>
        Public Function Copy() As CPrintEasyAuthentication
            Dim objNew As New CPrintEasyAuthentication
            Dim objThis = objNew
            With objThis
                .Enable = Enable
                .ServerSetting = ServerSetting.Copy()
                .EditFlag = EditFlag
                .AlternativeServerSetting = AlternativeServerSetting.Copy()
            End With
            objThis = Nothing

            Return objNew
        End Function

        ''' <summary>
        ''' Compares Enable with case-sensitive String.Equals, then both children through their
        ''' typed Equals, and stops at the first difference. EditFlag is left out, and objInfo must
        ''' not be Nothing. This is not an override of Object.Equals, so code that compares through
        ''' Object does not use it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean
            Dim objCompare As CPrintEasyAuthentication = objInfo
            If Enable.Equals(objCompare.Enable) = False Then Return False
            If ServerSetting.Equals(objCompare.ServerSetting) = False Then Return False
            If AlternativeServerSetting.Equals(objCompare.AlternativeServerSetting) = False Then Return False
            objCompare = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Reading treats a null or empty Enable as Off and writes Off back into the field, so even
        ''' a read can change what is serialized. The match against On is case-sensitive, so on or
        ''' ON read as False. Setting stores the exact On or Off text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Declared without an access modifier, which makes the property Public in a VB class.
        ''' </summary>
        <XmlIgnore()> _
        Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' True for both error states, OnError and OnErrorDuplicate. NotRegistered, Modified and
        ''' every other value give False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True only for Modified. A new object starts as NotRegistered and reports False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True

                Case Else
                    Return False
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Switch for the alternative server, with its Detail. It follows the CPrintEasyAuthentication
    ''' pattern but has public On/Off constants and a case-insensitive IsEnable.
    ''' </summary>
    <XmlType(TypeName:="PrintEasyAlternativeServerSetting")> _
    Public Class CPrintEasyAlternativeServerSetting
        Private myEnable As String
        Private myDetail As CPrintEasyAlternativeServerSettingDetail
        ''' <summary>
        ''' Edit state held in memory. Copy carries it, and Equals leaves it out.
        ''' </summary>
        Private myEditFlag As EEditFlag

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Detail As CPrintEasyAlternativeServerSettingDetail
            Get
                Return myDetail
            End Get
            Set(value As CPrintEasyAlternativeServerSettingDetail)
                myDetail = value
            End Set
        End Property

        ''' <summary>
        ''' Starts switched Off with a fresh Detail, so Copy and Equals can reach Detail at once.
        ''' </summary>
        Sub New()
            myEnable = COMMON_OFF
            myDetail = New CPrintEasyAlternativeServerSettingDetail
            myEditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' Detail must not be Nothing, because its Copy is called unconditionally.
        ''' </summary>
        Public Function Copy() As CPrintEasyAlternativeServerSetting
            Dim objNew As New CPrintEasyAlternativeServerSetting
            Dim objThis = objNew
            With objThis
                .Enable = Enable
                .Detail = Detail.Copy()
                .EditFlag = EditFlag
            End With
            objThis = Nothing

            Return objNew
        End Function

        ''' <summary>
        ''' Enable is compared case-sensitively, and Detail through its typed Equals. EditFlag takes
        ''' no part, and objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSetting) As Boolean
            Dim objCompare As CPrintEasyAlternativeServerSetting = objInfo
            If Enable.Equals(objCompare.Enable) = False Then Return False
            If Detail.Equals(objCompare.Detail) = False Then Return False
            objCompare = Nothing
            Return True
        End Function

        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Unlike the top-level IsEnable, this getter leaves a null or empty field as it is
                ' and compares after ToUpper. Example: Enable = on gives True here, while the same
                ' text gives False in CPrintEasyAuthentication.IsEnable.
                If Not String.IsNullOrEmpty(myEnable) AndAlso myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as the other IsError methods: only OnError and OnErrorDuplicate count as
        ''' errors.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True

                Case Else
                    Return False
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Reconnect policy for the alternative server, and the server setting used for it. This class
    ''' has no edit flag of its own.
    ''' </summary>
    <XmlType(TypeName:="PrintEasyAlternativeServerSettingDetail")> _
    Public Class CPrintEasyAlternativeServerSettingDetail
        Private myServerReconnect As String
        Private myIntervalTime As String
        Private myServerSetting As CPrintEasyAuthAlternativeServerSetting

        ''' <summary>
        ''' The two recognised ServerReconnect values. IsServerReconnect maps Interval to True and
        ''' any other text to False.
        ''' </summary>
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"

        Property ServerReconnect As String
            Get
                Return myServerReconnect
            End Get
            Set(value As String)
                myServerReconnect = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text, default 30. Nothing here checks that it is a number.
        ''' </summary>
        Property IntervalTime As String
            Get
                Return myIntervalTime
            End Get
            Set(value As String)
                myIntervalTime = value
            End Set
        End Property

        Property ServerSetting As CPrintEasyAuthAlternativeServerSetting
            Get
                Return myServerSetting
            End Get
            Set(value As CPrintEasyAuthAlternativeServerSetting)
                myServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ServerReconnect starts as NonInterval, with a 30 interval and a fresh server setting.
        ''' </summary>
        Public Sub New()
            myServerReconnect = ServerReconnect_NonInterval
            myIntervalTime = "30"
            myServerSetting = New CPrintEasyAuthAlternativeServerSetting

        End Sub

        ''' <summary>
        ''' ServerSetting must not be Nothing, because its Copy is called unconditionally.
        ''' </summary>
        Public Function Copy() As CPrintEasyAlternativeServerSettingDetail
            Dim objNew As New CPrintEasyAlternativeServerSettingDetail
            Dim objThis As CPrintEasyAlternativeServerSettingDetail = objNew
            With objThis
                .ServerReconnect = ServerReconnect
                .IntervalTime = IntervalTime
                .ServerSetting = ServerSetting.Copy()
            End With
            objThis = Nothing

            Return objNew
        End Function

        ''' <summary>
        ''' IntervalTime is compared whatever ServerReconnect holds. Example: NonInterval with 30
        ''' against NonInterval with 60 gives False. Every string field and objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSettingDetail) As Boolean
            Dim objCompare As CPrintEasyAlternativeServerSettingDetail = objInfo
            If Not ServerReconnect.Equals(objCompare.ServerReconnect) Then Return False
            If Not IntervalTime.Equals(objCompare.IntervalTime) Then Return False
            If Not ServerSetting.Equals(objCompare.ServerSetting) Then Return False
            objCompare = Nothing
            Return True
        End Function

        <XmlIgnore()>
        Public Property IsServerReconnect As Boolean
            Get
                ' A null or empty value gives False without being rewritten. The comparison
                ' ignores case, so interval also reads as True.
                If myServerReconnect IsNot Nothing _
                    AndAlso myServerReconnect.Length > 0 _
                    AndAlso myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(value As Boolean)
                If value Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Main server connection and search settings. There is no XmlType attribute, so the serializer
    ''' uses its default type name for this class.
    ''' </summary>
    Public Class CPrintEasyAuthServerSetting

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
        Private myVerificationStrength As CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        Private mySynchronizedServer As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Values meant for AuthenticationMethod. The property accepts any string, and nothing in
        ''' this class checks it against these constants.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' Values for the three SearchRange fields: SubTree stores EntireTree and OneLevel stores
        ''' OneHierarchy.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        ''' <summary>
        ''' TimeOut and the port numbers are held as strings and compared as text, so 060 and 60
        ''' count as different values.
        ''' </summary>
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

        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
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

        ''' <summary>
        ''' Every string field gets a value that is not Nothing, which Equals needs because it calls
        ''' Equals on this object's fields. 389 and 636 are the usual ports for plain LDAP and LDAP
        ''' over SSL.
        ''' </summary>
        Sub New()
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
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

        ''' <summary>
        ''' Strings are assigned directly, while VerificationStrength and LdapUser go through their
        ''' own Copy and must not be Nothing.
        ''' </summary>
        Public Function Copy() As CPrintEasyAuthServerSetting

            Dim objNew As New CPrintEasyAuthServerSetting
            Dim objThis As CPrintEasyAuthServerSetting

            objThis = objNew
            With objThis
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
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With
            objThis = Nothing

            Return objNew
        End Function

        ''' <summary>
        ''' Fields are checked in a fixed order, and the first difference returns False. objInfo and
        ''' this object's fields must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean
            Dim objCompare As CPrintEasyAuthServerSetting

            objCompare = objInfo
            If Me.TimeOut.Equals(objCompare.TimeOut) = False Then Return False
            If Me.ServerAddress.Equals(objCompare.ServerAddress) = False Then Return False

            If Me.SearchBase.Equals(objCompare.SearchBase) = False Then Return False
            ' The bases are already equal here, so a range difference counts only when that shared
            ' base is not empty. Example: both bases empty with EntireTree against OneHierarchy
            ' still match, but a shared base ou=x with those ranges returns False.
            If Me.SearchRange.Equals(objCompare.SearchRange) = False Then
                If String.IsNullOrEmpty(objCompare.SearchBase) = False OrElse String.IsNullOrEmpty(SearchBase) = False Then
                    Return False
                End If
            End If
            If Me.SearchBase2.Equals(objCompare.SearchBase2) = False Then Return False
            If Me.SearchRange2.Equals(objCompare.SearchRange2) = False Then
                If String.IsNullOrEmpty(objCompare.SearchBase2) = False OrElse String.IsNullOrEmpty(SearchBase2) = False Then
                    Return False
                End If
            End If
            If Me.SearchBase3.Equals(objCompare.SearchBase3) = False Then Return False
            If Me.SearchRange3.Equals(objCompare.SearchRange3) = False Then
                If String.IsNullOrEmpty(objCompare.SearchBase3) = False OrElse String.IsNullOrEmpty(SearchBase3) = False Then
                    Return False
                End If
            End If
            If Me.SearchAttribute.Equals(objCompare.SearchAttribute) = False Then Return False

            If Me.SslOn.Equals(objCompare.SslOn) = False Then Return False
            If Me.VerificationStrength.Equals(objCompare.VerificationStrength) = False Then Return False

            If Me.PortNo.Equals(objCompare.PortNo) = False Then Return False

            ' SslOn already matched above, so SslPortNo matters only when SSL is on. Example: both
            ' sides Off with 636 against 1636 still compare equal.
            If Me.IsSslOn Then
                If Me.SslPortNo.Equals(objCompare.SslPortNo) = False Then Return False
            End If
            If Me.AuthenticationMethod.Equals(objCompare.AuthenticationMethod) = False Then Return False

            ' Referral is compared as text, so an empty value and Off differ here even though
            ' IsReferral reads both as False.
            If Me.Referral.Equals(objCompare.Referral) = False Then Return False
            If Me.LdapUser.Equals(objCompare.LdapUser) = False Then Return False
            If Me.SynchronizedServer.Equals(objCompare.SynchronizedServer) = False Then Return False

            objCompare = Nothing
            Return True
        End Function

        ''' <summary>
        ''' The getter writes Off back when the field is null or empty. Equals calls it, so
        ''' comparing an object whose SslOn is empty leaves that object's SslOn at Off. The match
        ''' against On is case-sensitive.
        ''' </summary>
        <XmlIgnore()> _
        Property IsSslOn() As Boolean
            Get
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                If Me.mySslOn.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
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
        ''' Same rules as IsSslOn, applied to Referral: an empty field becomes Off on read, although
        ''' a new object starts with Referral On.
        ''' </summary>
        <XmlIgnore()> _
        Property IsReferral() As Boolean
            Get
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If Me.myReferral.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Same fields, defaults, Copy and Equals rules as CPrintEasyAuthServerSetting, as a separate
    ''' type held by CPrintEasyAlternativeServerSettingDetail.ServerSetting. A change made to one
    ''' class does not carry over to the other.
    ''' </summary>
    Public Class CPrintEasyAuthAlternativeServerSetting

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
        Private myVerificationStrength As CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        Private mySynchronizedServer As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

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

        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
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

        ''' <summary>
        ''' Same defaults as the main server setting, so a new alternative server compares equal to
        ''' a new main one field by field, although the types differ.
        ''' </summary>
        Sub New()
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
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

        Public Function Copy() As CPrintEasyAuthAlternativeServerSetting

            Dim objNew As New CPrintEasyAuthAlternativeServerSetting
            Dim objThis As CPrintEasyAuthAlternativeServerSetting

            objThis = objNew
            With objThis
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
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With
            objThis = Nothing

            Return objNew
        End Function

        ''' <summary>
        ''' Fields are checked in the same order as in CPrintEasyAuthServerSetting.Equals, and the
        ''' first difference returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintEasyAuthAlternativeServerSetting) As Boolean
            Dim objCompare As CPrintEasyAuthAlternativeServerSetting

            objCompare = objInfo
            If Me.TimeOut.Equals(objCompare.TimeOut) = False Then Return False
            If Me.ServerAddress.Equals(objCompare.ServerAddress) = False Then Return False

            If Me.SearchBase.Equals(objCompare.SearchBase) = False Then Return False
            ' A range difference counts only when the already equal SearchBase is not empty.
            If Me.SearchRange.Equals(objCompare.SearchRange) = False Then
                If String.IsNullOrEmpty(objCompare.SearchBase) = False OrElse String.IsNullOrEmpty(SearchBase) = False Then
                    Return False
                End If
            End If
            If Me.SearchBase2.Equals(objCompare.SearchBase2) = False Then Return False
            If Me.SearchRange2.Equals(objCompare.SearchRange2) = False Then
                If String.IsNullOrEmpty(objCompare.SearchBase2) = False OrElse String.IsNullOrEmpty(SearchBase2) = False Then
                    Return False
                End If
            End If
            If Me.SearchBase3.Equals(objCompare.SearchBase3) = False Then Return False
            If Me.SearchRange3.Equals(objCompare.SearchRange3) = False Then
                If String.IsNullOrEmpty(objCompare.SearchBase3) = False OrElse String.IsNullOrEmpty(SearchBase3) = False Then
                    Return False
                End If
            End If
            If Me.SearchAttribute.Equals(objCompare.SearchAttribute) = False Then Return False

            If Me.SslOn.Equals(objCompare.SslOn) = False Then Return False
            If Me.VerificationStrength.Equals(objCompare.VerificationStrength) = False Then Return False

            If Me.PortNo.Equals(objCompare.PortNo) = False Then Return False

            ' SslPortNo is compared only when SSL is on. Reading IsSslOn can rewrite an empty
            ' SslOn on this object to Off.
            If Me.IsSslOn Then
                If Me.SslPortNo.Equals(objCompare.SslPortNo) = False Then Return False
            End If
            If Me.AuthenticationMethod.Equals(objCompare.AuthenticationMethod) = False Then Return False

            If Me.Referral.Equals(objCompare.Referral) = False Then Return False
            If Me.LdapUser.Equals(objCompare.LdapUser) = False Then Return False
            If Me.SynchronizedServer.Equals(objCompare.SynchronizedServer) = False Then Return False

            objCompare = Nothing
            Return True
        End Function

        ''' <summary>
        ''' An empty SslOn becomes Off on read, and only the exact text On reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Property IsSslOn() As Boolean
            Get
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                If Me.mySslOn.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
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
        ''' An empty Referral becomes Off on read, and only the exact text On reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Property IsReferral() As Boolean
            Get
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If Me.myReferral.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' On/Off switch with a user and a password, all serialized as plain strings.
    ''' </summary>
    Public Class CSearchAttributeAuth
        Private myEnable As String
        Private myUser As String
        Private myPassword As String

        Const COMMON_ON As String = "On"
        Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing, so Equals can call Equals on every field of a new
        ''' object.
        ''' </summary>
        Sub New()
            myEnable = COMMON_OFF
            myUser = ""
            myPassword = ""
        End Sub

        Public Function Copy() As CSearchAttributeAuth
            Dim objNew As New CSearchAttributeAuth
            Dim objThis As CSearchAttributeAuth

            objThis = objNew
            objThis.Enable = Enable
            objThis.User = User
            objThis.Password = Password
            objThis = Nothing

            Return objNew
        End Function


        ''' <summary>
        ''' All three fields are compared with case-sensitive String.Equals, so a different password
        ''' alone makes two objects unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            Dim objCompare As CSearchAttributeAuth

            objCompare = objInfo
            If Enable.Equals(objCompare.Enable) = False Then Return False
            If User.Equals(objCompare.User) = False Then Return False
            If Password.Equals(objCompare.Password) = False Then Return False

            objCompare = Nothing
            Return True
        End Function


        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A null or empty Enable is rewritten to Off on read, and the comparison with On
                ' then ignores case.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ID and Name pair. The XmlType attribute places its XML type in the namespace given there.
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV64s.Device.UserAuth.Parameter")> _
    Public Class CSelectionData
        Private myID As String
        Private myName As String

        Public Property ID() As String
            Get
                Return Me.myID
            End Get
            Set(ByVal Value As String)
                Me.myID = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Both fields start as empty strings, so Equals never calls Equals on Nothing for a new
        ''' object.
        ''' </summary>
        Public Sub New()
            myID = ""
            myName = ""
        End Sub

        Public Function Copy() As CSelectionData
            Dim objNew As New CSelectionData
            Dim objThis As CSelectionData

            objThis = objNew
            objThis.ID = Me.ID
            objThis.Name = Me.Name
            objThis = Nothing

            Return objNew
        End Function

        ''' <summary>
        ''' ID and Name are compared with case-sensitive String.Equals, and objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSelectionData) As Boolean
            Dim objCompare As CSelectionData

            objCompare = objInfo
            If Me.ID.Equals(objCompare.ID) = False Then Return False
            If Me.Name.Equals(objCompare.Name) = False Then Return False
            objCompare = Nothing

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase, whose inner List stores the items.
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV64s.Device.UserAuth.Parameter")> _
        Public Class CSelectionList
        Inherits CollectionBase

        ''' <summary>
        ''' CType casts the stored item back. The CollectionBase List indexer throws
        ''' ArgumentOutOfRangeException for an index outside 0 to Count - 1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSelectionData
            Get
                Return CType(Me.List(index), CSelectionData)
            End Get
            Set(ByVal Value As CSelectionData)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position of the new item, for example 0 for the first item added to an empty
        ''' list.
        ''' </summary>
        Public Function Add(ByVal value As CSelectionData) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through IList and so through Object.Equals, which
        ''' CSelectionData does not override. They match only the same instance. Example:
        ''' Contains(item.Copy()) is False.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSelectionData)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Deep copy: each item is copied through CSelectionData.Copy, in the same order. No item
        ''' may be Nothing.
        ''' </summary>
        Public Function Copy() As CSelectionList
            Dim objNew As New CSelectionList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                objNew.Add(Me.Item(i).Copy())
            Next i

            Return objNew
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False. Items are then compared position by position
        ''' through CSelectionData.Equals, so order matters. Example: A, B against B, A gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSelectionList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Me.Count - 1
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function

    End Class

End Namespace
