' Maps each third-line fax admin setting type to its input control on an MfpMultiLineSetting3
' panel, and reads, shows, initialises or saves that control's value. Every public method except
' GUIToObject switches on a TypeAdminSetting value across the same eight setting types; an
' unlisted type yields an empty string, Nothing or no action. Each method other than
' GetDefaultData first casts the passed parent control through GetControlType, while
' GetDefaultData casts only for the fax ID name. InitControl has to run before the readers,
' because it gives each child control its definition item, choice list and tooltip, which
' GetDefineItem supplies with market-area limits applied. GetDefaultData reads the device's
' original admin setting rather than the panel, and GUIToObject hands the whole panel's values
' back to the setting object.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device


Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
Public Class CMultiLineSetting3

#Region "Define Constants"

    ''' <summary>
    ''' Kept as strings because they are assigned straight to CDefineItem.Min and Max. GetDefineItem
    ''' uses 15, 3 and 2 as the number-of-receive Max, and InitControl also reuses the 3 as the
    ''' Europe Min for time of receive.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"


#End Region

#Region "Private Methods"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Chuyen sang kieu cua control 
    ''' </summary>
    ''' -----------------------------------------------------------------------------

    Private Shared Function GetControlType(ByVal objControl As Control) As MfpMultiLineSetting3
        ' CType throws InvalidCastException when objControl is not an MfpMultiLineSetting3, so
        ' callers must pass that panel. A Nothing argument casts to Nothing and then fails on the
        ' first member access in the caller.
        Return CType(objControl, MfpMultiLineSetting3)
    End Function

#End Region

#Region "Friend Methods"

    ''' -----------------------------------------------------------------------------
    '''     <summary>
    '''         Get thong tin de hien thi ra spread
    '''     </summary>
    '''     <param name="objControl">Doi tuong la cha cua control</param>
    '''     <param name="enmType">Enumeration type of admin setting</param>
    '''     <returns>Chuoi du lieu hien thi ra spread</returns>
    '''     -----------------------------------------------------------------------------

    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Starting from an empty string means an unlisted enmType returns "" rather than Nothing.
        Dim strData As String = ""
        Dim objlMPmultiLineSetting As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                ' This method reads each control through GetValue, while GetDisplayValue reads the
                ' same eight controls through GetText.
                strData = objlMPmultiLineSetting.ctlLine3Setting.GetValue
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                strData = objlMPmultiLineSetting.ctlFaxIdName3.GetValue
            Case CConst.TypeAdminSetting.ctlDialType3rd
                strData = objlMPmultiLineSetting.ctlDialType3rd.GetValue
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                strData = objlMPmultiLineSetting.ctlRingPattern3rd.GetValue
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                strData = objlMPmultiLineSetting.ctlNumberOfReceive3rd.GetValue
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                strData = objlMPmultiLineSetting.ctlTimeOfReceive3rd.GetValue
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ' Lowercased so the result has the same form as the value GetDefaultData builds
                ' for this setting with ToString.ToLower.
                strData = objlMPmultiLineSetting.ctlSoundEnable3rd.GetValue.ToLower
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                strData = objlMPmultiLineSetting.ctlFaxIDMulti3.GetValue
            Case Else
        End Select
        ' Clearing the local reference does not affect the control on the panel.
        objlMPmultiLineSetting = Nothing
        Return strData
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Get gia tri de hien thi ra spread
    ''' </summary>
    ''' <param name="objControl">The parent control</param>
    ''' <param name="enmType">Enumeration type of admin setting</param>
    ''' <returns>Value of admin setting</returns>
    '''     -----------------------------------------------------------------------------

    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Unlike GetDisplayData, this method uses GetText and leaves the sound-enable text in its
        ' original case.
        Dim strData As String = ""
        Dim objlMPmultiLineSetting As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                strData = objlMPmultiLineSetting.ctlLine3Setting.GetText
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                strData = objlMPmultiLineSetting.ctlFaxIdName3.GetText
            Case CConst.TypeAdminSetting.ctlDialType3rd
                strData = objlMPmultiLineSetting.ctlDialType3rd.GetText
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                strData = objlMPmultiLineSetting.ctlRingPattern3rd.GetText
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                strData = objlMPmultiLineSetting.ctlNumberOfReceive3rd.GetText
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                strData = objlMPmultiLineSetting.ctlTimeOfReceive3rd.GetText
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                strData = objlMPmultiLineSetting.ctlSoundEnable3rd.GetText
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                strData = objlMPmultiLineSetting.ctlFaxIDMulti3.GetText

            Case Else
        End Select
        objlMPmultiLineSetting = Nothing
        Return strData
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Get the control
    ''' </summary>
    ''' <param name="objControl">The parent control</param>
    ''' <param name="enmType">Enumeration type</param>
    ''' <returns>Control</returns>
    '''     -----------------------------------------------------------------------------

    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        ' Hands back the child control itself, so callers can change it directly.
        Dim objlMPmultiLineSetting As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                Return objlMPmultiLineSetting.ctlLine3Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                Return objlMPmultiLineSetting.ctlFaxIdName3
            Case CConst.TypeAdminSetting.ctlDialType3rd
                Return objlMPmultiLineSetting.ctlDialType3rd
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                Return objlMPmultiLineSetting.ctlRingPattern3rd
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                Return objlMPmultiLineSetting.ctlNumberOfReceive3rd
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                Return objlMPmultiLineSetting.ctlTimeOfReceive3rd
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                Return objlMPmultiLineSetting.ctlSoundEnable3rd
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                Return objlMPmultiLineSetting.ctlFaxIDMulti3
            Case Else
        End Select
        ' Only an unlisted enmType reaches this point, and the caller then gets Nothing and must
        ' check for it.
        objlMPmultiLineSetting = Nothing
        Return Nothing
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get default value
    ''' </summary>
    ''' -----------------------------------------------------------------------------

    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        Dim strValue As String = ""
        ' Defaults come from the passed original admin setting, not from the panel. The
        ' CircuitParameter3 and MultiLinesFaxID3 members hold the third line's values.
        Dim objMultiLinesSetting As CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                strValue = objMultiLinesSetting.LineSetting.Line3Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                ' The fax ID name default is not read as a plain string. The panel's control
                ' derives it from FaxSender.Default3, so this is the only case that needs
                ' objControl to be a valid MfpMultiLineSetting3.
                strValue = GetControlType(objControl).ctlFaxIdName3.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3)
            Case CConst.TypeAdminSetting.ctlDialType3rd
                strValue = objMultiLinesSetting.CircuitParameter3.DialType
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                strValue = objMultiLinesSetting.CircuitParameter3.RingPattern
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                strValue = objMultiLinesSetting.CircuitParameter3.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                strValue = objMultiLinesSetting.CircuitParameter3.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ' The on/off flag is turned into lowercase text to match the form GetDisplayData
                ' returns for the sound-enable control.
                strValue = objMultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff.ToString.ToLower
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                strValue = objMultiLinesSetting.MultiLinesFaxID3
            Case Else
        End Select
        objMultiLinesSetting = Nothing
        Return strValue
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Hien thi vi tri control
    ''' </summary>
    '''     <param name="objControl">parent control</param>
    '''     -----------------------------------------------------------------------------

    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        ' Only shows the one control for enmType and never hides the others. An unlisted type
        ' matches no case and changes nothing.
        Dim objMultiLineSetting As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                objMultiLineSetting.ctlLine3Setting.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                objMultiLineSetting.ctlFaxIdName3.Visible = True
            Case CConst.TypeAdminSetting.ctlDialType3rd
                objMultiLineSetting.ctlDialType3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                objMultiLineSetting.ctlRingPattern3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                objMultiLineSetting.ctlNumberOfReceive3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                objMultiLineSetting.ctlTimeOfReceive3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                objMultiLineSetting.ctlSoundEnable3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                objMultiLineSetting.ctlFaxIDMulti3.Visible = True
        End Select
        objMultiLineSetting = Nothing
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Get thong tin trong control GUI luu vao trong doi tuong DeviceAdminSetting.
    ''' </summary>
    ''' <param name="objControl">The parent control</param>
    ''' <param name="objDeviceAdminSetting">DeviceAdminSetting Object</param>
    '''     -----------------------------------------------------------------------------

    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objMultiLineSetting As MfpMultiLineSetting3 = GetControlType(objControl)
        ' The panel writes all of its values at once, whatever setting triggered the call. The
        ' ByRef setting object is passed through unchanged.
        objMultiLineSetting.GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' -----------------------------------------------------------------------------
    '''     <summary>
    '''         Khoi tao gia tri cho control 
    '''         hien thi thong tin doi tuong DeviceAdminSetting.
    '''     </summary>
    ''' <param name="objControl">parent control</param>
    '''     <param name="objParameterInfo">Parameter info object</param>
    '''     -----------------------------------------------------------------------------

    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice)
        Dim objDefineItem As CDefineItem
        Dim objMultiLineSetting As MfpMultiLineSetting3 = GetControlType(objControl)
        ' Circuit 3rd
        objMultiLineSetting.ctlLine3Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine3Setting), CAdmin.GetLine2SettingItemList, objMultiLineSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' No definition item is passed, matching GetDefineItem returning Nothing for this type.
        ' The choices come from the device's current fax sender list, so objDevice and its
        ' DeviceData must be set, and a changed sender list only shows after InitControl runs
        ' again.
        objMultiLineSetting.ctlFaxIdName3.InitControl(Nothing, CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), objMultiLineSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' The dial type choices depend on objDevice, unlike the ring pattern list below.
        objMultiLineSetting.ctlDialType3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType3rd), CAdmin.GetDialType2ndItemList(objDevice), objMultiLineSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objMultiLineSetting.ctlRingPattern3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern3rd), CAdmin.GetRingPatternItemList, objMultiLineSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' Passing objDevice is what makes GetDefineItem set the ring-count Max for the market area
        ' before the control receives the definition.
        objMultiLineSetting.ctlNumberOfReceive3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive3rd, objDevice), CUtil.TypeControl.INPUTTEXT_NUMBER, objMultiLineSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' The bounds are written onto the returned definition before InitControl is called, so the
        ' control is built with them. For example, a Taiwan device gets Min "4" and Max "29",
        ' while its number-of-receive Max above is "15".
        objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive3rd, objDevice)
        Dim enmFaxMarketAreaType As FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea
        ' Europe gets a range of 3 to 14, with the lower bound taken from the shared ring-count
        ' constant.
        If enmFaxMarketAreaType = FaxMarketAreaType.Europe Then
            objDefineItem.Min = DEF_NUMBEROFRECIVE_3
            objDefineItem.Max = "14"
        ElseIf enmFaxMarketAreaType = FaxMarketAreaType.Taiwan Then
            objDefineItem.Min = "4"
            objDefineItem.Max = "29"
        ElseIf enmFaxMarketAreaType = FaxMarketAreaType.RussiaCIS Then
            objDefineItem.Min = "0"
            objDefineItem.Max = "8"
        Else
            objDefineItem.Min = "0"
            objDefineItem.Max = "45"
        End If
        objMultiLineSetting.ctlTimeOfReceive3rd.InitControl(objDefineItem, CUtil.TypeControl.INPUTTEXT_NUMBER, objMultiLineSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' The sound control gets the two message texts from objParameterInfo as its on and off
        ' choices, rather than a definition item.
        objMultiLineSetting.ctlSoundEnable3rd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, objMultiLineSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' The multi-line fax ID is entered as a fax ID input text, which is editable and shown on
        ' the spread.
        objMultiLineSetting.ctlFaxIDMulti3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti3), CUtil.TypeControl.INPUTTEXT_FAXID, objMultiLineSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Only the local reference is cleared. The initialised controls stay on the panel.
        objMultiLineSetting = Nothing
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Get thong tin dinh nghia
    ''' </summary>
    '''     <param name="enmType">kieu cua control</param>
    '''     <returns>Dinh nghia cua control</returns>
    '''     -----------------------------------------------------------------------------

    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice = Nothing) As CDefineItem
        ' Every definition returned here comes from the MultiLinesSetting defaults, read from
        ' their CircuitParameter, LineSetting.Line2Setting and MultiLinesFaxID entries.
        Dim objMultiLinesSetting As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = DefDevicePermanentSetting_Fax.MultiLinesSetting
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                Return objMultiLinesSetting.LineSetting.Line2Setting
            Case CConst.TypeAdminSetting.ctlDialType3rd
                Return objMultiLinesSetting.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                Return objMultiLinesSetting.CircuitParameter.RingPattern
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                ' The ring-count cap applies only when a device is passed in. Canada lowers Max to
                ' 3 and ItalyBrazilSpain to 2. Other areas get 15, and a call without a device
                ' keeps the Max the definition already has.
                If objDevice IsNot Nothing Then
                    Dim enmFaxMarketAreaType As FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea
                    If enmFaxMarketAreaType = FaxMarketAreaType.Canada Then
                        ' The Max is changed on the same NumberOfReceive object that is returned
                        ' below, so the caller's control sees the capped value.
                        objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                    ElseIf enmFaxMarketAreaType = FaxMarketAreaType.ItalyBrazilSpain Then
                        objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                    Else
                        objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                    End If
                End If
                Return objMultiLinesSetting.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                Return objMultiLinesSetting.CircuitParameter.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ' InitControl never requests this case. It initialises the sound control with
                ' message texts instead.
                Return objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                Return objMultiLinesSetting.MultiLinesFaxID
            ' ctlFaxIdName3 and any other type not listed here fall to this branch and get
            ' Nothing.
            Case Else
                objMultiLinesSetting = Nothing
                Return Nothing
        End Select
    End Function

#End Region

End Class
End Namespace
