' Maps each fourth-line fax setting item, named by a CConst.TypeAdminSetting value, onto the
' matching child control of an MfpMultiLineSetting4 panel and onto the matching field of the
' device's multi-line fax settings. Every public member is Shared and keeps no state of its own.
' Each one casts the passed Control with GetControlType and then branches on the setting type.
' InitControl gives each child its define item, choice list or labels, tooltip and numeric limits,
' using GetDefineItem and the device's fax market area. GetDisplayData, GetDisplayValue and
' GetDefaultData return the current value, the shown text and the original value of one item,
' VisibleTargetPanel shows one child, and GUIToObject hands the writing back to the panel.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.Parameter
Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax

    ''' <summary>
    ''' Class Description
    ''' Module for initializing parameters of Distribution Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CMultiLineSetting4
        '----------------------------------------------------<Const>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        ''' <summary>
        ''' Ring-count caps applied in GetDefineItem: 3 for Korea, 2 for China and 15 for other
        ''' areas.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

        '----------------------------------------------------<Private Function>
        ''' <summary>
        '''             Get target control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpMultiLineSetting4
            ' DirectCast does no conversion, so any control that is not an MfpMultiLineSetting4 or
            ' derived from it raises InvalidCastException. Nothing passes through as Nothing, and
            ' the callers then fail on their first member access.
            GetControlType = DirectCast(objControl, MfpMultiLineSetting4)
        End Function

        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get display data
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String
            ' Starts as an empty string, so a setting type with no branch below returns "" rather
            ' than Nothing.
            Dim Return_GetDisplayData As String = ""

            Dim objTargetControl As MfpMultiLineSetting4 = GetControlType(objControl)

            ' Each branch reads GetValue, the child's stored value; GetDisplayValue reads GetText
            ' on the same children for the shown text instead.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    Return_GetDisplayData = objTargetControl.ctlLine4Setting.GetValue()

                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    Return_GetDisplayData = objTargetControl.ctlFaxIdName4.GetValue()

                Case CConst.TypeAdminSetting.ctlDialType4th
                    Return_GetDisplayData = objTargetControl.ctlDialType4th.GetValue()

                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    Return_GetDisplayData = objTargetControl.ctlRingPattern4th.GetValue()

                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    Return_GetDisplayData = objTargetControl.ctlNumberOfReceive4th.GetValue()

                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    Return_GetDisplayData = objTargetControl.ctlTimeOfReceive4th.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    ' Lower-cased so that, whatever case the child returns, the result has the
                    ' same case as GetDefaultData's lower-cased Boolean text for this item, for
                    ' example "true" rather than "True".
                    Return_GetDisplayData = objTargetControl.ctlSoundEnable4th.GetValue().ToLower()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return_GetDisplayData = objTargetControl.ctlFaxIDMulti4.GetValue()
            End Select
            ' This clears only the local reference; the panel and its children are neither
            ' disposed nor changed.
            objTargetControl = Nothing

            Return Return_GetDisplayData

        End Function


        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get display value
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String
            Dim Return_GetDisplayValue As String = ""

            Dim objTargetControl As MfpMultiLineSetting4 = GetControlType(objControl)

            ' Same branches as GetDisplayData, but each reads GetText. Unlike GetDisplayData, the
            ' sound-enable text is not lower-cased here.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    Return_GetDisplayValue = objTargetControl.ctlLine4Setting.GetText()

                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    Return_GetDisplayValue = objTargetControl.ctlFaxIdName4.GetText()

                Case CConst.TypeAdminSetting.ctlDialType4th
                    Return_GetDisplayValue = objTargetControl.ctlDialType4th.GetText()

                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    Return_GetDisplayValue = objTargetControl.ctlRingPattern4th.GetText()

                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    Return_GetDisplayValue = objTargetControl.ctlNumberOfReceive4th.GetText()

                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    Return_GetDisplayValue = objTargetControl.ctlTimeOfReceive4th.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    Return_GetDisplayValue = objTargetControl.ctlSoundEnable4th.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return_GetDisplayValue = objTargetControl.ctlFaxIDMulti4.GetText()
            End Select

            objTargetControl = Nothing

            Return Return_GetDisplayValue

        End Function

        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get target control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Control
            ' Stays Nothing for a setting type this panel does not own, so callers must check the
            ' result before using it.
            Dim Return_GetControl As Control = Nothing
            Dim objTargetControl As MfpMultiLineSetting4 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    ' The DirectCast up to Control is a widening cast that cannot fail for a child
                    ' that is set; it only gives every branch the same return type.
                    Return_GetControl = DirectCast(objTargetControl.ctlLine4Setting, Control)
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    Return_GetControl = DirectCast(objTargetControl.ctlFaxIdName4, Control)
                Case CConst.TypeAdminSetting.ctlDialType4th
                    Return_GetControl = DirectCast(objTargetControl.ctlDialType4th, Control)
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    Return_GetControl = DirectCast(objTargetControl.ctlRingPattern4th, Control)
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    Return_GetControl = DirectCast(objTargetControl.ctlNumberOfReceive4th, Control)
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    Return_GetControl = DirectCast(objTargetControl.ctlTimeOfReceive4th, Control)
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    Return_GetControl = DirectCast(objTargetControl.ctlSoundEnable4th, Control)
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return_GetControl = DirectCast(objTargetControl.ctlFaxIDMulti4, Control)
            End Select
            objTargetControl = Nothing

            Return Return_GetControl

        End Function


        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get default data
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String
            Dim Return_GetDefaultData As String = ""
            ' Values come from the original device settings, not from the panel.
            ' objOriginalDeviceAdminSetting and its PermanentSetting.Fax chain are dereferenced
            ' for every setting type, even one that falls through the Select, so none of them may
            ' be Nothing.
            Dim objAdminSetting As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    Return_GetDefaultData = objAdminSetting.LineSetting.Line4Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    ' The fax ID name default is not a plain field. The child's GetDefaultValue
                    ' resolves it from FaxSender.Default4, so this is the only branch that uses
                    ' objControl; the other branches never touch it.
                    Return_GetDefaultData = GetControlType(objControl).ctlFaxIdName4.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4)
                Case CConst.TypeAdminSetting.ctlDialType4th
                    Return_GetDefaultData = objAdminSetting.CircuitParameter4.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    Return_GetDefaultData = objAdminSetting.CircuitParameter4.RingPattern
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    Return_GetDefaultData = objAdminSetting.CircuitParameter4.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    Return_GetDefaultData = objAdminSetting.CircuitParameter4.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    ' IsEnable_OnOff is turned into text with ToString and then lower-cased, so it
                    ' lines up with the lower-cased GetDisplayData result for the same item.
                    Return_GetDefaultData = objAdminSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff.ToString().ToLower()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return_GetDefaultData = objAdminSetting.MultiLinesFaxID4
            End Select

            objAdminSetting = Nothing

            Return Return_GetDefaultData

        End Function

        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Visible target Panel
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            ' Visible is only ever set to True here; nothing in this method hides a child, and an
            ' unmatched type changes nothing.
            Dim objTargetControl As MfpMultiLineSetting4 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    objTargetControl.ctlLine4Setting.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    objTargetControl.ctlFaxIdName4.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType4th
                    objTargetControl.ctlDialType4th.Visible = True
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    objTargetControl.ctlRingPattern4th.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    objTargetControl.ctlNumberOfReceive4th.Visible = True
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    objTargetControl.ctlTimeOfReceive4th.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    objTargetControl.ctlSoundEnable4th.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    objTargetControl.ctlFaxIDMulti4.Visible = True
            End Select
            objTargetControl = Nothing

        End Sub


        '----------------------------------------------------<Sub>
        ''' <summary>
        '''             Call function GUIToObject()
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                      ByRef objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)

            ' The panel's own GUIToObject does the writing back. Because objDeviceAdminSetting is
            ' passed ByRef, the panel can replace the caller's object as well as change its
            ' fields.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub


        '----------------------------------------------------<Sub>
        ''' <summary>
        '''             Init Fax Panel
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo, _
                                      ByVal objDevice As DataObjectV62.CDevice)

            Dim objTargetControl As MfpMultiLineSetting4 = GetControlType(objControl)

            ' The fourth line's setting uses the same define item and choice list as the second
            ' line (Line2Setting and GetLine2SettingItemList). Every child in this method is given
            ' DoDispValueOnSpread.Yes and the panel's shared ToolTip1.
            objTargetControl.ctlLine4Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine4Setting), CAdmin.GetLine2SettingItemList(), objTargetControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' No define item is passed for the fax ID name. Its choices are built from the sender
            ' list in the device's current settings, so objDevice, its DeviceData and the Fax
            ' settings must not be Nothing.
            objTargetControl.ctlFaxIdName4.InitControl(Nothing, CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), objTargetControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The dial-type choices are built from the device itself through
            ' GetDialType2ndItemList.
            objTargetControl.ctlDialType4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType4th), CAdmin.GetDialType2ndItemList(objDevice), objTargetControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objTargetControl.ctlRingPattern4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern4th), CAdmin.GetRingPatternItemList(), objTargetControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Passing objDevice lets GetDefineItem set the ring-count Max from the device's market
            ' area before the item reaches the child. Without a device, that Max would be left as
            ' it already was.
            objTargetControl.ctlNumberOfReceive4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive4th, objDevice), _
                                                               UCtlAdminText.ControlType.TextNumType, _
                                                               objTargetControl.ToolTip1, _
                                                               objParameterInfo, _
                                                               CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' The receive-time range is set by market area on the item that GetDefineItem
            ' returned, before the item is handed to ctlTimeOfReceive4th below. For example, a THA
            ' device gets Min "4" and Max "29", and any area not listed gets "0" to "45". The
            ' limits are held as strings.
            Dim def_TimeOfReceive_4th As CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive4th, objDevice)
            Select Case objDevice.WhatIsMyFaxMarketArea()
                Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.TWN 'A4-0007
                    def_TimeOfReceive_4th.Min = "3"
                    def_TimeOfReceive_4th.Max = "14"
                Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.THA 'A3-0019
                    def_TimeOfReceive_4th.Min = "4"
                    def_TimeOfReceive_4th.Max = "29"
                Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.JPN
                    def_TimeOfReceive_4th.Min = "0"
                    def_TimeOfReceive_4th.Max = "8"
                Case Else
                    def_TimeOfReceive_4th.Min = "0"
                    def_TimeOfReceive_4th.Max = "45"
            End Select
            objTargetControl.ctlTimeOfReceive4th.InitControl(def_TimeOfReceive_4th, UCtlAdminText.ControlType.TextNumType, objTargetControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' The sound switch has no define item; its two labels come from MsgFuncSetting and
            ' MsgFuncNoSetting in the parameter info.
            objTargetControl.ctlSoundEnable4th.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, objTargetControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The multi-line fax ID child uses the FaxNumberNoChangeType text mode, with its
            ' limits taken from the MultiLinesFaxID define item.
            objTargetControl.ctlFaxIDMulti4.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti4), UCtlAdminText.ControlType.FaxNumberNoChangeType, _
                                                        objTargetControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objTargetControl = Nothing

        End Sub

        '----------------------------------------------------<Function>
        ''' <summary>
        '''             Get Control Component
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                              Optional ByVal objDevice As DataObjectV62.CDevice = Nothing) As CDefineItem
            ' All items come from DefDevicePermanentSetting_Fax.MultiLinesSetting. The fourth line
            ' reuses the CircuitParameter items and the Line2Setting item rather than items of its
            ' own.
            Dim objPermanentFax As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = DefDevicePermanentSetting_Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    Return objPermanentFax.LineSetting.Line2Setting

                Case CConst.TypeAdminSetting.ctlDialType4th
                    Return objPermanentFax.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    Return objPermanentFax.CircuitParameter.RingPattern

                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    ' Without a device, the Max is left unchanged. InitControl always passes a
                    ' device for this item.
                    If Not objDevice Is Nothing Then
                        ' Korea caps the ring count at 3 and China at 2. Other areas use 15.
                        Select Case objDevice.WhatIsMyFaxMarketArea()
                            ' The market area decides the cap written to Max; Min is not touched.
                            Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.KOR
                                objPermanentFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.CHN
                                objPermanentFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case Else
                                objPermanentFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If

                    Return objPermanentFax.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    Return objPermanentFax.CircuitParameter.TimeOfReceive

                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    Return objPermanentFax.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return objPermanentFax.MultiLinesFaxID
            End Select

            ' This is reached only for a type with no branch above, such as ctlFaxIdName4, which
            ' InitControl sets up with Nothing instead of a define item.
            objPermanentFax = Nothing

            Return Nothing

        End Function

    End Class

End Namespace
