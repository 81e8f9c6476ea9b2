' Holds one group of panel settings, nine as strings and two as nested link objects, in a shape
' XmlSerializer can read and write. The constructor gives every field a value, so a new or freshly
' deserialized instance starts with no Nothing fields. Copy rebuilds an instance field by field
' and asks both nested objects for their own copies, and Equals walks the same eleven members in
' the same order. Setters store any string unchanged; nothing here checks a value against the
' named constants.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlSerializer writes and reads this class under the type name AndroidPanel rather than the
    ''' class name, so renaming the class leaves existing XML readable, while changing this name
    ''' does not.
    ''' </summary>
    <XmlType(TypeName:="AndroidPanel")> _
    Public Class CAndroidPanel

#Region "Constants"
        ''' <summary>
        ''' The three DisplayMethod values; the constructor picks Speed.
        ''' </summary>
        Public Const DisplayMethod_Speed As String = "Speed"
        Public Const DisplayMethod_Standard As String = "Standard"
        Public Const DisplayMethod_Quality As String = "Quality"

        ''' <summary>
        ''' Several groups share the same text, e.g. AllowConnection_On and RemoteKeyboard_On are
        ''' both "On", so a stored value does not tell which constant produced it.
        ''' </summary>
        Public Const AllowConnection_On As String = "On"
        Public Const AllowConnection_Off As String = "Off"
        Public Const AllowConnection_Unindentified As String = "Unidentified"

        Public Const ContinuedOperationCheckDisplay_On As String = "On"
        Public Const ContinuedOperationCheckDisplay_Off As String = "Off"
        Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"

        Public Const RemoteKeyboard_On As String = "On"
        Public Const RemoteKeyboard_Off As String = "Off"

        Public Const ConnectConfirmationScreen_On As String = "On"
        Public Const ConnectConfirmationScreen_Off As String = "Off"

        Public Const AddressBookCollaboration_On As String = "On"
        Public Const AddressBookCollaboration_Off As String = "Off"

        Public Const ScanToAndroid_On As String = "On"
        Public Const ScanToAndroid_Off As String = "Off"

        ''' <summary>
        ''' The constructor picks RemoteAccessMode; the other two modes arrive only through the
        ''' setter or deserialized XML.
        ''' </summary>
        Public Const PreferredBootMode_RemoteAccessMode As String = "RemoteAccessMode"
        Public Const PreferredBootMode_RemoteKeyboardOperationMode As String = "RemoteKeyboardOperationMode"
        Public Const PreferredBootMode_AddressBookLinkedMode As String = "AddressBookLinkedMode"

        ''' <summary>
        ''' Both NFC restriction groups hold the identical strings "NfcOnly" and "NoRestriction", so
        ''' either pair matches the same stored text.
        ''' </summary>
        Public Const KeyboardLinkNfcRestriction_NfcOnly As String = "NfcOnly"
        Public Const KeyboardLinkNfcRestriction_NoRestriction As String = "NoRestriction"

        Public Const AddressLinkNfcRestriction_NfcOnly As String = "NfcOnly"
        Public Const AddressLinkNfcRestriction_NoRestriction As String = "NoRestriction"
#End Region

#Region "Member Variables"
        ''' <summary>
        ''' Every setting is text, so a timeout such as "1" is stored and compared as a string: "1"
        ''' and "01" count as different in Equals.
        ''' </summary>
        Private myDisplayMethod As String
        Private myConnectionTimeout As String
        Private myAllowConnection As String
        Private myContinuedOperationCheckDisplay As String
        Private myRemoteKeyboard As String
        Private myConnectConfirmationScreen As String
        Private myAddressBookCollaboration As String
        Private myScanToAndroid As String
        Private myPreferredBootMode As String
        ''' <summary>
        ''' Both nested objects are created in the constructor and replaced wholesale by their
        ''' setters; Copy and Equals call into them, so neither may be Nothing when those run.
        ''' </summary>
        Private myKeyboardLink As Parameter.CKeyboardLink
        Private myAddressLink As Parameter.CAddressLink
#End Region


#Region "Property"
        ''' <summary>
        ''' Like every property here, a plain pass-through with no validation; XmlSerializer uses
        ''' these public get/set pairs to read and write each element.
        ''' </summary>
        Public Property DisplayMethod() As String
            Get
                Return Me.myDisplayMethod
            End Get
            Set(ByVal value As String)
                Me.myDisplayMethod = value
            End Set
        End Property

        Public Property ConnectionTimeout() As String
            Get
                Return Me.myConnectionTimeout
            End Get
            Set(ByVal value As String)
                Me.myConnectionTimeout = value
            End Set
        End Property

        Public Property AllowConnection() As String
            Get
                Return Me.myAllowConnection
            End Get
            Set(ByVal value As String)
                Me.myAllowConnection = value
            End Set
        End Property

        Public Property ContinuedOperationCheckDisplay() As String
            Get
                Return Me.myContinuedOperationCheckDisplay
            End Get
            Set(ByVal value As String)
                Me.myContinuedOperationCheckDisplay = value
            End Set
        End Property

        Public Property RemoteKeyboard() As String
            Get
                Return Me.myRemoteKeyboard
            End Get
            Set(ByVal value As String)
                Me.myRemoteKeyboard = value
            End Set
        End Property

        Public Property ConnectConfirmationScreen() As String
            Get
                Return Me.myConnectConfirmationScreen
            End Get
            Set(ByVal value As String)
                Me.myConnectConfirmationScreen = value
            End Set
        End Property

        Public Property AddressBookCollaboration() As String
            Get
                Return Me.myAddressBookCollaboration
            End Get
            Set(ByVal value As String)
                Me.myAddressBookCollaboration = value
            End Set
        End Property

        Public Property ScanToAndroid() As String
            Get
                Return Me.myScanToAndroid
            End Get
            Set(ByVal value As String)
                Me.myScanToAndroid = value
            End Set
        End Property

        Public Property PreferredBootMode() As String
            Get
                Return Me.myPreferredBootMode
            End Get
            Set(ByVal value As String)
                Me.myPreferredBootMode = value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the reference it is given, so the caller and this object then share one
        ''' CKeyboardLink; use Copy to get an independent one.
        ''' </summary>
        Public Property KeyboardLink() As Parameter.CKeyboardLink
            Get
                Return Me.myKeyboardLink
            End Get
            Set(ByVal value As Parameter.CKeyboardLink)
                Me.myKeyboardLink = value
            End Set
        End Property

        Public Property AddressLink() As Parameter.CAddressLink
            Get
                Return Me.myAddressLink
            End Get
            Set(ByVal value As Parameter.CAddressLink)
                Me.myAddressLink = value
            End Set
        End Property
#End Region


#Region "Consutructor"
        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before reading elements, so an
        ''' element missing from the XML leaves the value set here in place, for example
        ''' ConnectionTimeout stays "1".
        ''' </summary>
        Public Sub New()
            Me.myDisplayMethod = DisplayMethod_Speed
            Me.myConnectionTimeout = "1"
            Me.myAllowConnection = AllowConnection_On
            Me.myContinuedOperationCheckDisplay = ContinuedOperationCheckDisplay_On
            Me.myRemoteKeyboard = RemoteKeyboard_On
            Me.myConnectConfirmationScreen = ConnectConfirmationScreen_Off
            Me.myAddressBookCollaboration = AddressBookCollaboration_Off
            Me.myScanToAndroid = ScanToAndroid_Off
            Me.myPreferredBootMode = PreferredBootMode_RemoteAccessMode
            Me.myKeyboardLink = New Parameter.CKeyboardLink()
            Me.myAddressLink = New Parameter.CAddressLink()
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' Strings are immutable, so handing over their references is enough; only the two nested
        ''' objects need their own Copy calls to avoid being shared.
        ''' </summary>
        Public Function Copy() As CAndroidPanel
            ' Starting from New runs the defaults first and each assignment below overwrites one,
            ' so a field added to the class but not assigned here keeps its default in the copy.
            Dim obj As New CAndroidPanel()
            With obj
                .DisplayMethod = Me.DisplayMethod
                .ConnectionTimeout = Me.ConnectionTimeout
                .AllowConnection = Me.AllowConnection
                .ContinuedOperationCheckDisplay = Me.ContinuedOperationCheckDisplay
                .RemoteKeyboard = Me.RemoteKeyboard
                .ConnectConfirmationScreen = Me.ConnectConfirmationScreen
                .AddressBookCollaboration = Me.AddressBookCollaboration
                .ScanToAndroid = Me.ScanToAndroid
                .PreferredBootMode = Me.PreferredBootMode
                ' Throws NullReferenceException if KeyboardLink or AddressLink has been set to
                ' Nothing.
                .KeyboardLink = Me.KeyboardLink.Copy()
                .AddressLink = Me.AddressLink.Copy()
            End With
            Return obj
        End Function
#End Region

#Region "Equal"
        ''' <summary>
        ''' Compares with String.Equals, which is ordinal and case-sensitive: "On" against "on"
        ''' gives False. The parameter is typed CAndroidPanel, so this is not an override of
        ''' Object.Equals and GetHashCode is untouched.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
            ' objInfo must not be Nothing, nor any string on Me; a Nothing only on objInfo's side
            ' just makes that field unequal.
            With objInfo
                'Display Method
                If Not Me.DisplayMethod.Equals(.DisplayMethod) Then
                    ' Returns at the first mismatch, so later members, including the nested links,
                    ' are not examined.
                    Return False
                End If
                'Connection Timeout
                If Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then
                    Return False
                End If
                'Allow Connection
                If Not Me.AllowConnection.Equals(.AllowConnection) Then
                    Return False
                End If
                'Continued Operation Check Display
                If Not Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) Then
                    Return False
                End If
                'Remote Keyboard
                If Not Me.RemoteKeyboard.Equals(.RemoteKeyboard) Then
                    Return False
                End If
                'Connect Confirmation Screen
                If Not Me.ConnectConfirmationScreen.Equals(.ConnectConfirmationScreen) Then
                    Return False
                End If
                'Address Book Collaboration
                If Not Me.AddressBookCollaboration.Equals(.AddressBookCollaboration) Then
                    Return False
                End If
                'ScanToAndroid
                If Not Me.ScanToAndroid.Equals(.ScanToAndroid) Then
                    Return False
                End If
                'PreferredBootMode
                If Not Me.PreferredBootMode.Equals(.PreferredBootMode) Then
                    Return False
                End If
                'KeyboardLink
                If Not Me.KeyboardLink.Equals(.KeyboardLink) Then
                    ' False here comes from CKeyboardLink's own Equals, which decides what
                    ' matching means for that type.
                    Return False
                End If
                'AddressLink
                If Not Me.AddressLink.Equals(.AddressLink) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
