' Adapts a plain Control, which must be an MfpAndroidPanelSetting panel, to the admin-setting
' screen's per-setting operations. Those operations are reading a sub-control's value for CSV
' output or its text for the spread, handing back the sub-control itself, making it visible,
' initialising all sub-controls, and fetching the device's current value as the default. Every
' public method first casts the passed control through GetControlType, and the per-setting methods
' then dispatch on a CConst.TypeAdminSetting member covering the same eleven Android panel
' settings. InitControl binds each sub-control to its definition from GetDefineItem and, for list
' settings, its choices from Utility.CAdmin. The two NFC restriction settings have no single
' stored device value, so GetKeyboardLinkValue and GetAddressLinkValue fold a link object's flags
' into one text key.
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.PSLibrary.SendData.SendDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter
Imports System.Windows.Forms

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
''' <summary>
''' Has only Shared members and no fields, so each call works solely on the panel instance passed in
''' and nothing is kept between calls.
''' </summary>
Public Class CAndroidPanelSetting
#Region "Function for control operating"
    ''' <summary>
    ''' get type of delegate objControl
    ''' </summary>
    ''' <param name="objControl">Control delegate</param>
    ''' <returns>MfpAndroidPanelSetting</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpAndroidPanelSetting
        ' CType on a reference type throws InvalidCastException when objControl is any other kind
        ' of control, so callers must pass the Android panel itself and not one of its
        ' sub-controls; a Nothing argument comes back as Nothing and fails later at the first
        ' member access.
        Return CType(objControl, MfpAndroidPanelSetting)
    End Function

    ''' <summary>
    ''' get data when display data in CSV file
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">type of control</param>
    ''' <returns>data when display data in CSV file</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As String

        ' Stays empty when enmType is not one of the eleven Android panel settings, so an
        ' unrelated setting yields an empty CSV field instead of an error.
        Dim strReturn As String = ""
        Dim objMfpAndroidPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDisplayMethod
                ' Each case calls GetValue on the matching sub-control, while GetDisplayValue
                ' calls GetText on the same sub-control; that choice of call is the only
                ' difference between the CSV path and the spread path.
                strReturn = objMfpAndroidPanelSetting.ctlDisplayMethod.GetValue()
            Case CConst.TypeAdminSetting.ctlConnectionTimeout
                strReturn = objMfpAndroidPanelSetting.ctlConnectionTimeout.GetValue()
            Case CConst.TypeAdminSetting.ctlAllowConnection
                strReturn = objMfpAndroidPanelSetting.ctlAllowConnection.GetValue()
            Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                strReturn = objMfpAndroidPanelSetting.ctlContinuedOperationCheckDisplay.GetValue()
            Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                strReturn = objMfpAndroidPanelSetting.ctlRemoteKeyboard.GetValue()
            Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                strReturn = objMfpAndroidPanelSetting.ctlConnectConfirmationScreen.GetValue()
            Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                strReturn = objMfpAndroidPanelSetting.ctlAddressBookCollaboration.GetValue()
            Case CConst.TypeAdminSetting.ctlScanToAndroid
                strReturn = objMfpAndroidPanelSetting.ctlScanToAndroid.GetValue()
            Case CConst.TypeAdminSetting.ctlPreferredBootMode
                strReturn = objMfpAndroidPanelSetting.ctlPreferredBootMode.GetValue()
            Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                strReturn = objMfpAndroidPanelSetting.ctlKeyboardLinkNfcRestriction.GetValue()
            Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                strReturn = objMfpAndroidPanelSetting.ctlAddressLinkNfcRestriction.GetValue()
        End Select

        ' Clearing the local variable only drops this method's reference; the panel stays owned by
        ' the caller.
        objMfpAndroidPanelSetting = Nothing
        Return strReturn
    End Function

    ''' <summary>
    ''' get data when display data in spread.
    ''' </summary>
    ''' <param name="objControl">control</param>
    ''' <param name="enmType">type of control</param>
    ''' <returns>data when display data in spread</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                           ByVal enmType As CConst.TypeAdminSetting) As String
        ' Same empty default as GetDisplayData when enmType belongs to some other panel.
        Dim strReturn As String = ""
        Dim objMfpAndroidPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)

        ' Covers the same eleven cases with the same setting-to-sub-control mapping as
        ' GetDisplayData; the two NFC restriction cases are listed in swapped order, which has no
        ' effect because each case value is distinct.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDisplayMethod
                ' GetText here mirrors the GetValue call made by GetDisplayData for the CSV.
                strReturn = objMfpAndroidPanelSetting.ctlDisplayMethod.GetText()
            Case CConst.TypeAdminSetting.ctlConnectionTimeout
                strReturn = objMfpAndroidPanelSetting.ctlConnectionTimeout.GetText()
            Case CConst.TypeAdminSetting.ctlAllowConnection
                strReturn = objMfpAndroidPanelSetting.ctlAllowConnection.GetText()
            Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                strReturn = objMfpAndroidPanelSetting.ctlContinuedOperationCheckDisplay.GetText()
            Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                strReturn = objMfpAndroidPanelSetting.ctlRemoteKeyboard.GetText()
            Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                strReturn = objMfpAndroidPanelSetting.ctlConnectConfirmationScreen.GetText()
            Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                strReturn = objMfpAndroidPanelSetting.ctlAddressBookCollaboration.GetText()
            Case CConst.TypeAdminSetting.ctlScanToAndroid
                strReturn = objMfpAndroidPanelSetting.ctlScanToAndroid.GetText()
            Case CConst.TypeAdminSetting.ctlPreferredBootMode
                strReturn = objMfpAndroidPanelSetting.ctlPreferredBootMode.GetText()
            Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                strReturn = objMfpAndroidPanelSetting.ctlAddressLinkNfcRestriction.GetText()
            Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                strReturn = objMfpAndroidPanelSetting.ctlKeyboardLinkNfcRestriction.GetText()
        End Select

        objMfpAndroidPanelSetting = Nothing
        Return strReturn
    End Function

    ''' <summary>
    ''' get control
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="enmType">type of control</param>
    ''' <returns>Control</returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, _
                               ByVal enmType As CConst.TypeAdminSetting) As Control
        ' Returns the sub-control object rather than its value, so the caller can act on the
        ' actual input control for one setting.
        Dim objOjb As MfpAndroidPanelSetting = GetControlType(objControl)
        ' Each matching case returns immediately, so the lines after End Select run only for a
        ' setting this panel does not hold.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDisplayMethod
                Return objOjb.ctlDisplayMethod
            Case CConst.TypeAdminSetting.ctlConnectionTimeout
                Return objOjb.ctlConnectionTimeout
            Case CConst.TypeAdminSetting.ctlAllowConnection
                Return objOjb.ctlAllowConnection
            Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                Return objOjb.ctlContinuedOperationCheckDisplay
            Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                Return objOjb.ctlRemoteKeyboard
            Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                Return objOjb.ctlConnectConfirmationScreen
            Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                Return objOjb.ctlAddressBookCollaboration
            Case CConst.TypeAdminSetting.ctlScanToAndroid
                Return objOjb.ctlScanToAndroid
            Case CConst.TypeAdminSetting.ctlPreferredBootMode
                Return objOjb.ctlPreferredBootMode
            Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                Return objOjb.ctlKeyboardLinkNfcRestriction
            Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                Return objOjb.ctlAddressLinkNfcRestriction
        End Select

        objOjb = Nothing
        ' Nothing signals to the caller that enmType does not belong to this panel.
        Return Nothing
    End Function

    ''' <summary>
    ''' get default data
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">CDeviceAdminSetting object. This information is the current data of device</param>
    ''' <param name="enmType">type of control</param>
    ''' <param name="objControl">All control</param>
    ''' <returns>default data from device</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        ' Empty string is the result for an enmType outside this panel's settings.
        Dim strReturn As String = ""
        ' Reads from the device's current CDeviceAdminSetting, not from the GUI;
        ' objOriginalDeviceAdminSetting must not be Nothing, or this access throws
        ' NullReferenceException.
        Dim objNetwork As CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting

        ' Nine settings are copied straight from AndroidPanel properties, while the two NFC
        ' restriction settings are derived from a link object's flags by a helper.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDisplayMethod
                strReturn = objNetwork.AndroidPanel.DisplayMethod
            Case CConst.TypeAdminSetting.ctlConnectionTimeout
                strReturn = objNetwork.AndroidPanel.ConnectionTimeout
            Case CConst.TypeAdminSetting.ctlAllowConnection
                strReturn = objNetwork.AndroidPanel.AllowConnection
            Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                strReturn = objNetwork.AndroidPanel.ContinuedOperationCheckDisplay
            Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                strReturn = objNetwork.AndroidPanel.RemoteKeyboard
            Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                strReturn = objNetwork.AndroidPanel.ConnectConfirmationScreen
            Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                strReturn = objNetwork.AndroidPanel.AddressBookCollaboration
            Case CConst.TypeAdminSetting.ctlScanToAndroid
                strReturn = objNetwork.AndroidPanel.ScanToAndroid
            Case CConst.TypeAdminSetting.ctlPreferredBootMode
                strReturn = objNetwork.AndroidPanel.PreferredBootMode
            Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                ' Example: a KeyboardLink with IsConnectionlimit True, IsNfc False and
                ' IsBluetoothLe True becomes "OnlyBluetoothLE".
                strReturn = GetKeyboardLinkValue(objNetwork.AndroidPanel.KeyboardLink)
            Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                ' AddressLink follows the same flag rules as KeyboardLink but goes through its own
                ' helper, because the two link objects are different types.
                strReturn = GetAddressLinkValue(objNetwork.AndroidPanel.AddressLink)
        End Select

        objNetwork = Nothing
        Return strReturn
    End Function

    ''' <summary>
    ''' visible target panel
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="enmType">type of control</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                         ByVal enmType As CConst.TypeAdminSetting)

        ' Only ever sets Visible to True for the chosen sub-control and never hides any, so
        ' showing one setting leaves every other sub-control's visibility unchanged.
        Dim objAndroidPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDisplayMethod
                objAndroidPanelSetting.ctlDisplayMethod.Visible = True
            Case CConst.TypeAdminSetting.ctlConnectionTimeout
                objAndroidPanelSetting.ctlConnectionTimeout.Visible = True
            Case CConst.TypeAdminSetting.ctlAllowConnection
                objAndroidPanelSetting.ctlAllowConnection.Visible = True
            Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                objAndroidPanelSetting.ctlContinuedOperationCheckDisplay.Visible = True
            Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                objAndroidPanelSetting.ctlRemoteKeyboard.Visible = True
            Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                objAndroidPanelSetting.ctlConnectConfirmationScreen.Visible = True
            Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                objAndroidPanelSetting.ctlAddressBookCollaboration.Visible = True
            Case CConst.TypeAdminSetting.ctlScanToAndroid
                objAndroidPanelSetting.ctlScanToAndroid.Visible = True
            Case CConst.TypeAdminSetting.ctlPreferredBootMode
                objAndroidPanelSetting.ctlPreferredBootMode.Visible = True
            Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                objAndroidPanelSetting.ctlKeyboardLinkNfcRestriction.Visible = True
            Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                objAndroidPanelSetting.ctlAddressLinkNfcRestriction.Visible = True
        End Select

        objAndroidPanelSetting = Nothing
    End Sub

    ''' <summary>
    ''' init control
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="objParameterInfo">CParameterInfo object</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objAndroidPanelSetting As MfpAndroidPanelSetting = GetControlType(objControl)

        ' All sub-controls share the panel's single ToolTip1 and the same objParameterInfo, and
        ' each is told to show its value on the spread.
        With objAndroidPanelSetting
            ' Each list-based setting receives its definition item, a list of choices built by
            ' Utility.CAdmin, the tooltip, the parameter info and DoDispValueOnSpread.Yes.
            .ctlDisplayMethod.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDisplayMethod), _
                                         Utility.CAdmin.GetAndroidPanelDisplayMethodItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Connection timeout is the one free-entry setting: a numeric text input marked not
            ' read-only, so its argument list differs from the list-based settings around it.
            .ctlConnectionTimeout.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlConnectionTimeout), _
                                         PsaInputText.ControlType.Numberic, _
                                          .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlAllowConnection.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAllowConnection), _
                                         Utility.CAdmin.GetAndroidPanelAllowConnectionItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlContinuedOperationCheckDisplay.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay), _
                                         Utility.CAdmin.GetAndroidPanelContinuedOperationCheckDisplayItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlRemoteKeyboard.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRemoteKeyboard), _
                                         Utility.CAdmin.GetAndroidPanelRemoteKeyboardItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlConnectConfirmationScreen.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlConnectConfirmationScreen), _
                                         Utility.CAdmin.GetAndroidPanelConnectConfirmationScreenItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlAddressBookCollaboration.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAddressBookCollaboration), _
                                         Utility.CAdmin.GetAndroidPanelAddressBookCollaborationItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlScanToAndroid.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanToAndroid), _
                                         Utility.CAdmin.GetAndroidPanelScanToAndroidItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlPreferredBootMode.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlPreferredBootMode), _
                                         Utility.CAdmin.GetAndroidPanelPreferredBootModeItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The two NFC restriction sub-controls take their choices from their own item lists,
            ' separate from the flag-folding helpers further down.
            .ctlKeyboardLinkNfcRestriction.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction), _
                                         Utility.CAdmin.GetAndroidPanelKeyboardLinkNfcRestrictionItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlAddressLinkNfcRestriction.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction), _
                                         Utility.CAdmin.GetAndroidPanelAddressLinkNfcRestrictionItemList(), _
                                          .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        End With

        objAndroidPanelSetting = Nothing
    End Sub

    ''' <summary>
    ''' Get parameter of control 
    ''' </summary>
    ''' <param name="enmType">type of control</param>
    ''' <returns>parameter of control</returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

        ' All definition items come from one shared Android panel definition object; the two NFC
        ' restriction settings each have their own item there even though their device data is
        ' split into flags.
        Dim objAndroidPanelDefine As Define.Objects.DevicePermanentSetting.CAndroidPanel = Define.Validater.DefDevicePermanentSetting_AndroidPanel

        ' Used only by InitControl in this class; an enmType outside the panel falls through to
        ' the Nothing below.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDisplayMethod
                Return objAndroidPanelDefine.DisplayMethod
            Case CConst.TypeAdminSetting.ctlConnectionTimeout
                Return objAndroidPanelDefine.ConnectionTimeout
            Case CConst.TypeAdminSetting.ctlAllowConnection
                Return objAndroidPanelDefine.AllowConnection
            Case CConst.TypeAdminSetting.ctlContinuedOperationCheckDisplay
                Return objAndroidPanelDefine.ContinuedOperationCheckDisplay
            Case CConst.TypeAdminSetting.ctlRemoteKeyboard
                Return objAndroidPanelDefine.RemoteKeyboard
            Case CConst.TypeAdminSetting.ctlConnectConfirmationScreen
                Return objAndroidPanelDefine.ConnectConfirmationScreen
            Case CConst.TypeAdminSetting.ctlAddressBookCollaboration
                Return objAndroidPanelDefine.AddressBookCollaboration
            Case CConst.TypeAdminSetting.ctlScanToAndroid
                Return objAndroidPanelDefine.ScanToAndroid
            Case CConst.TypeAdminSetting.ctlPreferredBootMode
                Return objAndroidPanelDefine.PreferredBootMode
            Case CConst.TypeAdminSetting.ctlKeyboardLinkNfcRestriction
                Return objAndroidPanelDefine.KeyboardLinkNfcRestriction
            Case CConst.TypeAdminSetting.ctlAddressLinkNfcRestriction
                Return objAndroidPanelDefine.AddressLinkNfcRestriction
        End Select

        objAndroidPanelDefine = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' save data on GUI to CDeviceAdminSetting object 
    ''' </summary>
    ''' <param name="objControl">All control</param>
    ''' <param name="objDeviceAdminSetting">store data from UI</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        ' Unlike the other methods there is no per-setting dispatch here: the panel's own
        ' GUIToObject writes its values into objDeviceAdminSetting in one call.
        Dim objBondAbility As MfpAndroidPanelSetting = GetControlType(objControl)
        objBondAbility.GUIToObject(objDeviceAdminSetting)
        objBondAbility = Nothing
    End Sub

    ''' <summary>
    ''' get value of KeyboardLink
    ''' </summary>
    ''' <param name="_objKeyboardLink">KeyboardLink</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Shared Function GetKeyboardLinkValue(ByVal _objKeyboardLink As CKeyboardLink) As String
        ' Checks run in a fixed order and the first match returns, so a disabled connection limit
        ' wins over any flag values.
        Dim strReturn As String

        ' With IsConnectionlimit False the flags are ignored; for example, IsNfc True with
        ' IsBluetoothLe True still gives "AllowAll". A Nothing argument throws
        ' NullReferenceException on this property read.
        If _objKeyboardLink.IsConnectionlimit = False Then

            strReturn = "AllowAll"

            Return strReturn

        End If

        ' Example: limit on, IsNfc True and IsBluetoothLe False gives "OnlyNfc".
        If _objKeyboardLink.IsNfc = True AndAlso _objKeyboardLink.IsBluetoothLe = False Then

            strReturn = "OnlyNfc"

            Return strReturn

        End If

        ' Example: limit on, IsNfc False and IsBluetoothLe True gives "OnlyBluetoothLE".
        If _objKeyboardLink.IsNfc = False AndAlso _objKeyboardLink.IsBluetoothLe = True Then

            strReturn = "OnlyBluetoothLE"

            Return strReturn

        End If

        ' Both flags on under a limit gives "AllowBoth", a key distinct from "AllowAll".
        If _objKeyboardLink.IsNfc = True AndAlso _objKeyboardLink.IsBluetoothLe = True Then

            strReturn = "AllowBoth"

            Return strReturn

        End If

        ' Reached only when the limit is on and both flags are False; that case reports
        ' "AllowAll", the same key as having no limit at all.
        strReturn = "AllowAll"

        Return strReturn

    End Function

    ''' <summary>
    ''' get value of AddressLink
    ''' </summary>
    ''' <param name="_objAddressLink">AddressLink</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Shared Function GetAddressLinkValue(ByVal _objAddressLink As CAddressLink) As String
        ' Mirrors GetKeyboardLinkValue check for check on a CAddressLink and produces the same
        ' four keys, so both NFC restriction settings share one set of values.
        Dim strReturn As String

        ' A disabled limit returns "AllowAll" whatever the flags are; a Nothing _objAddressLink
        ' throws NullReferenceException here, since the property is read without a check.
        If _objAddressLink.IsConnectionlimit = False Then

            strReturn = "AllowAll"

            Return strReturn

        End If

        ' Example: limit on, IsNfc True and IsBluetoothLe False gives "OnlyNfc".
        If _objAddressLink.IsNfc = True AndAlso _objAddressLink.IsBluetoothLe = False Then

            strReturn = "OnlyNfc"

            Return strReturn

        End If

        ' Example: limit on, IsNfc False and IsBluetoothLe True gives "OnlyBluetoothLE".
        If _objAddressLink.IsNfc = False AndAlso _objAddressLink.IsBluetoothLe = True Then

            strReturn = "OnlyBluetoothLE"

            Return strReturn

        End If

        ' Limit on with both flags True gives "AllowBoth".
        If _objAddressLink.IsNfc = True AndAlso _objAddressLink.IsBluetoothLe = True Then

            strReturn = "AllowBoth"

            Return strReturn

        End If

        ' Limit on with IsNfc and IsBluetoothLe both False lands here and reports "AllowAll", the
        ' same as no limit.
        strReturn = "AllowAll"

        Return strReturn

    End Function

#End Region
End Class
End Namespace
