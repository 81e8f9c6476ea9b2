' Holds an Android panel's management settings, serialized to XML under the type name
' AndroidPanel: eight option strings whose expected values are the public constants, a connection
' timeout kept as text, and two nested objects, KeyboardLink and AddressLink. The constructor
' gives every field a default, Copy clones the strings directly and hands the nested objects to
' their own Copy, and Equals walks the same eleven fields in the same order, handing the nested
' objects to their own Equals. A field added to the class must be added to the constructor, Copy
' and Equals alike, or clones and comparisons will not include it.
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' AndroidPanel Management parameter
''' </summary>
<XmlType(TypeName:="AndroidPanel")> _
Public Class CAndroidPanel

#Region "const definition"
    ''' <summary>Preferred Display Method(Speed)</summary>
    Public Const DisplayMethod_Speed As String = "Speed"
    ''' <summary>Preferred Display Method(Standard)</summary>
    Public Const DisplayMethod_Standard As String = "Standard"
    ''' <summary>Preferred Display Method(Quality)</summary>
    Public Const DisplayMethod_Quality As String = "Quality"

    ''' <summary>Allow Connection(On)</summary>
    Public Const AllowConnection_On As String = "On"
    ''' <summary>Allow Connection(Off)</summary>
    Public Const AllowConnection_Off As String = "Off"
    ''' <summary>Allow Connection(Unindentified)</summary>
    Public Const AllowConnection_Unindentified As String = "Unidentified"

    ''' <summary>Continued Operation Check Display(On)</summary>
    Public Const ContinuedOperationCheckDisplay_On As String = "On"
    ''' <summary>Continued Operation Check Display(Off)</summary>
    Public Const ContinuedOperationCheckDisplay_Off As String = "Off"
    ''' <summary>Continued Operation Check Display(Unindentified)</summary>
    Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"

    ''' <summary>Remote Keyboard(On)</summary>
    Public Const RemoteKeyboard_On As String = "On"
    ''' <summary>Remote Keyboard(Off)</summary>
    Public Const RemoteKeyboard_Off As String = "Off"

    ''' <summary>Connection Confirmation Screen(On)</summary>
    Public Const ConnectConfirmationScreen_On As String = "On"
    ''' <summary>Connection Confirmation Screen(Off)</summary>
    Public Const ConnectConfirmationScreen_Off As String = "Off"

    ''' <summary>AddressBook Collaboration(On)</summary>
    Public Const AddressBookCollaboration_On As String = "On"
    ''' <summary>AddressBook Collaboration(Off)</summary>
    Public Const AddressBookCollaboration_Off As String = "Off"

    ''' <summary>Scan To Android(On)</summary>
    Public Const ScanToAndroid_On As String = "On"
    ''' <summary>Scan To Android(Off)</summary>
    Public Const ScanToAndroid_Off As String = "Off"

    ''' <summary>Preferred Boot Mode(RemoteAccessMode)</summary>
    Public Const PreferredBootMode_RemoteAccessMode As String = "RemoteAccessMode"
    ''' <summary>Preferred Boot Mode(RemoteKeyboardOperationMode)</summary>
    Public Const PreferredBootMode_RemoteKeyboardOperationMode As String = "RemoteKeyboardOperationMode"
    ''' <summary>Preferred Boot Mode(AddressBookLinkedMode)</summary>
    Public Const PreferredBootMode_AddressBookLinkedMode As String = "AddressBookLinkedMode"

    ''' <summary>KeyboardLink NfcRestriction(NfcOnly)</summary>
    Public Const KeyboardLinkNfcRestriction_NfcOnly As String = "NfcOnly"
    ''' <summary>KeyboardLink NfcRestriction(NoRestriction)</summary>
    Public Const KeyboardLinkNfcRestriction_NoRestriction As String = "NoRestriction"

    ''' <summary>AddressLink NfcRestriction(NfcOnly)</summary>
    Public Const AddressLinkNfcRestriction_NfcOnly As String = "NfcOnly"
    ''' <summary>AddressLink NfcRestriction(NoRestriction)</summary>
    Public Const AddressLinkNfcRestriction_NoRestriction As String = "NoRestriction"

#End Region

#Region "Members"
    ''' <summary>
    ''' Held as text; the setter accepts any string, and the DisplayMethod_ constants are the values
    ''' the constructor uses.
    ''' </summary>
    Private myDisplayMethod As String
    ''' <summary>
    ''' Minutes as text, documented as 1 to 30 and defaulting to "1". Nothing here converts it, and
    ''' Equals compares the text, so "1" and "01" count as different timeouts.
    ''' </summary>
    Private myConnectionTimeout As String
    ''' <summary>
    ''' AllowConnection and ContinuedOperationCheckDisplay each have an Unidentified constant
    ''' besides On and Off, which the other switches lack.
    ''' </summary>
    Private myAllowConnection As String
    Private myContinuedOperationCheckDisplay As String
    Private myRemoteKeyboard As String
    ''' <summary>
    ''' ConnectConfirmationScreen, AddressBookCollaboration and ScanToAndroid default to Off, while
    ''' AllowConnection, ContinuedOperationCheckDisplay and RemoteKeyboard default to On.
    ''' </summary>
    Private myConnectConfirmationScreen As String
    Private myAddressBookCollaboration As String
    Private myScanToAndroid As String
    ''' <summary>
    ''' One of the three PreferredBootMode_ constants by convention; stored and compared as plain
    ''' text.
    ''' </summary>
    Private myPreferredBootMode As String
    ''' <summary>
    ''' Both nested objects are created by the constructor because Copy and Equals call methods on
    ''' them with no null check; setting either to Nothing through its property makes those calls
    ''' throw.
    ''' </summary>
    Private myKeyboardLink As CKeyboardLink
    Private myAddressLink As CAddressLink
#End Region

#Region "property"

    ''' <summary>
    ''' Preferred Display Method
    ''' </summary>
    ''' <value>DisplayMethod_Speed / DisplayMethod_Standard / DisplayMethod_Quality</value>
    Public Property DisplayMethod() As String
        Get
            Return myDisplayMethod
        End Get
        Set(ByVal Value As String)
            myDisplayMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' Connection Timeout
    ''' </summary>
    ''' <value>1-30minute</value>
    Public Property ConnectionTimeout() As String
        Get
            Return myConnectionTimeout
        End Get
        Set(ByVal Value As String)
            myConnectionTimeout = Value
        End Set
    End Property

    ''' <summary>
    ''' Allow Connection
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property AllowConnection() As String
        Get
            Return myAllowConnection
        End Get
        Set(ByVal Value As String)
            myAllowConnection = Value
        End Set
    End Property

    ''' <summary>
    ''' Continued Operation Check Display
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property ContinuedOperationCheckDisplay() As String
        Get
            Return myContinuedOperationCheckDisplay
        End Get
        Set(ByVal Value As String)
            myContinuedOperationCheckDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' Remote Keyboard
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property RemoteKeyboard() As String
        Get
            Return myRemoteKeyboard
        End Get
        Set(ByVal Value As String)
            myRemoteKeyboard = Value
        End Set
    End Property

    ''' <summary>
    ''' Connection Confirmation Screen
    ''' </summary>
    ''' <value>ConnectConfirmationScreen_On / ConnectConfirmationScreen_Off</value>
    Public Property ConnectConfirmationScreen() As String
        Get
            Return myConnectConfirmationScreen
        End Get
        Set(ByVal Value As String)
            myConnectConfirmationScreen = Value
        End Set
    End Property

    ''' <summary>
    ''' AddressBook Collaboration
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property AddressBookCollaboration() As String
        Get
            Return myAddressBookCollaboration
        End Get
        Set(ByVal Value As String)
            myAddressBookCollaboration = Value
        End Set
    End Property

    ''' <summary>
    ''' Scan To Android
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property ScanToAndroid() As String
        Get
            Return myScanToAndroid
        End Get
        Set(ByVal Value As String)
            myScanToAndroid = Value
        End Set
    End Property

    ''' <summary>
    ''' Preferred Boot Mode
    ''' </summary>
    ''' <value>PreferredBootMode_RemoteAccessMode / PreferredBootMode_RemoteKeyboardOperationMode / PreferredBootMode_AddressBookLinkedMode</value>
    Public Property PreferredBootMode() As String
        Get
            Return myPreferredBootMode
        End Get
        Set(ByVal Value As String)
            myPreferredBootMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Keyboard Link
    ''' </summary>
    ''' <value>CKeyboardLink</value>
    Public Property KeyboardLink() As CKeyboardLink
        Get
            Return myKeyboardLink
        End Get
        Set(ByVal Value As CKeyboardLink)
            myKeyboardLink = Value
        End Set
    End Property

    ''' <summary>
    ''' Address Link
    ''' </summary>
    ''' <value>CAddressLink</value>
    Public Property AddressLink() As CAddressLink
        Get
            Return myAddressLink
        End Get
        Set(ByVal Value As CAddressLink)
            myAddressLink = Value
        End Set
    End Property

#End Region

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    Public Sub New()
        ' Gives every field a value, none of them Nothing, which lets Equals call String.Equals on
        ' this panel's fields without a null check.
        myDisplayMethod = DisplayMethod_Speed
        ' The lowest documented timeout, stored as text.
        myConnectionTimeout = "1"
        myAllowConnection = AllowConnection_On
        myContinuedOperationCheckDisplay = ContinuedOperationCheckDisplay_On
        myRemoteKeyboard = RemoteKeyboard_On
        myConnectConfirmationScreen = ConnectConfirmationScreen_Off
        myAddressBookCollaboration = AddressBookCollaboration_Off
        myScanToAndroid = ScanToAndroid_Off
        myPreferredBootMode = PreferredBootMode_RemoteAccessMode
        ' Fresh nested objects for each instance, so two panels built here never share a
        ' KeyboardLink or AddressLink.
        myKeyboardLink = New CKeyboardLink()
        myAddressLink = New CAddressLink()
    End Sub
#End Region

#Region "methods"
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>New Instance for CAndroidPanel</returns>
    Public Function Copy() As CAndroidPanel
        ' Builds a defaulted panel and then overwrites all eleven fields, so none of the
        ' constructor defaults survives in the result.
        Dim objInfo As New CAndroidPanel()
        ' Strings are immutable, so assigning them directly gives the clone independent values.
        objInfo.DisplayMethod = DisplayMethod
        objInfo.ConnectionTimeout = ConnectionTimeout
        objInfo.AllowConnection = AllowConnection
        objInfo.ContinuedOperationCheckDisplay = ContinuedOperationCheckDisplay
        objInfo.RemoteKeyboard = RemoteKeyboard
        objInfo.ConnectConfirmationScreen = ConnectConfirmationScreen
        objInfo.AddressBookCollaboration = AddressBookCollaboration
        objInfo.ScanToAndroid = ScanToAndroid
        objInfo.PreferredBootMode = PreferredBootMode
        ' The nested objects are passed through their own Copy instead of being assigned by
        ' reference; how deep that copy goes is decided by CKeyboardLink and CAddressLink.
        objInfo.KeyboardLink = KeyboardLink.Copy()
        objInfo.AddressLink = AddressLink.Copy()
        Return objInfo
    End Function

    ''' <summary>
    ''' Equals Method. Decide whether each parameter of specified object is same as itself,
    ''' @param objInfo specified object
    ''' </summary>
    Overloads Function Equals(ByVal objInfo As CAndroidPanel) As Boolean

        ' Walks the fields in the same order as Copy and returns False at the first difference.
        ' Strings use ordinal, case-sensitive String.Equals, so "on" and "On" differ; a Nothing
        ' string on objInfo's side counts as a difference, but objInfo itself or a Nothing field
        ' on this panel throws NullReferenceException. Being an overload, it is not what calls
        ' typed as Object use.
        With objInfo
            If Not Me.DisplayMethod.Equals(.DisplayMethod) Then
                Return False
            End If
            If Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then
                Return False
            End If
            If Not Me.AllowConnection.Equals(.AllowConnection) Then
                Return False
            End If
            If Not Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) Then
                Return False
            End If
            If Not Me.RemoteKeyboard.Equals(.RemoteKeyboard) Then
                Return False
            End If
            If Not Me.ConnectConfirmationScreen.Equals(.ConnectConfirmationScreen) Then
                Return False
            End If
            If Not Me.AddressBookCollaboration.Equals(.AddressBookCollaboration) Then
                Return False
            End If
            If Not Me.ScanToAndroid.Equals(.ScanToAndroid) Then
                Return False
            End If
            If Not Me.PreferredBootMode.Equals(.PreferredBootMode) Then
                Return False
            End If
            ' The nested comparisons depend on the Equals that each nested type provides for its
            ' own type.
            If Not Me.KeyboardLink.Equals(.KeyboardLink) Then
                Return False
            End If
            If Not Me.AddressLink.Equals(.AddressLink) Then
                Return False
            End If
        End With

        ' Reached only when all eleven fields match.
        Return True
    End Function

#End Region

End Class
End Namespace
