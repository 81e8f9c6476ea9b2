' Holds one Android panel settings block as plain strings plus two nested link objects, for XML
' serialization under the type name AndroidPanel. The constructor gives every field a non-null
' default. Copy and Equals both depend on those defaults, because they call members on every field
' of Me. Copy builds a new instance and overwrites each default, cloning the two nested objects
' through their own Copy. Equals walks the same eleven properties in the same order and stops at
' the first mismatch. The public constants list the texts each string property is meant to hold,
' but no setter checks the value against them.
Option Explicit On
Option Strict On

Namespace AdminSetting.Network

    ''' <summary>
    ''' AndroidPanel コントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AndroidPanel")> _
    Public Class CAndroidPanel

        ''' <summary>
        ''' Speed
        ''' </summary>
        Public Const DisplayMethod_Speed As String = "Speed"

        ''' <summary>
        ''' Standard
        ''' </summary>
        Public Const DisplayMethod_Standard As String = "Standard"

        ''' <summary>
        ''' Quality
        ''' </summary>
        Public Const DisplayMethod_Quality As String = "Quality"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const AllowConnection_On As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const AllowConnection_Off As String = "Off"

        ''' <summary>
        ''' Unidentified
        ''' </summary>
        Public Const AllowConnection_Unindentified As String = "Unidentified"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_On As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_Off As String = "Off"

        ''' <summary>
        ''' Unidentified
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const RemoteKeyboard_On As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const RemoteKeyboard_Off As String = "Off"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const ConnectConfirmationScreen_On As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const ConnectConfirmationScreen_Off As String = "Off"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const AddressBookCollaboration_On As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const AddressBookCollaboration_Off As String = "Off"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const ScanToAndroid_On As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const ScanToAndroid_Off As String = "Off"

        ''' <summary>
        ''' RemoteAccessMode
        ''' </summary>
        Public Const PreferredBootMode_RemoteAccessMode As String = "RemoteAccessMode"

        ''' <summary>
        ''' RemoteKeyboardOperationMode
        ''' </summary>
        Public Const PreferredBootMode_RemoteKeyboardOperationMode As String = "RemoteKeyboardOperationMode"

        ''' <summary>
        ''' AddressBookLinkedMode
        ''' </summary>
        Public Const PreferredBootMode_AddressBookLinkedMode As String = "AddressBookLinkedMode"

        ''' <summary>
        ''' NfcOnly
        ''' </summary>
        Public Const KeyboardLinkNfcRestriction_NfcOnly As String = "NfcOnly"

        ''' <summary>
        ''' NoRestriction
        ''' </summary>
        Public Const KeyboardLinkNfcRestriction_NoRestriction As String = "NoRestriction"

        ''' <summary>
        ''' NfcOnly
        ''' </summary>
        Public Const AddressLinkNfcRestriction_NfcOnly As String = "NfcOnly"

        ''' <summary>
        ''' NoRestriction
        ''' </summary>
        Public Const AddressLinkNfcRestriction_NoRestriction As String = "NoRestriction"

#Region "Public Property"

        ''' <summary>
        ''' The constructor sets this to DisplayMethod_Speed. The setter stores any string
        ''' unchecked, so text outside the three DisplayMethod_ constants passes through to
        ''' serialization and comparison.
        ''' </summary>
        Private myDisplayMethod As String
        ''' <summary>
        ''' DisplayMethod
        ''' </summary>
        Public Property DisplayMethod() As String
            Get
                Return myDisplayMethod
            End Get
            Set(ByVal Value As String)
                myDisplayMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text with a default of "1". Because Equals compares strings, "01" and "1" count
        ''' as different timeouts.
        ''' </summary>
        Private myConnectionTimeout As String
        ''' <summary>
        ''' ConnectionTimeout
        ''' </summary>
        Public Property ConnectionTimeout() As String
            Get
                Return myConnectionTimeout
            End Get
            Set(ByVal Value As String)
                myConnectionTimeout = Value
            End Set
        End Property

        ''' <summary>
        ''' Three AllowConnection_ texts exist, including Unidentified; the constructor starts it at
        ''' On.
        ''' </summary>
        Private myAllowConnection As String
        ''' <summary>
        ''' AllowConnection
        ''' </summary>
        Public Property AllowConnection() As String
            Get
                Return myAllowConnection
            End Get
            Set(ByVal Value As String)
                myAllowConnection = Value
            End Set
        End Property

        ''' <summary>
        ''' Uses the ContinuedOperationCheckDisplay_ texts (On, Off, Unidentified) and defaults to
        ''' On.
        ''' </summary>
        Private myContinuedOperationCheckDisplay As String
        ''' <summary>
        ''' ContinuedOperationCheckDisplay
        ''' </summary>
        Public Property ContinuedOperationCheckDisplay() As String
            Get
                Return myContinuedOperationCheckDisplay
            End Get
            Set(ByVal Value As String)
                myContinuedOperationCheckDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' Only On and Off are defined for this setting; the default is On.
        ''' </summary>
        Private myRemoteKeyboard As String
        ''' <summary>
        ''' RemoteKeyboard
        ''' </summary>
        Public Property RemoteKeyboard() As String
            Get
                Return myRemoteKeyboard
            End Get
            Set(ByVal Value As String)
                myRemoteKeyboard = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Off, unlike RemoteKeyboard, which starts On.
        ''' </summary>
        Private myConnectConfirmationScreen As String
        ''' <summary>
        ''' ConnectConfirmationScreen
        ''' </summary>
        Public Property ConnectConfirmationScreen() As String
            Get
                Return myConnectConfirmationScreen
            End Get
            Set(ByVal Value As String)
                myConnectConfirmationScreen = Value
            End Set
        End Property

        ''' <summary>
        ''' On/Off setting that starts Off.
        ''' </summary>
        Private myAddressBookCollaboration As String
        ''' <summary>
        ''' AddressBookCollaboration
        ''' </summary>
        Public Property AddressBookCollaboration() As String
            Get
                Return myAddressBookCollaboration
            End Get
            Set(ByVal Value As String)
                myAddressBookCollaboration = Value
            End Set
        End Property

        ''' <summary>
        ''' On/Off setting that starts Off.
        ''' </summary>
        Private myScanToAndroid As String
        ''' <summary>
        ''' ScanToAndroid
        ''' </summary>
        Public Property ScanToAndroid() As String
            Get
                Return myScanToAndroid
            End Get
            Set(ByVal Value As String)
                myScanToAndroid = Value
            End Set
        End Property

        ''' <summary>
        ''' Expected to hold one of the three PreferredBootMode_ texts; the constructor picks
        ''' RemoteAccessMode.
        ''' </summary>
        Private myPreferredBootMode As String
        ''' <summary>
        ''' PreferredBootMode
        ''' </summary>
        Public Property PreferredBootMode() As String
            Get
                Return myPreferredBootMode
            End Get
            Set(ByVal Value As String)
                myPreferredBootMode = Value
            End Set
        End Property

        ''' <summary>
        ''' The constructor creates this object, and Copy and Equals call into it. If it is set to
        ''' Nothing, both of those methods throw NullReferenceException.
        ''' </summary>
        Private myKeyboardLink As Parameter.CKeyboardLink
        ''' <summary>
        ''' Parameter.CKeyboardLink
        ''' </summary>
        Public Property KeyboardLink() As Parameter.CKeyboardLink
            Get
                Return myKeyboardLink
            End Get
            Set(ByVal Value As Parameter.CKeyboardLink)
                myKeyboardLink = Value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as KeyboardLink: it must stay non-null for Copy and Equals to work.
        ''' </summary>
        Private myAddressLink As Parameter.CAddressLink
        ''' <summary>
        ''' Parameter.CAddressLink
        ''' </summary>
        Public Property AddressLink() As Parameter.CAddressLink
            Get
                Return myAddressLink
            End Get
            Set(ByVal Value As Parameter.CAddressLink)
                myAddressLink = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every field gets a value here, so a fresh instance can be copied and compared at
            ' once. XmlSerializer also runs this constructor first, so any element missing from
            ' the XML keeps these defaults.
            myDisplayMethod = DisplayMethod_Speed
            ' Stored as the string "1", not a number, so it matches the property type and compares
            ' as text.
            myConnectionTimeout = "1"
            myAllowConnection = AllowConnection_On
            myContinuedOperationCheckDisplay = ContinuedOperationCheckDisplay_On
            myRemoteKeyboard = RemoteKeyboard_On
            myConnectConfirmationScreen = ConnectConfirmationScreen_Off
            myAddressBookCollaboration = AddressBookCollaboration_Off
            myScanToAndroid = ScanToAndroid_Off
            myPreferredBootMode = PreferredBootMode_RemoteAccessMode
            ' Each instance gets its own nested objects, so two fresh panels share no link object.
            myKeyboardLink = New Parameter.CKeyboardLink()
            myAddressLink = New Parameter.CAddressLink()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CAndroidPanel
            ' The result is assigned to the function name. Its constructor defaults are all
            ' overwritten in the With block below.
            Copy = New CAndroidPanel
            With Copy
                ' Strings are immutable, so assigning the same reference is enough for these text
                ' fields.
                .DisplayMethod = Me.DisplayMethod
                .ConnectionTimeout = Me.ConnectionTimeout
                .AllowConnection = Me.AllowConnection
                .ContinuedOperationCheckDisplay = Me.ContinuedOperationCheckDisplay
                .RemoteKeyboard = Me.RemoteKeyboard
                .ConnectConfirmationScreen = Me.ConnectConfirmationScreen
                .AddressBookCollaboration = Me.AddressBookCollaboration
                .ScanToAndroid = Me.ScanToAndroid
                .PreferredBootMode = Me.PreferredBootMode
                ' The nested objects go through their own Copy instead of having the reference
                ' assigned, so the result does not hold the source's link instance.
                ' Me.KeyboardLink must not be Nothing here.
                .KeyboardLink = Me.KeyboardLink.Copy()
                .AddressLink = Me.AddressLink.Copy()
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
            ' objInfo must not be Nothing, since the With block reads its members. This is an
            ' Overloads rather than an Overrides, so it is chosen only when the argument is typed
            ' CAndroidPanel; a call through Object uses reference equality.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "Speed" against "speed" returns
                ' False. A Nothing property on Me throws, while a Nothing property on objInfo just
                ' gives False.
                If Me.DisplayMethod.Equals(.DisplayMethod) = False Then Return False
                If Me.ConnectionTimeout.Equals(.ConnectionTimeout) = False Then Return False
                If Me.AllowConnection.Equals(.AllowConnection) = False Then Return False
                If Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) = False Then Return False
                If Me.RemoteKeyboard.Equals(.RemoteKeyboard) = False Then Return False
                If Me.ConnectConfirmationScreen.Equals(.ConnectConfirmationScreen) = False Then Return False
                If Me.AddressBookCollaboration.Equals(.AddressBookCollaboration) = False Then Return False
                If Me.ScanToAndroid.Equals(.ScanToAndroid) = False Then Return False
                If Me.PreferredBootMode.Equals(.PreferredBootMode) = False Then Return False
                ' The nested comparison is left to the link type's own Equals.
                If Me.KeyboardLink.Equals(.KeyboardLink) = False Then Return False
                If Me.AddressLink.Equals(.AddressLink) = False Then Return False
            End With
            ' Reached only when all eleven properties matched.
            Return True
        End Function

#End Region

    End Class


End Namespace
