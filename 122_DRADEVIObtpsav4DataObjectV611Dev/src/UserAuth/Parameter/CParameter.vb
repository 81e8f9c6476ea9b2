' Holds the user-authentication parameter data: connection settings for a directory server used by
' Print Easy authentication, credentials for attribute search, selection items and lists for
' screen control, server-down limits, and server groups with their list. Most values are kept as
' strings, and the Boolean wrapper properties carry XmlIgnore so that XmlSerializer writes only
' the string forms. Each class offers Copy, which builds a new instance and copies nested objects
' through their own Copy, and a typed Equals that compares field by field and returns False at the
' first mismatch. The list classes wrap CollectionBase and copy or compare their elements one by
' one, in order. A server group's EditFlag drives its state queries, and the group list combines
' those results across its elements.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    'Print Easy Authentication constant
    ''' <summary>
    ''' Print Easy Authentication common parameters.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPrintEasyAuthServerSetting
        ''' <summary>
        ''' Field initializers give the defaults a new or deserialized instance starts from; the
        ''' timeout is stored as text and nothing here checks that it is numeric.
        ''' </summary>
        Private myTimeOut As String = "60"
        Private myServerAddress As String = "0.0.0.0"
        Private mySearchBase As String = ""
        ''' <summary>
        ''' SubTree is a Const declared further down, so it can be used in these initializers; every
        ''' search range starts with the text "EntireTree".
        ''' </summary>
        Private mySearchRange As String = SubTree
        Private mySearchBase2 As String = ""
        Private mySearchRange2 As String = SubTree
        Private mySearchBase3 As String = ""
        Private mySearchRange3 As String = SubTree
        Private mySearchAttribute As String = "uid"
        ''' <summary>
        ''' SslOn is stored as the text "On" or "Off"; IsSslOn maps it to a Boolean and is the only
        ''' place the text is interpreted.
        ''' </summary>
        Private mySslOn As String = COMMON_OFF
        ''' <summary>
        ''' Both nested objects are created up front because Copy and Equals call them without null
        ''' checks, so neither VerificationStrength nor LdapUser may be set to Nothing.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength
        Private myPortNo As String = "389"
        ''' <summary>
        ''' PortNo is always compared in Equals, but SslPortNo only counts when SSL is on.
        ''' </summary>
        Private mySslPortNo As String = "636"
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        Private myLdapUser As New CLdapUser
        ''' <summary>
        ''' Referral defaults to "On", yet IsReferral turns an empty value into "Off", so an emptied
        ''' Referral reads as False.
        ''' </summary>
        Private myReferral As String = COMMON_ON
        Private mySynchronizedServer As String = "0"

        ''' <summary>
        ''' These are public and case-sensitive within this class: only the exact text "On" counts
        ''' as on in IsSslOn and IsReferral.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'Authentication method.
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>
        ''' These are the texts AuthenticationMethod is meant to hold; the setter stores any string
        ''' without checking it against them.
        ''' </summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' The stored texts differ from the constant names: SubTree writes "EntireTree" and
        ''' OneLevel writes "OneHierarchy".
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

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

        ''' <summary>
        ''' SearchBase and SearchRange form a pair, as do the ...2 and ...3 properties; Equals
        ''' ignores a range when its base is empty on both sides.
        ''' </summary>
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

        ''' <summary>
        ''' The setter stores the given reference unchanged; only Copy makes an independent nested
        ''' instance.
        ''' </summary>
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

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor, and all defaults come from
        ''' the field initializers above.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are shared by reference, which is harmless because they are immutable;
        ''' VerificationStrength and LdapUser are copied through their own Copy so that editing the
        ''' copy leaves this instance unchanged. The copy goes through SslOn, not IsSslOn, so an
        ''' empty SslOn is copied as empty.
        ''' </summary>
        Public Function Copy() As CPrintEasyAuthServerSetting
            Dim ret As New CPrintEasyAuthServerSetting
            With ret
                .TimeOut = TimeOut
                .ServerAddress = ServerAddress
                .SearchBase = SearchBase
                .SearchRange = SearchRange
                .SearchBase2 = SearchBase2
                .SearchRange2 = SearchRange2
                .SearchBase3 = SearchBase3
                .SearchRange3 = SearchRange3
                .SearchAttribute = SearchAttribute
                .SslOn = SslOn
                .VerificationStrength = VerificationStrength.Copy
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .Referral = Referral
                .LdapUser = LdapUser.Copy
                .SynchronizedServer = SynchronizedServer
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Precondition: objInfo and every string property on both sides must be non-Nothing,
        ''' because each check calls String.Equals on this instance's value, which is ordinal and
        ''' case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean
            With objInfo
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If SearchBase.Equals(.SearchBase) = False Then Return False
                ' SearchBase has already been found equal, so a range mismatch matters only when
                ' that shared base is non-empty. Example: both bases "" with ranges "EntireTree"
                ' and "OneHierarchy" still compare equal, but base "dc=x" with the same ranges
                ' returns False.
                If SearchRange.Equals(.SearchRange) = False Then
                    'If SearchBase is null, do not check SearchRange.
                    If String.IsNullOrEmpty(.SearchBase) = False OrElse String.IsNullOrEmpty(SearchBase) = False Then
                        Return False
                    End If
                End If
                If SearchBase2.Equals(.SearchBase2) = False Then Return False
                If SearchRange2.Equals(.SearchRange2) = False Then
                    'If SearchBase2 is null, do not check SearchRange2.
                    If (String.IsNullOrEmpty(.SearchBase2) = False) OrElse (String.IsNullOrEmpty(SearchBase2) = False) Then
                        Return False
                    End If
                End If
                If SearchBase3.Equals(.SearchBase3) = False Then Return False
                If SearchRange3.Equals(.SearchRange3) = False Then
                    'If SearchBase3 is null, do not check SearchRange3.
                    If String.IsNullOrEmpty(.SearchBase3) = False OrElse String.IsNullOrEmpty(SearchBase3) = False Then
                        Return False
                    End If
                End If
                If SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If SslOn.Equals(.SslOn) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                'If ssl is "On", compare ssl port number.
                If IsSslOn = True Then
                    If SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Referral.Equals(.Referral) = False Then Return False
                If LdapUser.Equals(.LdapUser) = False Then Return False
                If SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML so that only the SslOn text is serialized.
        ''' The getter turns Nothing or "" into "Off" and stores it; any value other than the exact
        ''' "On", for example "on", reads as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        'Get/Set Referral as Boolean
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Empty or Nothing becomes "Off" and is written back, not the field's "On"
                ' default, so after this getter Referral serializes as "Off".
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds an enable flag and a user/password pair; all members are strings, so Copy fully
    ''' separates the new instance from this one.
    ''' </summary>
    Public Class CSearchAttributeAuth
        Private myEnable As String = COMMON_OFF
        Private myUser As String = ""
        Private myPassword As String = ""

        ''' <summary>
        ''' These private constants have the same texts as the public ones in
        ''' CPrintEasyAuthServerSetting but are separate, and they are what the myEnable initializer
        ''' and IsEnable use.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CSearchAttributeAuth
            Dim ret As New CSearchAttributeAuth
            With ret
                .Enable = Enable
                .User = User
                .Password = Password
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Comparison is exact and case-sensitive on the Enable text, so "on" and "On" compare
        ''' unequal here even though IsEnable reads both as True; objInfo and all three strings must
        ''' be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If User.Equals(.User) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or an empty string is replaced with "Off" and stored, so reading
                ' IsEnable also normalizes the field.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' Both sides are upper-cased, which makes the test case-insensitive: "on", "ON"
                ' and "On" all give True.
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
    'End Print Easy Authentication constant

    '***** Select Local User Type Constant *****
    'Select Local User Type.
    ''' <summary>
    ''' Select object for screen control.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CSelectionData
        ''' <summary>
        ''' An ID/name pair for one selectable entry; both start as "" so that Equals can call
        ''' String.Equals on them without a null check.
        ''' </summary>
        Private myID As String = ""
        Private myName As String = ""

        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CSelectionData
            Dim ret As New CSelectionData
            With ret
                .ID = Me.ID
                .Name = Me.Name
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Both fields are compared case-sensitively; objInfo must not be Nothing, and a Nothing ID
        ''' or Name on this side throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSelectionData) As Boolean
            With objInfo
                If Me.ID.Equals(.ID) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Select object for screen control list.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
        Inherits CollectionBase

#Region "Constractor"

        ''' <summary>
        ''' The typed members below all go through CollectionBase.List, which keeps the public
        ''' surface limited to CSelectionData.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

        ''' <summary>
        ''' Get/Set object. Supported bracket access.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSelectionData
            Get
                ' CType throws InvalidCastException if the stored entry is not a CSelectionData,
                ' and an index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CSelectionData)
            End Get
            Set(ByVal Value As CSelectionData)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CSelectionData) As Integer
            ' Returns the zero-based position at which the value was appended.
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            ' List lookups use Object.Equals, and CSelectionData does not override Equals(Object),
            ' so IndexOf, Contains and Remove match only the same instance; a Copy with equal ID
            ' and Name is not found.
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSelectionData)
            ' CollectionBase raises ArgumentException when the value is not in the list; removal
            ' matches by reference, as IndexOf does.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSelectionList
            Dim ret As New CSelectionList
            Dim i As Integer
            ' Each element is copied with CSelectionData.Copy, so the new list shares no element
            ' instances; a Nothing element makes this throw.
            For i = 0 To (MyBase.Count - 1)
                ret.Add(Item(i).Copy)
            Next i
            Return ret
        End Function

        ''' <summary>
        ''' Compare two instances.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CSelectionList) As Boolean
            ' A Nothing argument gives False here, while the element-level Equals would throw on
            ' Nothing.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = MyBase.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To (MyBase.Count - 1)
                ' The comparison is order-sensitive: [A, B] against [B, A] returns False even when
                ' the same items are present. It calls the typed Equals of objInfo's element with
                ' this list's element as the argument.
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function
    End Class
    'End Select Local User Type Constant

    '***** Server Down Limit Setting ******
    ''' <summary>
    ''' Server Down Limit Setting object
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerDownLimitSettingInfo")> _
    Public Class CServerDownLimitSettingInfo
        'Server Reconnect.
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        ''' <summary>
        ''' The reconnect texts are public constants offered to callers; no member of this class
        ''' reads them.
        ''' </summary>
        Public Const ServerReconnect_Interval As String = "Interval"

        ''' <summary>
        ''' Each limit is stored as text starting at "0"; nothing here parses or range-checks it.
        ''' </summary>
        Private myPrintLimit As String = "0"
        Private myPrintLimitColor As String = "0"
        Private myPrintLimitMonochrome As String = "0"
        Private myBoxLimit As String = "0"
        Private myCollectionLimit As String = "0"

        ''' <summary>
        ''' These Boolean flags are independent of the string limits: setting isPrintLimit leaves
        ''' PrintLimit unchanged, and XmlIgnore on their properties keeps them out of serialized
        ''' XML.
        ''' </summary>
        Private myblnPrintLimit As Boolean
        Private myblnPrintLimitColor As Boolean
        Private myblnPrintLimitMonochrome As Boolean
        Private myblnBoxLimit As Boolean
        Private myblnCollectionLimit As Boolean

        Public Property PrintLimit() As String
            Get
                Return myPrintLimit
            End Get
            Set(ByVal value As String)
                myPrintLimit = value
            End Set
        End Property

        Public Property PrintLimitColor() As String
            Get
                Return myPrintLimitColor
            End Get
            Set(ByVal value As String)
                myPrintLimitColor = value
            End Set
        End Property

        Public Property PrintLimitMonochrome() As String
            Get
                Return myPrintLimitMonochrome
            End Get
            Set(ByVal value As String)
                myPrintLimitMonochrome = value
            End Set
        End Property

        Public Property BoxLimit() As String
            Get
                Return myBoxLimit
            End Get
            Set(ByVal value As String)
                myBoxLimit = value
            End Set
        End Property

        Public Property CollectionLimit() As String
            Get
                Return myCollectionLimit
            End Get
            Set(ByVal value As String)
                myCollectionLimit = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property isPrintLimit() As Boolean
            Get
                Return myblnPrintLimit
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimit = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property isPrintLimitColor() As Boolean
            Get
                Return myblnPrintLimitColor
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitColor = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property isPrintLimitMonochrome() As Boolean
            Get
                Return myblnPrintLimitMonochrome
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitMonochrome = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property isBoxLimit() As Boolean
            Get
                Return myblnBoxLimit
            End Get
            Set(ByVal value As Boolean)
                myblnBoxLimit = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property isCollectionLimit() As Boolean
            Get
                Return myblnCollectionLimit
            End Get
            Set(ByVal value As Boolean)
                myblnCollectionLimit = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Only the five string limits are assigned to the new instance.
        ''' </summary>
        Public Function Copy() As CServerDownLimitSettingInfo

            Dim ret As New CServerDownLimitSettingInfo
            With ret
                .PrintLimit = Me.PrintLimit
                .PrintLimitColor = Me.PrintLimitColor
                .PrintLimitMonochrome = Me.PrintLimitMonochrome
                .BoxLimit = Me.BoxLimit
                .CollectionLimit = Me.CollectionLimit
            End With

            Return ret

        End Function

        ''' <summary>
        ''' Compares the five string limits exactly and case-sensitively; objInfo and every limit on
        ''' both sides must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CServerDownLimitSettingInfo) As Boolean
            With objInfo
                If Me.PrintLimit.Equals(.PrintLimit) = False Then Return False
                If Me.PrintLimitColor.Equals(.PrintLimitColor) = False Then Return False
                If Me.PrintLimitMonochrome.Equals(.PrintLimitMonochrome) = False Then Return False
                If Me.BoxLimit.Equals(.BoxLimit) = False Then Return False
                If Me.CollectionLimit.Equals(.CollectionLimit) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Server Group Setting object.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerGroupInfo")> _
    Public Class CServerGroupInfo
        '<FXLINT>
        Private myIndex As String
        '</FXLINT>
        Private myEntry As String = "False"
        Private myServerGroupName As String = ""
        Private myServerSelect1 As String = ""
        Private myServerSelect2 As String = "0"
        ''' <summary>
        ''' A new group defaults to round-robin enabled; GetServerGroupConnectSettingType turns this
        ''' text into the enum.
        ''' </summary>
        Private myServerGroupConnectSetting As String = ServerGroupConnectSetting_RoundRobinEnable
        Private myServerReconnectSetting As New CServerReconnectSetting
        ''' <summary>
        ''' A new group starts as NotRegistered, so IsEntry, IsEdited, IsError and IsDeleted all
        ''' return False until EditFlag is set. EditFlag is left out of Equals and is not touched by
        ''' SetDefault.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ' Server Group Connect Setting
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"

        '<FXLINT>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property
        '</FXLINT>

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property ServerGroupName() As String
            Get
                Return myServerGroupName
            End Get
            Set(ByVal value As String)
                myServerGroupName = value
            End Set
        End Property

        Public Property ServerSelect1() As String
            Get
                Return myServerSelect1
            End Get
            Set(ByVal value As String)
                myServerSelect1 = value
            End Set
        End Property

        Public Property ServerSelect2() As String
            Get
                Return myServerSelect2
            End Get
            Set(ByVal value As String)
                myServerSelect2 = value
            End Set
        End Property

        Public Property ServerGroupConnectSetting() As String
            Get
                Return myServerGroupConnectSetting
            End Get
            Set(ByVal value As String)
                myServerGroupConnectSetting = value
            End Set
        End Property

        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Index and EditFlag are copied as well, so the copy keeps its position and edit state;
        ''' ServerReconnectSetting is duplicated through its own Copy.
        ''' </summary>
        Public Function Copy() As CServerGroupInfo
            Dim ret As New CServerGroupInfo

            With ret
                .Index = Index
                .Entry = Entry
                .ServerGroupName = ServerGroupName
                .ServerSelect1 = ServerSelect1
                .ServerSelect2 = ServerSelect2
                .ServerGroupConnectSetting = ServerGroupConnectSetting
                .ServerReconnectSetting = ServerReconnectSetting.Copy()
                .EditFlag = EditFlag
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Overloads adds this typed comparison beside Object.Equals instead of overriding it.
        ''' EditFlag is not compared, so two groups differing only in edit state are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerGroupInfo) As Boolean
            With objInfo
                ' Index has no initializer and starts as Nothing, so it must be assigned on this
                ' instance before Equals is called, or this line throws.
                If Index.Equals(.Index) = False Then Return False
                ' Entry alone is compared case-insensitively: "True" and "TRUE" match, while every
                ' other string is compared exactly.
                If Entry.ToUpper.Equals(.Entry.ToUpper) = False Then Return False
                If ServerGroupName.Equals(.ServerGroupName) = False Then Return False
                If ServerSelect1.Equals(.ServerSelect1) = False Then Return False
                If ServerSelect2.Equals(.ServerSelect2) = False Then Return False
                If ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) = False Then Return False
                If ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool parses the stored text, so "False" gives False and "True" gives True; text
                ' that cannot be converted to a Boolean throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", which matches the "False" default
                ' and parses back through CBool.
                myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Check entry or append or edit or delete.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified count as entered; Deleted, NotRegistered and the
            ' error flags do not.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check been modified after entry.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Registered is left out because an entry that has not changed is not edited; Deleted
            ' is included because a deletion still has to be applied.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Check error object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both plain errors and duplicate errors count; the list's IsError returns True if any
            ' element matches here.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check deleted object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which is harmless because both only read EditFlag. The
            ' result is True for any entered or error state and False for NotRegistered and
            ' Deleted.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Check whether the index equals the given default number.
        ''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must be numeric text, and they are compared as integers, not as strings:
            ' Index "01" with default "1" gives True. An Index of Nothing fails IsNumeric and
            ' returns False. CInt rounds fractional text to even, so "2.5" becomes 2, and numeric
            ' text beyond the Integer range throws OverflowException.
            If Not IsNumeric(myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Converts a string-type Server Group Connect Setting to a type.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetServerGroupConnectSettingType() As ServerGroupConnectSettingType
            Dim ret As ServerGroupConnectSettingType
            ' Matching is exact and case-sensitive; text that matches neither constant leaves ret
            ' at the enum's zero value.
            Select Case Me.myServerGroupConnectSetting
                Case CServerGroupInfo.ServerGroupConnectSetting_RoundRobinEnable
                    ret = ServerGroupConnectSettingType.RoundRobinEnable
                Case CServerGroupInfo.ServerGroupConnectSetting_RoundRobinDisable
                    ret = ServerGroupConnectSettingType.RoundRobinDisable
                Case Else
            End Select
            Return ret
        End Function

        ''' <summary>
        ''' Restores the field-initializer defaults except Index and EditFlag, so the group keeps
        ''' its position and edit state. A fresh ServerReconnectSetting replaces the old one, and
        ''' any reference held elsewhere to the old instance keeps its values.
        ''' </summary>
        Public Sub SetDefault()
            Me.myEntry = "False"
            Me.myServerGroupName = ""
            Me.myServerSelect1 = ""
            Me.myServerSelect2 = "0"
            Me.myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            Me.myServerReconnectSetting = New CServerReconnectSetting()
        End Sub
    End Class

    ''' <summary>
    ''' Server Group Setting object list.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerGroupInfoList")> _
    Public Class CServerGroupInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' As in CSelectionList, the typed members route through CollectionBase.List, so callers
        ''' can only add, insert and read CServerGroupInfo elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Get/Set object. Supported bracket access.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CServerGroupInfo
            Get
                ' CType throws InvalidCastException for a non-CServerGroupInfo entry, and an index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CServerGroupInfo)
            End Get
            Set(ByVal Value As CServerGroupInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CServerGroupInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CServerGroupInfo) As Integer
            ' CServerGroupInfo overloads Equals instead of overriding Equals(Object), so IndexOf,
            ' Contains and Remove match by instance identity, not by field values.
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CServerGroupInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CServerGroupInfo)
            ' CollectionBase raises ArgumentException when the given instance is not in the list.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CServerGroupInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CServerGroupInfoList
            Dim ret As New CServerGroupInfoList
            Dim i As Integer
            For i = 0 To (MyBase.Count - 1)
                ' Each group is copied with its own Copy, including Index and EditFlag, so edits
                ' to the copy do not reach this list.
                ret.Add(Item(i).Copy)
            Next i
            Return ret
        End Function

        ''' <summary>
        ''' Compare two instances.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CServerGroupInfoList) As Boolean
            ' A Nothing argument returns False instead of throwing; a different Count returns
            ' False before any element is compared.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = MyBase.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To (MyBase.Count - 1)
                ' Elements are compared by position with CServerGroupInfo.Equals, so EditFlag
                ' differences are ignored and reordered lists compare unequal.
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function

        ''' <summary>
        ''' Check error object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Returns True at the first element in OnError or OnErrorDuplicate; an empty list
            ' returns False.
            Dim i As Integer
            For i = 0 To (MyBase.Count - 1)
                If Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Check been modified after entry.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True as soon as any element is Modified, Appended or Deleted; an empty list,
            ' or one holding only Registered or NotRegistered groups, returns False.
            Dim i As Integer
            For i = 0 To (MyBase.Count - 1)
                If Item(i).IsEdited Then Return True
            Next
            Return False
        End Function
    End Class
    '***** End Server Down Limit Setting ******

End Namespace
