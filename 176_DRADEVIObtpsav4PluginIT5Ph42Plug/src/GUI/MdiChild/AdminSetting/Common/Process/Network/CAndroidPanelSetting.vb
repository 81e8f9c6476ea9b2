' Static helpers that connect a generic admin-setting screen to the Android panel settings
' control, MfpAndroidPanelSetting. Every public method except GetDefaultData takes a plain
' Control, casts it to that panel, and uses a CConst.TypeAdminSetting value to pick one of eleven
' child controls: display method, connection timeout, allow connection, continued-operation check,
' remote keyboard, connect confirmation, address book collaboration, scan to Android, preferred
' boot mode, keyboard link and address link. InitControl binds each child to its definition item,
' choice list and the panel's shared tooltip. The Get methods then read a child's stored value,
' shown text or the control itself. GetDefaultData reads the same eleven settings from the
' original device object rather than from the screen, and GUIToObject hands the screen's contents
' back to the device object. The class holds no fields, so every call works only on the arguments
' it is given.
Option Explicit On
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' Stateless dispatcher for the Android panel page. The four Select blocks in GetDisplayData,
    ''' GetDisplayValue, GetControl and VisibleTargetPanel, and the one in GetDefaultData, each list
    ''' the same eleven setting types. Adding a setting means adding a case to every one of them,
    ''' and to InitControl and GetDefineItem as well.
    ''' </summary>
    Public Class CAndroidPanelSetting
#Region "Private Methods"
        ''' <summary>
        ''' Get control type
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAndroidPanelSetting
            ' CType throws InvalidCastException when the control is not an MfpAndroidPanelSetting.
            ' Callers must pass the Android panel page itself, not one of its child controls.
            Return CType(objControl, MfpAndroidPanelSetting)
        End Function
#End Region

#Region "Display Methods"
        ''' <summary>
        ''' Get control item value (display data)
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Starts empty, so a type outside the eleven Android panel settings returns "" instead
            ' of failing.
            Dim strValue As String = ""
            ' The cast is the first step, so a wrong control type fails here before any setting
            ' type is looked at.
            Dim objPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)
            With objPanelSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlDisplayMethod
                        ' GetValue gives the child's stored value, as opposed to the displayed
                        ' text that GetDisplayValue returns through GetText for the same setting.
                        strValue = .ctlDisplayMethod.GetValue
                    Case CConst.TypeAdminSetting.ctlConnectionTimeout
                        strValue = .ctlConnectionTimeout.GetValue
                    Case CConst.TypeAdminSetting.ctlAllowConnection
                        strValue = .ctlAllowConnection.GetValue
                    Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                        strValue = .ctlContinuedOperationCheckDisplay.GetValue
                    Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                        strValue = .ctlRemoteKeyboard.GetValue
                    Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                        strValue = .ctlConnectConfirmationScreen.GetValue
                    Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                        strValue = .ctlAddressBookCollaboration.GetValue
                    Case CConst.TypeAdminSetting.ctlScanToAndroid
                        strValue = .ctlScanToAndroid.GetValue
                    Case CConst.TypeAdminSetting.ctlPreferredBootMode
                        strValue = .ctlPreferredBootMode.GetValue
                    Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                        strValue = .ctlKeyboardLinkNfcRestriction.GetValue
                    Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                        strValue = .ctlAddressLinkNfcRestriction.GetValue
                End Select
            End With
            ' Clears the local reference only. The child controls and the panel itself are left
            ' untouched.
            objPanelSetting = Nothing
            Return strValue
        End Function
        ''' <summary>
        ''' Get control item value (display-value)
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' As in GetDisplayData, an unmatched setting type falls through and returns an empty
            ' string.
            Dim strValue As String = ""
            Dim objPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)
            With objPanelSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlDisplayMethod
                        ' GetText returns what the user sees. For a combo this can differ from the
                        ' stored value that GetDisplayData returns.
                        strValue = .ctlDisplayMethod.GetText
                    Case CConst.TypeAdminSetting.ctlConnectionTimeout
                        strValue = .ctlConnectionTimeout.GetText
                    Case CConst.TypeAdminSetting.ctlAllowConnection
                        strValue = .ctlAllowConnection.GetText
                    Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                        strValue = .ctlContinuedOperationCheckDisplay.GetText
                    Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                        strValue = .ctlRemoteKeyboard.GetText
                    Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                        strValue = .ctlConnectConfirmationScreen.GetText
                    Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                        strValue = .ctlAddressBookCollaboration.GetText
                    Case CConst.TypeAdminSetting.ctlScanToAndroid
                        strValue = .ctlScanToAndroid.GetText
                    Case CConst.TypeAdminSetting.ctlPreferredBootMode
                        strValue = .ctlPreferredBootMode.GetText
                    Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                        strValue = .ctlAddressLinkNfcRestriction.GetText
                    Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                        strValue = .ctlKeyboardLinkNfcRestriction.GetText
                End Select
            End With
            objPanelSetting = Nothing
            Return strValue
        End Function
        ''' <summary>
        ''' Get control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

            ' This variable has no initial value. Every listed case assigns it, and Case Else sets
            ' it to Nothing explicitly.
            Dim objValCon As Control
            Dim objPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)
            With objPanelSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlDisplayMethod
                        objValCon = .ctlDisplayMethod
                    Case CConst.TypeAdminSetting.ctlConnectionTimeout
                        objValCon = .ctlConnectionTimeout
                    Case CConst.TypeAdminSetting.ctlAllowConnection
                        objValCon = .ctlAllowConnection
                    Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                        objValCon = .ctlContinuedOperationCheckDisplay
                    Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                        objValCon = .ctlRemoteKeyboard
                    Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                        objValCon = .ctlConnectConfirmationScreen
                    Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                        objValCon = .ctlAddressBookCollaboration
                    Case CConst.TypeAdminSetting.ctlScanToAndroid
                        objValCon = .ctlScanToAndroid
                    Case CConst.TypeAdminSetting.ctlPreferredBootMode
                        objValCon = .ctlPreferredBootMode
                    Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                        objValCon = .ctlKeyboardLinkNfcRestriction
                    Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                        objValCon = .ctlAddressLinkNfcRestriction
                    ' A setting type that is not on this page returns Nothing, so callers must
                    ' check the result for Nothing before using it.
                    Case Else
                        objPanelSetting = Nothing
                        objValCon = Nothing
                End Select
            End With
            ' Returns the child as a plain Control. Callers that need combo or text behaviour must
            ' cast it back to the concrete user-control type.
            Return objValCon
        End Function
        ''' <summary>
        ''' Get original control (DeviceAdminSetting) value ( to check display)
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

            ' Stays empty when the setting type is not one of the eleven Android panel entries.
            Dim strDefault As String = ""
            ' Reads from the original device settings object, not from the screen. The result
            ' therefore reflects the device's stored state even after the user has edited the
            ' controls.
            Dim objNetworkSetting As CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting
            With objNetworkSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlDisplayMethod
                        strDefault = .AndroidPanel.DisplayMethod
                    Case CConst.TypeAdminSetting.ctlConnectionTimeout
                        strDefault = .AndroidPanel.ConnectionTimeout
                    Case CConst.TypeAdminSetting.ctlAllowConnection
                        strDefault = .AndroidPanel.AllowConnection
                    Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                        strDefault = .AndroidPanel.ContinuedOperationCheckDisplay
                    Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                        strDefault = .AndroidPanel.RemoteKeyboard
                    Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                        strDefault = .AndroidPanel.ConnectConfirmationScreen
                    Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                        strDefault = .AndroidPanel.AddressBookCollaboration
                    Case CConst.TypeAdminSetting.ctlScanToAndroid
                        strDefault = .AndroidPanel.ScanToAndroid
                    Case CConst.TypeAdminSetting.ctlPreferredBootMode
                        strDefault = .AndroidPanel.PreferredBootMode
                    Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                        ' The keyboard link is stored as flags (limit, NFC, Bluetooth LE), not as
                        ' a single value. The flags are turned into one label string so this case
                        ' returns a string like the other settings.
                        strDefault = GetKeyboardLinkValue(.AndroidPanel.KeyboardLink)
                    Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                        strDefault = GetAddressLinkValue(.AndroidPanel.AddressLink)
                End Select
            End With
            objNetworkSetting = Nothing
            Return strDefault
        End Function
        ''' <summary>
        ''' Control visible
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

            ' Each call only ever makes one child visible. Nothing here hides a control, so hiding
            ' must happen elsewhere before this is called.
            Dim objPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)
            With objPanelSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlDisplayMethod
                        ' Only the named child's visibility changes. Its siblings keep whatever
                        ' visibility they had before.
                        .ctlDisplayMethod.Visible = True
                    Case CConst.TypeAdminSetting.ctlConnectionTimeout
                        .ctlConnectionTimeout.Visible = True
                    Case CConst.TypeAdminSetting.ctlAllowConnection
                        .ctlAllowConnection.Visible = True
                    Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                        .ctlContinuedOperationCheckDisplay.Visible = True
                    Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                        .ctlRemoteKeyboard.Visible = True
                    Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                        .ctlConnectConfirmationScreen.Visible = True
                    Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                        .ctlAddressBookCollaboration.Visible = True
                    Case CConst.TypeAdminSetting.ctlScanToAndroid
                        .ctlScanToAndroid.Visible = True
                    Case CConst.TypeAdminSetting.ctlPreferredBootMode
                        .ctlPreferredBootMode.Visible = True
                    Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                        .ctlKeyboardLinkNfcRestriction.Visible = True
                    Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                        .ctlAddressLinkNfcRestriction.Visible = True
                End Select
            End With
            objPanelSetting = Nothing
        End Sub
#End Region

#Region "Other Methods"
        ''' <summary>
        ''' Control initialize
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

            ' The local variables are reused for each child control in turn. Each block below
            ' reassigns all three before calling that child's InitControl.
            Dim objCtlCombo As UCtlAdminCombo
            Dim objCtlText As UCtlAdminText
            Dim objComboBoxItemList As ArrayList
            Dim objDefItem As CDefineItem

            ' A failed cast stops initialization before any child is set up, so the page is never
            ' left half-initialized by a wrong control type.
            Dim objPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)
            With objPanelSetting
                objCtlCombo = .ctlDisplayMethod
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlDisplayMethod)
                objComboBoxItemList = CAdmin.GetAndroidPanelDisplayMethodItemList
                ' Each combo gets three things: its definition item from GetDefineItem, its choice
                ' list from CAdmin, and the panel's shared ToolTip1. DoDispValueOnSpread.Yes is
                ' passed to every child on this page.
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                objCtlText = .ctlConnectionTimeout
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlConnectionTimeout)
                ' The connection timeout is the only free-text child. It is set up as a
                ' RangeNumeric input and marked not read-only, with its limits coming from its
                ' definition item rather than from a choice list.
                objCtlText.InitControl(objDefItem, PsaInputText.ControlType.RangeNumeric, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

                objCtlCombo = .ctlAllowConnection
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlAllowConnection)
                objComboBoxItemList = CAdmin.GetAndroidPanelAllowConnectionItemList
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                objCtlCombo = .ctlContinuedOperationCheckDisplay
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay)
                objComboBoxItemList = CAdmin.GetAndroidPanelContinuedOperationCheckDisplayItemList
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                objCtlCombo = .ctlRemoteKeyboard
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlRemoteKeyboard)
                objComboBoxItemList = CAdmin.GetAndroidPanelRemoteKeyboardItemList
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                objCtlCombo = .ctlConnectConfirmationScreen
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlConnectConfirmationScreen)
                objComboBoxItemList = CAdmin.GetAndroidPanelConnectConfirmationScreenItemList
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                objCtlCombo = .ctlAddressBookCollaboration
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlAddressBookCollaboration)
                objComboBoxItemList = CAdmin.GetAndroidPanelAddressBookCollaborationItemList
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                objCtlCombo = .ctlScanToAndroid
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlScanToAndroid)
                objComboBoxItemList = CAdmin.GetAndroidPanelScanToAndroidItemList
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                objCtlCombo = .ctlPreferredBootMode
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlPreferredBootMode)
                objComboBoxItemList = CAdmin.GetAndroidPanelPreferredBootModeItemList
                objCtlCombo.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                ' The keyboard link uses a dedicated combo type, UCtlAdminComboKeyboardLink,
                ' instead of UCtlAdminCombo. It is still initialized with the same arguments as
                ' the ordinary combos.
                Dim objCtlComboKeyboardLink As UCtlAdminComboKeyboardLink
                objCtlComboKeyboardLink = .ctlKeyboardLinkNfcRestriction
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction)
                objComboBoxItemList = CAdmin.GetAndroidPanelKeyboardLinkNfcRestrictionItemList
                ' The choice list here is expected to contain the label strings produced by
                ' GetKeyboardLinkValue, so that the default and the screen value can line up.
                objCtlComboKeyboardLink.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

                Dim objCtlComboAddressLink As UCtlAdminComboAddressLink
                objCtlComboAddressLink = .ctlAddressLinkNfcRestriction
                objDefItem = GetDefineItem(CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction)
                objComboBoxItemList = CAdmin.GetAndroidPanelAddressLinkNfcRestrictionItemList
                ' Same pattern as the keyboard link, using the address link combo type and its own
                ' choice list.
                objCtlComboAddressLink.InitControl(objDefItem, objComboBoxItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)


            End With
            objPanelSetting = Nothing
        End Sub
        ''' <summary>
        ''' Get Define Item
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' Stays Nothing for an unlisted setting type. InitControl only asks for the eleven
            ' listed types, so its own calls always get a definition item back.
            Dim objDefItem As CDefineItem
            ' All definition items come from one shared object,
            ' Define.Validater.DefDevicePermanentSetting_AndroidPanel. Each case returns one
            ' property of that object.
            Dim objAndroidPanel As Define.Objects.DevicePermanentSetting.CAndroidPanel = Define.Validater.DefDevicePermanentSetting_AndroidPanel

            With objAndroidPanel
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlDisplayMethod
                        objDefItem = .DisplayMethod
                    Case CConst.TypeAdminSetting.ctlConnectionTimeout
                        objDefItem = .ConnectionTimeout
                    Case CConst.TypeAdminSetting.ctlAllowConnection
                        objDefItem = .AllowConnection
                    Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                        objDefItem = .ContinuedOperationCheckDisplay
                    Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                        objDefItem = .RemoteKeyboard
                    Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                        objDefItem = .ConnectConfirmationScreen
                    Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                        objDefItem = .AddressBookCollaboration
                    Case CConst.TypeAdminSetting.ctlScanToAndroid
                        objDefItem = .ScanToAndroid
                    Case CConst.TypeAdminSetting.ctlPreferredBootMode
                        objDefItem = .PreferredBootMode
                    Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                        objDefItem = .KeyboardLinkNfcRestriction
                    Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                        objDefItem = .AddressLinkNfcRestriction
                    ' An unknown setting type yields Nothing instead of throwing. Setting
                    ' objAndroidPanel to Nothing here does not end the With block, which still
                    ' holds its original reference.
                    Case Else
                        objAndroidPanel = Nothing
                        objDefItem = Nothing
                End Select
            End With
            ' The caller receives the shared definition object itself, so any change made to it is
            ' seen by every later caller.
            Return objDefItem
        End Function
#End Region

#Region "GUI =>  Object"
        ''' <summary>
        ''' Get setting value and Set them to object
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' All the field-by-field copying is delegated to the panel's own GUIToObject. The
            ' ByRef parameter is passed straight through to it.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region

#Region "Convert KeyboardLink Value - NFC & BLE to string"

        ''' <summary>
        ''' Flattens the three keyboard link flags into one of four labels. For example, limit on,
        ''' NFC on and Bluetooth LE off gives "OnlyNfc", while limit on with both on gives
        ''' "AllowBoth".
        ''' </summary>
        Private Shared Function GetKeyboardLinkValue(ByVal _objKeyboardLink As CKeyboardLink) As String
            Dim strValue As String
            ' With no connection limit, the NFC and Bluetooth LE flags are ignored entirely and
            ' the result is always "AllowAll".
            If _objKeyboardLink.IsConnectionlimit = False Then
                strValue = "AllowAll"
            Else
                ' The four NFC and Bluetooth LE combinations are tested one by one. Each branch
                ' checks both flags, so no two branches can match the same input.
                If _objKeyboardLink.IsNfc = True AndAlso _objKeyboardLink.IsBluetoothLe = False Then
                    strValue = "OnlyNfc"
                ElseIf _objKeyboardLink.IsNfc = False AndAlso _objKeyboardLink.IsBluetoothLe = True Then
                    strValue = "OnlyBluetoothLE"
                ElseIf _objKeyboardLink.IsNfc = True AndAlso _objKeyboardLink.IsBluetoothLe = True Then
                    strValue = "AllowBoth"
                Else
                    ' A limit with both NFC and Bluetooth LE off maps to "AllowAll", the same
                    ' label as having no limit. Converting the label back cannot recover which of
                    ' these two states the device was in.
                    strValue = "AllowAll"
                End If
            End If
            Return strValue
        End Function

        ''' <summary>
        ''' Applies the same decision table as GetKeyboardLinkValue, but to the address link flags.
        ''' </summary>
        Private Shared Function GetAddressLinkValue(ByVal _objAddressLink As CAddressLink) As String
            Dim strValue As String
            ' As with the keyboard link, turning the limit off gives "AllowAll" whatever the NFC
            ' and Bluetooth LE flags say.
            If _objAddressLink.IsConnectionlimit = False Then
                strValue = "AllowAll"
            Else
                If _objAddressLink.IsNfc = True AndAlso _objAddressLink.IsBluetoothLe = False Then
                    strValue = "OnlyNfc"
                ElseIf _objAddressLink.IsNfc = False AndAlso _objAddressLink.IsBluetoothLe = True Then
                    strValue = "OnlyBluetoothLE"
                ElseIf _objAddressLink.IsNfc = True AndAlso _objAddressLink.IsBluetoothLe = True Then
                    strValue = "AllowBoth"
                Else
                    ' Limit on with neither NFC nor Bluetooth LE also gives "AllowAll". For
                    ' example, IsConnectionlimit True, IsNfc False and IsBluetoothLe False
                    ' produces "AllowAll".
                    strValue = "AllowAll"
                End If
            End If
            ' Always returns one of the four labels "AllowAll", "OnlyNfc", "OnlyBluetoothLE" or
            ' "AllowBoth", because every path through the branches above assigns strValue.
            Return strValue
        End Function

#End Region

    End Class
End Namespace
