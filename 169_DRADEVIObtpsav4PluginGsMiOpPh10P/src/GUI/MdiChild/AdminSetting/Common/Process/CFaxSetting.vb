' Three groups of shared helpers that let a generic admin-setting screen work with specific fax
' and network panels through one Windows.Forms.Control reference and a CConst.TypeAdminSetting
' value. Each class casts the control to its own panel type (MfpFaxSetting, MfpNetworkFaxSetting
' or MfpNetworkInfo) and uses a Select Case to pick the child control for that item. Through it
' the class reads the stored value or the shown text, returns the child, makes it visible, or
' copies the panel back into a CDeviceAdminSetting. GetDefaultData reads the same item from the
' original device settings instead of the panel. For the fax panel, InitControl sets up every
' child from definition items that GetDefineItem supplies; the receive and redial limits in those
' items depend on the device's fax market area.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' Fax panel adapter: each listed TypeAdminSetting value maps to one named child of
    ''' MfpFaxSetting. An enum value with no Case falls through, so reads return "", GetControl
    ''' returns Nothing and VisibleTargetPanel does nothing. Adding an item means adding a Case to
    ''' every method here, GetDefineItem included, and a call in InitControl.
    ''' </summary>
    Public Class CFaxSetting
        ''' <summary>
        ''' Redial limits are kept as strings because GetDefineItem assigns them straight to
        ''' NumberOfReDial.Max. Which market areas get each value is decided by the Select Case in
        ''' GetDefineItem.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
        Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
        Private Const DEF_NUMBEROFREDIAL_1 As String = "1"
        ''' <summary>
        ''' Receive limits, also strings, assigned to NumberOfReceive.Max in GetDefineItem by market
        ''' area.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

        ''' <summary>
        ''' Plain CType cast with no type check. Passing a control that is not an MfpFaxSetting
        ''' raises InvalidCastException. Nothing casts to Nothing, and callers then fail on their
        ''' first member access.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As MfpFaxSetting
            Return CType(objControl, MfpFaxSetting)
        End Function

        ''' <summary>
        ''' Returns the child control's GetValue, the stored value of the item. GetDisplayValue
        ''' returns GetText for the same item instead. An unlisted enum value leaves the result as
        ''' "".
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim objCtl As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strResult = objCtl.ctlFaxID.GetValue
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strResult = objCtl.ctlFaxIdName.GetValue
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = objCtl.ctlTtiInfo.GetValue
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = objCtl.ctlRtiInfo.GetValue
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = objCtl.ctlDialType.GetValue
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = objCtl.ctlReceiveType.GetValue
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = objCtl.ctlNumberOfReceive.GetValue
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = objCtl.ctlNumberOfRedial.GetValue
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = objCtl.ctlIntervalOfRedial.GetValue
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strResult = objCtl.ctlAutoCircuitChange.GetValue
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strResult = objCtl.ctlAnsweringDevice.GetValue
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = objCtl.ctlSoundEnable.GetValue
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = objCtl.ctlSoundVolume.GetValue
            End Select
            ' Only clears the local reference. The panel itself is untouched and stays owned by
            ' the caller.
            objCtl = Nothing
            Return strResult
        End Function
        ''' <summary>
        ''' Same dispatch as GetDisplayData, but returns each child's GetText, the text it displays,
        ''' rather than its stored value. The Case list must stay matched with GetDisplayData and
        ''' GetControl, or an item will read differently through each method.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim objCtl As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlFaxID
                    strResult = objCtl.ctlFaxID.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strResult = objCtl.ctlFaxIdName.GetText()

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = objCtl.ctlTtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = objCtl.ctlRtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = objCtl.ctlDialType.GetText()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = objCtl.ctlReceiveType.GetText()

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = objCtl.ctlNumberOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = objCtl.ctlNumberOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = objCtl.ctlIntervalOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strResult = objCtl.ctlAutoCircuitChange.GetText()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strResult = objCtl.ctlAnsweringDevice.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = objCtl.ctlSoundEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = objCtl.ctlSoundVolume.GetText()

            End Select
            objCtl = Nothing
            Return strResult
        End Function

        ''' <summary>
        ''' Returns the child control itself so the caller can work on it directly. Each matched
        ''' Case returns at once. An enum value with no Case reaches the final Return Nothing, so
        ''' callers must check for Nothing.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control
            Dim objCtl As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objCtl.ctlFaxID

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objCtl.ctlFaxIdName

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objCtl.ctlTtiInfo
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objCtl.ctlRtiInfo
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objCtl.ctlDialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objCtl.ctlReceiveType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return objCtl.ctlNumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objCtl.ctlNumberOfRedial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objCtl.ctlIntervalOfRedial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objCtl.ctlAutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objCtl.ctlAnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objCtl.ctlSoundEnable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objCtl.ctlSoundVolume
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Produces the baseline value of an item from
        ''' objOriginalDeviceAdminSetting.PermanentSetting.Fax, not from what is on screen. For most
        ''' items objControl is not touched. The fax ID name and auto circuit change items still
        ''' need it, so it must be a valid MfpFaxSetting whenever those items are asked for.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String
            Dim strResult As String = ""
            Dim objTarget As CPermanentFax = objOriginalDeviceAdminSetting.PermanentSetting.Fax
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlFaxID
                    strResult = objTarget.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    ' The name has no field read from objTarget here. The value comes from the
                    ' panel's own ctlFaxIdName.GetOriginalValue, so the result depends on what
                    ' that control recorded as its original value.
                    strResult = GetControlType(objControl).ctlFaxIdName.GetOriginalValue

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = objTarget.Information.Tti
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = objTarget.Information.Rti
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = objTarget.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = objTarget.CircuitParameter.ReceiveType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = objTarget.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = objTarget.CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = objTarget.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    ' The auto-change item spans three device fields: the auto circuit change
                    ' flag, the outer telephone sound flag and the outer telephone call time. The
                    ' panel's CreateValueList packs them into one string, so this default uses the
                    ' same packing code as the control that owns the item.
                    With objTarget.CircuitParameter
                        strResult = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList(.IsAutoCircuitChange, .OuterTelephone.IsSound, .OuterTelephone.CallTime)
                    End With
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    ' Converted with ToString, so the text matches the field type's own string
                    ' form rather than a value supplied by the control.
                    strResult = objTarget.CircuitParameter.IsAnsweringDevice.ToString
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = objTarget.CircuitParameter.CircuitMonitorSound.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = objTarget.CircuitParameter.CircuitMonitorSound.Volume

            End Select
            ' Drops only the local reference to the fax settings object; the settings object
            ' passed in is not changed.
            objTarget = Nothing
            Return strResult

        End Function
        ''' <summary>
        ''' Sets Visible = True on the one child that matches the item. It never sets any child to
        ''' False, so other children keep whatever visibility they already had. An unlisted enum
        ''' value changes nothing.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objCtl As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    objCtl.ctlFaxID.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    objCtl.ctlFaxIdName.Visible = True
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    objCtl.ctlTtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    objCtl.ctlRtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType
                    objCtl.ctlDialType.Visible = True
                Case CConst.TypeAdminSetting.ctlReceiveType
                    objCtl.ctlReceiveType.Visible = True

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    objCtl.ctlNumberOfReceive.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    objCtl.ctlNumberOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    objCtl.ctlIntervalOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    objCtl.ctlAutoCircuitChange.Visible = True
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    objCtl.ctlAnsweringDevice.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    objCtl.ctlSoundEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    objCtl.ctlSoundVolume.Visible = True
            End Select
            objCtl = Nothing
        End Sub

        ''' <summary>
        ''' Delegates entirely to the panel's own GUIToObject. The CDeviceAdminSetting is passed on
        ''' ByRef, so whatever that method does to the reference reaches the caller.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Configures every child of the fax panel in a fixed sequence, and all of them share
        ''' ToolTip1 and objParameterInfo. Most children get a definition item from GetDefineItem.
        ''' objDevice is used for the dial type item list and for the receive and redial count
        ''' limits, so it should be the device the panel is showing.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
            Dim objCtl As MfpFaxSetting = GetControlType(objControl)
            ' Fax ID is an editable text box of type FaxIdText, and its value is shown on the
            ' spread.
            objCtl.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID),
                                                      PsaInputText.ControlType.FaxIdText,
                                                          objCtl.ToolTip1, objParameterInfo,
                                                          CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)


            ' The name control takes no definition item or input type; only the tooltip, parameter
            ' info and spread flag are passed.
            objCtl.ctlFaxIdName.InitControl(objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' TTI and RTI are list controls whose choices come from CAdmin. Unlike the dial type
            ' list, these lists are built without the device.
            objCtl.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), CAdmin.GetTtiInfoItemList, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), CAdmin.GetRtiInfoItemList, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The dial type choices are built from objDevice, so different devices can offer
            ' different dial types.
            objCtl.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), CAdmin.GetDialTypeItemList(objDevice), objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), CAdmin.GetReceiveTypeItemList, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' objDevice is passed so GetDefineItem can set the item's Max by market area before
            ' the control receives the item. For a Japan-area device the item arrives with Max
            ' "3".
            objCtl.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice),
                                                          PsaInputText.ControlType.NumberText,
                                                          objCtl.ToolTip1, objParameterInfo,
                                                          CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' Same as the receive count: the redial item gets its market-area Max first, for
            ' example "1" for a Taiwan-area device.
            objCtl.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice),
                                                          PsaInputText.ControlType.NumberText,
                                                         objCtl.ToolTip1, objParameterInfo,
                                                          CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The redial interval item gets no device, so GetDefineItem returns it without
            ' changing any limit.
            objCtl.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial),
                                                          PsaInputText.ControlType.NumberText,
                                                          objCtl.ToolTip1, objParameterInfo,
                                                          CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange),
                                                         objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Answering device and monitor sound enable are on/off controls. Both are given the on
            ' and off message texts from objParameterInfo rather than a definition item.
            objCtl.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage,
                                                          objParameterInfo.ManageOffMessage,
                                                          objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage,
                                                          objParameterInfo.ManageOffMessage,
                                                          objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Monitor sound volume is an editable number text box, set up the same way as the
            ' redial interval.
            objCtl.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume),
                                                          PsaInputText.ControlType.NumberText,
                                                          objCtl.ToolTip1, objParameterInfo,
                                                          CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objCtl = Nothing
        End Sub

        '---
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As CDefineItem
            ' Returns the definition item for one fax setting from DefDevicePermanentSetting_Fax,
            ' or Nothing for an unlisted enum value. For the receive and redial counts it writes
            ' Max on that item itself before returning it. The limit the item carries therefore
            ' depends on the device passed in, or stays as it was when no device is given.
            With DefDevicePermanentSetting_Fax
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlFaxID
                        Return .FaxID.ID

                    Case CConst.TypeAdminSetting.ctlFaxIdName
                        ' The fax ID name maps to the sender info entry's Name definition.
                        Return .FaxSender.FaxSenderInfoList.FaxSenderInfo.Name

                    Case CConst.TypeAdminSetting.ctlTtiInfo
                        Return .Information.Tti
                    Case CConst.TypeAdminSetting.ctlRtiInfo
                        Return .Information.Rti
                    Case CConst.TypeAdminSetting.ctlDialType
                        Return .CircuitParameter.DialType
                    Case CConst.TypeAdminSetting.ctlReceiveType
                        Return .CircuitParameter.ReceiveType

                    Case CConst.TypeAdminSetting.ctlNumberOfReceive
                        ' Without a device, Max is not written, so the item keeps whatever Max it
                        ' already holds.
                        If Not objDevice Is Nothing Then
                            ' Worked case: a Korea-area device makes Max "2", a Japan-area device
                            ' makes it "3", and an area in neither Case, for example South Africa,
                            ' makes it "15".
                            Select Case objDevice.WhatIsMyFaxMarketArea
                                Case CEnumDefine.FaxMarketAreaType.Japan
                                    ' Max is set as a string. Japan gets "3", Korea gets "2" and
                                    ' any other market area "15".
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                                Case CEnumDefine.FaxMarketAreaType.Korea
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                                Case Else
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                            End Select
                        End If
                        Return .CircuitParameter.NumberOfReceive
                    Case CConst.TypeAdminSetting.ctlNumberOfRedial
                        ' A missing device leaves Max untouched; an unlisted market area gets "7".
                        If Not objDevice Is Nothing Then
                            ' Worked case: a Korea-area device makes Max "2" here, as in the
                            ' receive count above. A Japan-area device also gets "2", though its
                            ' receive count limit is "3". A Taiwan-area device gets "1".
                            Select Case objDevice.WhatIsMyFaxMarketArea
                                ' The areas split into two groups. One group gets a redial maximum
                                ' of "2" and the other gets "1". Any other market area gets "7".
                                Case CEnumDefine.FaxMarketAreaType.UnitedStatesEurope, _
                                        CEnumDefine.FaxMarketAreaType.Korea,
                                        CEnumDefine.FaxMarketAreaType.Japan
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2
                                Case CEnumDefine.FaxMarketAreaType.Usa,
                                        CEnumDefine.FaxMarketAreaType.China,
                                        CEnumDefine.FaxMarketAreaType.SouthAfrica,
                                        CEnumDefine.FaxMarketAreaType.Taiwan
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1
                                Case Else
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7
                            End Select
                        End If
                        ' The same item object is returned, whether or not Max was just rewritten.
                        Return .CircuitParameter.NumberOfReDial
                    Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                        ' The remaining items are returned as they are, with no device-dependent
                        ' changes.
                        Return .CircuitParameter.IntervalOfReDial
                    Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                        Return .CircuitParameter.AutoCircuitChange
                    Case CConst.TypeAdminSetting.ctlAnsweringDevice
                        Return .CircuitParameter.AnsweringDevice

                    Case CConst.TypeAdminSetting.ctlSoundEnable
                        Return .CircuitParameter.CircuitMonitorSound.Enable
                    Case CConst.TypeAdminSetting.ctlSoundVolume
                        Return .CircuitParameter.CircuitMonitorSound.Volume
                End Select
            End With
            ' Reached only when no Case matched, so the caller receives Nothing.
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the network fax panel, MfpNetworkFaxSetting, which handles a single item,
    ''' ctlNetworkFax. Any other TypeAdminSetting value falls through to "" or Nothing, or produces
    ''' no action.
    ''' </summary>
    Public Class CNetworkFaxSetting
        ''' <summary>
        ''' Direct CType cast; a control of any other type raises InvalidCastException.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As MfpNetworkFaxSetting
            Return CType(objControl, MfpNetworkFaxSetting)
        End Function

        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control
            Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    ' Returns from inside the Select, so the cleanup line below runs only when the
                    ' item did not match.
                    Return objCtl.ctlNetworkFax
            End Select
            objCtl = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the network fax type from the original device settings. objControl is not used and
        ''' no cast is made, so any control, or Nothing, is accepted here.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String
            Dim strResult As String = ""
            With objOriginalDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlNetworkFax
                        strResult = .NetworkFaxSetting.TypeInfo
                End Select
            End With
            Return strResult
        End Function

        ''' <summary>
        ''' Has no Select at all and returns Nothing for every input.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the network fax control's stored value through GetValue, or "" for any other
        ''' item.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    strResult = objCtl.ctlNetworkFax.GetValue

            End Select
            objCtl = Nothing
            Return strResult
        End Function

        ''' <summary>
        ''' Returns the network fax control's displayed text through GetText, or "" for any other
        ''' item.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    strResult = objCtl.ctlNetworkFax.GetText

            End Select
            objCtl = Nothing
            Return strResult
        End Function


        ''' <summary>
        ''' Hands the copy from screen to object to the panel's own GUIToObject, passing the
        ''' settings object on ByRef.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' The body is empty, so calling this performs no setup on the network fax panel.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
        End Sub

        ''' <summary>
        ''' Shows only the network fax control and never hides it or anything else.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objCtl As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    objCtl.ctlNetworkFax.Visible = True
            End Select
            objCtl = Nothing
        End Sub
    End Class


    ''' <summary>
    ''' Adapter for MfpNetworkInfo with the same method set as the other two classes. Every Select
    ''' Case here is empty, so reads return "", GetControl returns Nothing and the other members
    ''' change nothing. Most members still cast objControl first, so a control of the wrong type
    ''' still raises InvalidCastException.
    ''' </summary>
    Public Class CNetworkInfo
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As MfpNetworkInfo
            Return CType(objControl, MfpNetworkInfo)
        End Function

        ''' <summary>
        ''' The cast runs although no Case uses it, so a wrong control type still fails here before
        ''' "" is returned.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objCtl = Nothing
            Return strResult
        End Function
        ''' <summary>
        ''' Like GetDisplayData, this always returns "" after a cast that can still throw.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objCtl = Nothing
            Return strResult
        End Function

        ''' <summary>
        ''' Always returns Nothing, after a cast that can still throw.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control
            Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objCtl = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' No cast and no field read, so this returns "" for any input. A null settings object does
        ''' not fail either, because the With block reads no member.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String
            Dim strResult As String = ""
            With objOriginalDeviceAdminSetting
                Select Case enmType
                End Select
            End With
            Return strResult
        End Function

        ''' <summary>
        ''' Only the cast has any effect; no control is made visible.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objCtl = Nothing
        End Sub

        ''' <summary>
        ''' The body is empty, so nothing is copied from the panel into the settings object.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Casts and then discards the result, so the only effect is an exception for a control of
        ''' the wrong type.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            Dim objCtl As MfpNetworkInfo = GetControlType(objControl)
            objCtl = Nothing
        End Sub

        ''' <summary>
        ''' The Select has no cases, so Nothing is returned for every enum value.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Select Case enmType
            End Select
            Return Nothing
        End Function
    End Class
End Namespace
