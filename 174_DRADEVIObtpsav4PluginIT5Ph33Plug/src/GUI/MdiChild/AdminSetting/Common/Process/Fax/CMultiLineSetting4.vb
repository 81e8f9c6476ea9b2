' Static helpers drive the fourth fax line panel of the admin settings screen, which arrives as a
' plain Control and is cast to MfpMultiLineSetting4. Every public method takes a
' CConst.TypeAdminSetting value and uses a Select Case to reach one of eight child controls on
' that form. InitControl gives each child its limits, choices and input type. The read methods
' return either the child's stored value, its shown text or the child itself. GetDefaultData takes
' the same item from the device's original multi-line fax settings, so it can be set beside the
' value the form holds. A type outside the eight handled ones gives an empty string or Nothing, or
' changes nothing.
Imports DataObjects = DRADEVIO.bt.psa.v4.DataObjectV67
Imports Defs = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DefaultData = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater
Imports Utils = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
Public Class CMultiLineSetting4
    ''' <summary>
    ''' Receive-count limits are kept as text because the Max field of a define item is assigned as
    ''' a string.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

    ''' <summary>
    ''' DirectCast throws InvalidCastException for any other control type. A Nothing control passes
    ''' through as Nothing, so the caller's With block fails at its first child access.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As AdminSetting.Fax.MfpMultiLineSetting4
        Return DirectCast(objControl, AdminSetting.Fax.MfpMultiLineSetting4)
    End Function

    ''' <summary>
    ''' Returns the child's stored value through GetValue, not the text it shows, which
    ''' GetDisplayValue returns. A type that is not handled returns an empty string.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strValue As String = ""
        Dim objControlType As AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    strValue = .ctlLine4Setting.GetValue
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    strValue = .ctlFaxIdName4.GetValue
                Case CConst.TypeAdminSetting.ctlDialType4th
                    strValue = .ctlDialType4th.GetValue
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    strValue = .ctlRingPattern4th.GetValue
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    strValue = .ctlNumberOfReceive4th.GetValue
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    strValue = .ctlTimeOfReceive4th.GetValue
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    ' The sound setting is lowercased so that it has the same casing as
                    ' GetDefaultData, which lowercases the Boolean's ToString. For example, True
                    ' becomes "true" on both sides.
                    strValue = .ctlSoundEnable4th.GetValue.ToLower()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    strValue = .ctlFaxIDMulti4.GetValue
            End Select
        End With
        objControlType = Nothing
        Return strValue
    End Function

    ''' <summary>
    ''' Returns the text each child shows through GetText. It uses the same type-to-child mapping as
    ''' GetDisplayData and returns an empty string for a type that is not handled.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strValue As String = ""
        Dim objControlType As AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    strValue = .ctlLine4Setting.GetText
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    strValue = .ctlFaxIdName4.GetText
                Case CConst.TypeAdminSetting.ctlDialType4th
                    strValue = .ctlDialType4th.GetText
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    strValue = .ctlRingPattern4th.GetText
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    strValue = .ctlNumberOfReceive4th.GetText
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    strValue = .ctlTimeOfReceive4th.GetText
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    strValue = .ctlSoundEnable4th.GetText
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    strValue = .ctlFaxIDMulti4.GetText
            End Select
        End With
        objControlType = Nothing
        Return strValue
    End Function

    ''' <summary>
    ''' ctlControl starts unassigned, so the Case Else branch is what gives a defined Nothing result
    ''' for a type that is not handled.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim ctlControl As Control
        Dim objControlType As AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    ctlControl = .ctlLine4Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    ctlControl = .ctlFaxIdName4
                Case CConst.TypeAdminSetting.ctlDialType4th
                    ctlControl = .ctlDialType4th
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    ctlControl = .ctlRingPattern4th
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    ctlControl = .ctlNumberOfReceive4th
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    ctlControl = .ctlTimeOfReceive4th
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    ctlControl = .ctlSoundEnable4th
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    ctlControl = .ctlFaxIDMulti4
                Case Else
                    ctlControl = Nothing
            End Select
        End With
        objControlType = Nothing
        Return ctlControl
    End Function

    ''' <summary>
    ''' Reads from the original device settings passed in and never from the form. Most items come
    ''' straight from LineSetting or CircuitParameter4 of the fax MultiLinesSetting.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As  _
                                          DataObjects.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        Dim strValue As String = ""
        Dim objMultiLinesSetting As DataObjects.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
        With objMultiLinesSetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    strValue = .LineSetting.Line4Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    ' The Fax ID name has no direct field here. The form's child turns
                    ' FaxSender.Default4 into its value form, so this branch needs objControl to
                    ' be the MfpMultiLineSetting4 form.
                    strValue = GetControlType(objControl).ctlFaxIdName4.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4)
                Case CConst.TypeAdminSetting.ctlDialType4th
                    strValue = .CircuitParameter4.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    strValue = .CircuitParameter4.RingPattern
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    strValue = .CircuitParameter4.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    strValue = .CircuitParameter4.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    strValue = .CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff.ToString.ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    strValue = .MultiLinesFaxID4
            End Select
        End With
        objMultiLinesSetting = Nothing
        Return strValue
    End Function

    ''' <summary>
    ''' Sets only the chosen child visible and hides none, so children shown by earlier calls stay
    ''' shown.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control _
                                            , ByVal enmType As CConst.TypeAdminSetting)
        Dim objControlType As AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    .ctlLine4Setting.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    .ctlFaxIdName4.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType4th
                    .ctlDialType4th.Visible = True
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    .ctlRingPattern4th.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    .ctlNumberOfReceive4th.Visible = True
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    .ctlTimeOfReceive4th.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    .ctlSoundEnable4th.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    .ctlFaxIDMulti4.Visible = True
            End Select
        End With
        objControlType = Nothing
    End Sub

    ''' <summary>
    ''' Saving is not done per type. The whole settings object goes to the form's own GUIToObject,
    ''' which writes every child at once.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control  _
                                  , ByRef objDeviceAdminSetting As DataObjects.Device.CDeviceAdminSetting)
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' Every child gets the form's shared ToolTip1 and the parameter info. Each also gets either a
    ''' define item with its limits plus an item list or input type, or the on and off messages for
    ''' the sound switch.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control _
                                  , ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjects.CDevice)
        Dim ctlParameter As Defs.CDefineItem
        Dim objControlType As AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)

        With objControlType
            .ctlLine4Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine4Setting), Utils.CAdmin.GetLine2SettingItemList(), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The Fax ID name choices are built from the sender list in the device's current
            ' settings. This child gets no define item.
            .ctlFaxIdName4.InitControl(Nothing, Utils.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlDialType4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType4th), Utils.CAdmin.GetDialType2ndItemList(objDevice), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlRingPattern4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern4th), Utils.CAdmin.GetRingPatternItemList(), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The device is passed here so that GetDefineItem can set the receive-count Max for
            ' the device's fax market area.
            .ctlNumberOfReceive4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive4th, objDevice), GUI.UserComponent.PsaInputText.ControlType.NumberAndHyphen, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The receive time range is set after GetDefineItem returns the item, which
            ' GetDefineItem leaves unchanged for this type even when given the device. For
            ' example, a North America device allows 4 through 29, and an area not listed allows 0
            ' through 45.
            ctlParameter = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive4th, objDevice)
            Select Case objDevice.WhatIsMyFaxMarketArea
                Case DataObjects.Device.Common.CEnumDefine.FaxMarketAreaType.China
                    ctlParameter.Min = "3"
                    ctlParameter.Max = "14"
                Case DataObjects.Device.Common.CEnumDefine.FaxMarketAreaType.NorthAmerica
                    ctlParameter.Min = "4"
                    ctlParameter.Max = "29"
                Case DataObjects.Device.Common.CEnumDefine.FaxMarketAreaType.Thailand
                    ctlParameter.Min = "0"
                    ctlParameter.Max = "8"
                Case Else
                    ctlParameter.Min = "0"
                    ctlParameter.Max = "45"
            End Select
            .ctlTimeOfReceive4th.InitControl(ctlParameter, GUI.UserComponent.PsaInputText.ControlType.NumberAndHyphen, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The monitor sound child is an on/off switch labelled with the function-set and
            ' function-not-set messages rather than a define item.
            .ctlSoundEnable4th.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlFaxIDMulti4.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti4), GUI.UserComponent.PsaInputText.ControlType.FanYaString, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        End With
        objControlType = Nothing
    End Sub

    ''' <summary>
    ''' Returns define items from the default fax MultiLinesSetting. The fourth-line types map to
    ''' the LineSetting.Line2Setting, CircuitParameter and MultiLinesFaxID entries. Only the
    ''' receive-count branch reads objDevice. ctlFaxIdName4 and any other unlisted type fall to Case
    ''' Else and return Nothing.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting _
                                            , Optional ByVal objDevice As DataObjects.CDevice = Nothing) As Defs.CDefineItem

        Dim objMultiLinesSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting _
                = DefaultData.DefDevicePermanentSetting_Fax.MultiLinesSetting
        With objMultiLinesSetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    Return .LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlDialType4th
                    Return .CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    Return .CircuitParameter.RingPattern
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    ' The override happens only when a device is passed. Then Taiwan gets Max "3"
                    ' and Hong Kong gets Max "2", other areas 15. A missing device leaves Max as it
                    ' is on the item.
                    If Not objDevice Is Nothing Then
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            Case DataObjects.Device.Common.CEnumDefine.FaxMarketAreaType.Taiwan
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = "3"
                            Case DataObjects.Device.Common.CEnumDefine.FaxMarketAreaType.HongKong
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = "2"
                            Case Else
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    ' The returned item is the object whose Max was just set, so InitControl
                    ' receives the area limit along with it.
                    Return .CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    Return .CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    Return .CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return .MultiLinesFaxID
                Case Else
                    objMultiLinesSetting = Nothing
                    Return Nothing
            End Select
        End With

    End Function
End Class
End Namespace
