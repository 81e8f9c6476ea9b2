Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax

    Public Class CMultiLineSetting

#Region " Const "
        ''' <summary>
        ''' Upper limits for the ring count, kept as strings because they are assigned to the
        ''' definition item's Max. GetDefineItem picks one according to the market area.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"
#End Region

#Region " DataMember "
#End Region

#Region " Common Method "

        ''' <summary>
        ''' DirectCast raises InvalidCastException for any other control type. A Nothing control
        ''' passes the cast and fails at the first member access.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpMultiLineSetting
            Return DirectCast(objControl, MfpMultiLineSetting)
        End Function

        ''' <summary>
        ''' Returns the chosen child's GetValue result, or the empty string for any other setting.
        ''' The sound setting is lower-cased here, as its stored value is in GetDefaultData, so both
        ''' forms come out in lower case.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            GetDisplayData = ""
            Dim objPanel As MfpMultiLineSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    GetDisplayData = objPanel.ctlLine2Setting.GetValue
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    GetDisplayData = objPanel.ctlDialType2nd.GetValue
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    GetDisplayData = objPanel.ctlNumberOfReceive2nd.GetValue
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    GetDisplayData = objPanel.ctlSoundEnable2nd.GetValue.ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    GetDisplayData = objPanel.ctlFaxIDMulti.GetValue
            End Select
            objPanel = Nothing
        End Function

        ''' <summary>
        ''' Same five cases as GetDisplayData, but it reads GetText. The sound setting is not
        ''' lower-cased here, so its text is returned as the control gives it.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            GetDisplayValue = ""
            Dim objPanel As MfpMultiLineSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    GetDisplayValue = objPanel.ctlLine2Setting.GetText
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    GetDisplayValue = objPanel.ctlDialType2nd.GetText
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    GetDisplayValue = objPanel.ctlNumberOfReceive2nd.GetText
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    GetDisplayValue = objPanel.ctlSoundEnable2nd.GetText
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    GetDisplayValue = objPanel.ctlFaxIDMulti.GetText
            End Select
            objPanel = Nothing
        End Function

        ''' <summary>
        ''' Returns the child for the setting. Any setting outside the five cases gets Nothing,
        ''' since each Case returns before the end.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objPanel As MfpMultiLineSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    Return objPanel.ctlLine2Setting
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    Return objPanel.ctlDialType2nd
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    Return objPanel.ctlNumberOfReceive2nd
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    Return objPanel.ctlSoundEnable2nd
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    Return objPanel.ctlFaxIDMulti
            End Select
            objPanel = Nothing
            Return Nothing
        End Function

        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                   ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String

            GetDefaultData = ""
            Dim objSetting As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    GetDefaultData = objSetting.LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    GetDefaultData = objSetting.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    GetDefaultData = objSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' Lower-cased to match the form GetDisplayData returns for the same setting.
                    GetDefaultData = objSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    GetDefaultData = objSetting.MultiLinesFaxID
            End Select
            objSetting = Nothing

        End Function

        ''' <summary>
        ''' Only makes the chosen child visible; none is hidden, so children shown by earlier calls
        ''' remain visible.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objPanel As MfpMultiLineSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    objPanel.ctlLine2Setting.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    objPanel.ctlDialType2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    objPanel.ctlNumberOfReceive2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    objPanel.ctlSoundEnable2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    objPanel.ctlFaxIDMulti.Visible = True
            End Select
            objPanel = Nothing
        End Sub

        ''' <summary>
        ''' The panel's own GUIToObject does all the writing. ByRef lets it replace the caller's
        ''' object as well as fill it.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objPanel As MfpMultiLineSetting = GetControlType(objControl)
            objPanel.GUIToObject(objDeviceAdminSetting)
        End Sub

        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)

            Dim objPanel As MfpMultiLineSetting = GetControlType(objControl)

            objPanel.ctlLine2Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine2Setting), _
                 Utility.CAdmin.GetLine2SettingItemList, _
                objPanel.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            objPanel.ctlDialType2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType2nd), _
                 Utility.CAdmin.GetDialType2ndItemList(objDevice), _
                 objPanel.ToolTip1, _
                 objParameterInfo, _
                 CConst.DoDispValueOnSpread.Yes)

            ' The only GetDefineItem call that passes the device, so the ring count is the only
            ' item whose limit depends on the market area.
            objPanel.ctlNumberOfReceive2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive2nd, objDevice), _
                PsaInputText.ControlType.Number, _
                objPanel.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objPanel.ctlSoundEnable2nd.InitControl( _
                objParameterInfo.MsgFuncSetting, _
                objParameterInfo.MsgFuncNoSetting, _
                objPanel.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            objPanel.ctlFaxIDMulti.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti), _
                PsaInputText.ControlType.Ascii, _
                objPanel.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objPanel = Nothing
        End Sub

        ''' <summary>
        ''' Returns the definition item for a setting from
        ''' Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting, or Nothing for any other
        ''' setting. objDevice is optional and is read only for the ring count.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As Defines.Parameter.CDefineItem

            Dim objSetting As DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    Return objSetting.LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    Return objSetting.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    'CFAX-010 Singapore OEM
                    If objDevice IsNot Nothing Then
                        ' Hong Kong caps the ring count at 3 and Singapore at 2. Any other area
                        ' sets Max back to 15; a Nothing device leaves Max as the item already
                        ' has it.
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            Case DataObjectV345.Device.Common.CEnumDefine.FaxMarketAreaType.HongKong
                                objSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case DataObjectV345.Device.Common.CEnumDefine.FaxMarketAreaType.Singapore
                                objSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case Else
                                objSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select

                    End If
                    ' Read after the area Select, so the returned item carries any Max just
                    ' written, for example "2" for a Singapore device.
                    Return objSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    Return objSetting.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    Return objSetting.MultiLinesFaxID
            End Select
            ' Reached only when no Case matched, since each Case returns.
            objSetting = Nothing
            Return Nothing
        End Function
#End Region

    End Class

End Namespace
