' Maps each fax admin-setting type in CConst.TypeAdminSetting to one child control of an
' MfpFaxSetting panel, so shared callers can read, locate, show and set up fax inputs without
' knowing the panel's layout. Most public methods first cast the passed Control with
' GetControlType, then use a Select Case on the setting type to pick the matching child. Current
' values come from the children through GetValue or GetText. Baseline values come from the
' original device's permanent fax settings through GetDefaultData. Edited values are written back
' by the panel's own GUIToObject. InitControl configures every child from GetDefineItem, whose
' receive and redial maxima depend on the device's fax market area.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' Holds no instance state: every member is Shared and works only on the panel, device objects
    ''' and define items passed in or fetched.
    ''' </summary>
    Public Class CFaxSetting

#Region "Const"
        ''' <summary>
        ''' Upper limits for the redial count, kept as strings and assigned to the define item's Max
        ''' by GetDefineItem according to the fax market area.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
        Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
        Private Const DEF_NUMBEROFREDIAL_1 As String = "1"

        ''' <summary>
        ''' Upper limits for the receive count, assigned to the define item's Max in the same way as
        ''' the redial limits above.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"
#End Region

        ''' <summary>
        ''' CType throws InvalidCastException when the control is not an MfpFaxSetting. A Nothing
        ''' control passes the cast and fails at the first member access in the caller.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
            Return CType(objControl, MfpFaxSetting)
        End Function

        ''' <summary>
        ''' Returns the stored value of the child chosen by enmType, read with GetValue. A setting
        ''' type with no Case here returns the empty string that str starts with.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                ByVal enmType As CConst.TypeAdminSetting) As String

            Dim str As String = ""
            Dim objTargetControlType As MfpFaxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    str = objTargetControlType.ctlFaxID.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    str = objTargetControlType.ctlFaxIdName.GetValue()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    str = objTargetControlType.ctlTtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    str = objTargetControlType.ctlRtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType
                    str = objTargetControlType.ctlDialType.GetValue()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    str = objTargetControlType.ctlReceiveType.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    str = objTargetControlType.ctlNumberOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    str = objTargetControlType.ctlNumberOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    str = objTargetControlType.ctlIntervalOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    str = objTargetControlType.ctlAutoCircuitChange.GetValue()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    str = objTargetControlType.ctlAnsweringDevice.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    str = objTargetControlType.ctlSoundEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    str = objTargetControlType.ctlSoundVolume.GetValue()
            End Select
            objTargetControlType = Nothing
            Return str
        End Function

        ''' <summary>
        ''' Same dispatch as GetDisplayData, but reads each child with GetText instead of GetValue.
        ''' Callers that need both the shown text and the stored value call the two methods with the
        ''' same arguments. Unlisted types return the initial empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                ByVal enmType As CConst.TypeAdminSetting) As String

            Dim str As String = ""
            Dim objTargetControlType As MfpFaxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    str = objTargetControlType.ctlFaxID.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    str = objTargetControlType.ctlFaxIdName.GetText()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    str = objTargetControlType.ctlTtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    str = objTargetControlType.ctlRtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlDialType
                    str = objTargetControlType.ctlDialType.GetText()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    str = objTargetControlType.ctlReceiveType.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    str = objTargetControlType.ctlNumberOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    str = objTargetControlType.ctlNumberOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    str = objTargetControlType.ctlIntervalOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    str = objTargetControlType.ctlAutoCircuitChange.GetText()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    str = objTargetControlType.ctlAnsweringDevice.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    str = objTargetControlType.ctlSoundEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    str = objTargetControlType.ctlSoundVolume.GetText()
            End Select
            objTargetControlType = Nothing
            Return str
        End Function

        ''' <summary>
        ''' Returns the child control for enmType, or Nothing for any type this panel does not hold.
        ''' Callers must handle Nothing before using the result.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

            Dim objTargetControlType As MfpFaxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objTargetControlType.ctlFaxID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objTargetControlType.ctlFaxIdName
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objTargetControlType.ctlTtiInfo
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objTargetControlType.ctlRtiInfo
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objTargetControlType.ctlDialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objTargetControlType.ctlReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return objTargetControlType.ctlNumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objTargetControlType.ctlNumberOfRedial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objTargetControlType.ctlIntervalOfRedial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objTargetControlType.ctlAutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objTargetControlType.ctlAnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objTargetControlType.ctlSoundEnable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objTargetControlType.ctlSoundVolume
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Builds the baseline value for one setting from the original device data, giving a string
        ''' that can be set against GetDisplayData's current value for the same type. Most cases
        ''' read CPermanentFax fields directly. Fax ID name and auto circuit change go through the
        ''' panel's own controls. Unlisted types return the initial empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                ByVal enmType As CConst.TypeAdminSetting, _
                                ByVal objControl As Control) As String


            Dim str As String = ""
            ' Read before the Select, so a missing PermanentSetting or Fax throws for every
            ' setting type, even those that never use it.
            Dim objPermanentFax As Permanent.CPermanentFax = objOriginalDeviceAdminSetting.PermanentSetting.Fax

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    str = objPermanentFax.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    ' Only this case and the auto circuit change case use objControl, so only they
                    ' need it to be an MfpFaxSetting. The name comes from the control's own
                    ' original value rather than from CPermanentFax.
                    str = GetControlType(objControl).ctlFaxIdName.GetOriginalValue()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    str = objPermanentFax.Information.Tti
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    str = objPermanentFax.Information.Rti
                Case CConst.TypeAdminSetting.ctlDialType
                    str = objPermanentFax.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    str = objPermanentFax.CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    str = objPermanentFax.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    str = objPermanentFax.CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    str = objPermanentFax.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Dim objCircuitParameter As Permanent.Parameter.CCircuitParameter = objPermanentFax.CircuitParameter
                    ' Three device fields (the auto change flag, the outer telephone sound flag
                    ' and the call time) are folded into one string by the control's
                    ' CreateValueList. This gives a single default for a control that edits all
                    ' three at once.
                    str = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList( _
                             objCircuitParameter.IsAutoCircuitChange, _
                             objCircuitParameter.OuterTelephone.IsSound, _
                             objCircuitParameter.OuterTelephone.CallTime)
                    objCircuitParameter = Nothing
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    ' Boolean.ToString gives "True" or "False", so the on/off controls' GetValue
                    ' output is what gets set against this text.
                    str = objPermanentFax.CircuitParameter.IsAnsweringDevice.ToString()

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    str = objPermanentFax.CircuitParameter.CircuitMonitorSound.IsEnable.ToString()

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    str = objPermanentFax.CircuitParameter.CircuitMonitorSound.Volume
            End Select

            objPermanentFax = Nothing
            Return str
        End Function

        ''' <summary>
        ''' Only ever sets the chosen child's Visible to True. It never hides the other children, so
        ''' hiding them before this call is up to the caller.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

            Dim objTargetControlType As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    objTargetControlType.ctlFaxID.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    objTargetControlType.ctlFaxIdName.Visible = True
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    objTargetControlType.ctlTtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    objTargetControlType.ctlRtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType
                    objTargetControlType.ctlDialType.Visible = True
                Case CConst.TypeAdminSetting.ctlReceiveType
                    objTargetControlType.ctlReceiveType.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    objTargetControlType.ctlNumberOfReceive.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    objTargetControlType.ctlNumberOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    objTargetControlType.ctlIntervalOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    objTargetControlType.ctlAutoCircuitChange.Visible = True
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    objTargetControlType.ctlAnsweringDevice.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    objTargetControlType.ctlSoundEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    objTargetControlType.ctlSoundVolume.Visible = True
            End Select
            objTargetControlType = Nothing
        End Sub

        ''' <summary>
        ''' Delegates entirely to the panel's GUIToObject and passes the caller's reference through,
        ''' so the panel may fill in or replace the CDeviceAdminSetting.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            Dim objTargetControlType As MfpFaxSetting = GetControlType(objControl)
            objTargetControlType.GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Configures every fax child with its define item or item list, the panel's shared
        ''' ToolTip1 and objParameterInfo. Each child is also told to show its value on the spread.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                         ByVal objParameterInfo As CParameterInfo, _
                         ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice)

            Dim objTargetControlType As MfpFaxSetting = GetControlType(objControl)

            ' The fax ID uses the plain Number input type, while the count, interval and volume
            ' inputs below use NumberSpin.
            objTargetControlType.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), _
                                    GUI.UserComponent.PsaInputText.ControlType.Number, _
                                    objTargetControlType.ToolTip1, _
                                    objParameterInfo, CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ' The fax ID name control takes no define item and no item list, only the tooltip and
            ' parameter info.
            objTargetControlType.ctlFaxIdName.InitControl(objTargetControlType.ToolTip1, _
                                        objParameterInfo, _
                                        CConst.DoDispValueOnSpread.Yes)

            objTargetControlType.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), _
                                      CAdmin.GetTtiInfoItemList, _
                                      objTargetControlType.ToolTip1, _
                                      objParameterInfo, _
                                      CConst.DoDispValueOnSpread.Yes)

            objTargetControlType.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), _
                                      CAdmin.GetRtiInfoItemList, _
                                      objTargetControlType.ToolTip1, _
                                      objParameterInfo, _
                                      CConst.DoDispValueOnSpread.Yes)

            ' The dial type choices are built per device, unlike the fixed TTI, RTI and receive
            ' type lists from CAdmin.
            objTargetControlType.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), _
                                       CAdmin.GetDialTypeItemList(objDevice), _
                                       objTargetControlType.ToolTip1, _
                                       objParameterInfo, _
                                       CConst.DoDispValueOnSpread.Yes)

            objTargetControlType.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), _
                                          CAdmin.GetReceiveTypeItemList, _
                                          objTargetControlType.ToolTip1, _
                                          objParameterInfo, _
                                          CConst.DoDispValueOnSpread.Yes)

            ' objDevice is passed only here and for the redial count, so only these two limits
            ' follow the fax market area. For example, a Canada device gets a receive maximum of
            ' "3".
            objTargetControlType.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), _
                                              GUI.UserComponent.PsaInputText.ControlType.NumberSpin, _
                                              objTargetControlType.ToolTip1, _
                                              objParameterInfo, _
                                              CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objTargetControlType.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), _
                                              GUI.UserComponent.PsaInputText.ControlType.NumberSpin, _
                                              objTargetControlType.ToolTip1, _
                                              objParameterInfo, _
                                              CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' No device is passed here, so GetDefineItem returns the interval define item without
            ' changing its Max.
            objTargetControlType.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), _
                                               GUI.UserComponent.PsaInputText.ControlType.NumberSpin, _
                                               objTargetControlType.ToolTip1, _
                                               objParameterInfo, _
                                               CConst.IsReadOnly.No, _
                                               CConst.DoDispValueOnSpread.Yes)

            objTargetControlType.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), _
                                            objTargetControlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The answering device and monitor sound switches take their on/off captions from
            ' objParameterInfo rather than from a define item.
            objTargetControlType.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, _
                                                              objParameterInfo.ManageOffMessage, _
                                                              objTargetControlType.ToolTip1, _
                                                              objParameterInfo, _
                                                              CConst.DoDispValueOnSpread.Yes)

            objTargetControlType.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, _
                                                          objParameterInfo.ManageOffMessage, _
                                                          objTargetControlType.ToolTip1, _
                                                          objParameterInfo, _
                                                          CConst.DoDispValueOnSpread.Yes)

            objTargetControlType.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), _
                                          GUI.UserComponent.PsaInputText.ControlType.NumberSpin, _
                                          objTargetControlType.ToolTip1, _
                                          objParameterInfo, _
                                          CConst.IsReadOnly.No, _
                                          CConst.DoDispValueOnSpread.Yes)
            objTargetControlType = Nothing
        End Sub

        ''' <summary>
        ''' Looks up the define item (limits and rules) for one fax setting on the fax define object
        ''' from Validater. For receive and redial counts it first overwrites Max by the device's
        ''' fax market area. The result goes to each child's InitControl. Unlisted types return
        ''' Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                               Optional ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice = Nothing) As CDefineItem

            ' The receive and redial cases write Max onto this object itself and then return parts
            ' of it, so the returned item carries the limit set just before.
            Dim objDefine As Objects.DevicePermanentSetting.CFax = Validater.DefDevicePermanentSetting_Fax

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objDefine.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objDefine.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objDefine.Information.Tti
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objDefine.Information.Rti
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objDefine.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objDefine.CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    ' Example: a device in the Canada area gets a maximum of "3" and one in Saudi
                    ' Arabia "2". Other areas get "15".
                    If objDevice IsNot Nothing Then
                        Select Case objDevice.WhatIsMyFaxMarketArea()
                            Case CEnumDefine.FaxMarketAreaType.Canada
                                objDefine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case CEnumDefine.FaxMarketAreaType.SaudiArabia
                                objDefine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case Else
                                objDefine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    Return objDefine.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    ' Canada, Saudi Arabia and North European devices get at most "2" redials.
                    ' Kirgizstan, Middle European, Sweden and Switzerland get "1". Other areas get
                    ' "7".
                    If objDevice IsNot Nothing Then
                        ' Two lists of market areas share the lower limits. An area in neither
                        ' list falls to Case Else and gets "7".
                        Select Case objDevice.WhatIsMyFaxMarketArea()
                            Case CEnumDefine.FaxMarketAreaType.Canada, _
                                 CEnumDefine.FaxMarketAreaType.SaudiArabia, _
                                 CEnumDefine.FaxMarketAreaType.NorthEuropean
                                objDefine.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2
                            Case CEnumDefine.FaxMarketAreaType.Kirgizstan, _
                                 CEnumDefine.FaxMarketAreaType.MiddleEuropean, _
                                 CEnumDefine.FaxMarketAreaType.Sweden, _
                                 CEnumDefine.FaxMarketAreaType.Switzerland
                                objDefine.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1
                            Case Else
                                objDefine.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7
                        End Select
                    End If
                    Return objDefine.CircuitParameter.NumberOfReDial


                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objDefine.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objDefine.CircuitParameter.AutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objDefine.CircuitParameter.AnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objDefine.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objDefine.CircuitParameter.CircuitMonitorSound.Volume
            End Select
            ' Reached only when enmType matches no Case above, so the caller gets Nothing.
            objDefine = Nothing
            Return Nothing
        End Function

    End Class
End Namespace
