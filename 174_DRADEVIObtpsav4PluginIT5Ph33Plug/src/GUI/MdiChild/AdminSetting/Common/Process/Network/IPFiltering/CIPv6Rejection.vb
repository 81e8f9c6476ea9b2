' Connects the IPv6 rejection settings to the child controls of an MfpIPv6RejectionSetting panel.
' The settings are one on/off switch and five address range inputs, and each is selected by a
' CConst.TypeAdminSetting value. Every public method casts the Control it receives to that panel
' type, then uses a Select Case on the item type to reach the matching child. InitControl sets up
' each child with its validation definitions and the panel's shared tooltip. GetDisplayData,
' GetDisplayValue and GetControl read the children. GetDefaultData takes its values from the
' original device setting object, not from the controls. GUIToObject passes all of the panel's
' values back through the panel itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail.Parameter.Filtering
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
    ''' <summary>
    ''' Has only Shared members and keeps no state between calls, so each call works only on the
    ''' panel passed to it.
    ''' </summary>
    Public Class CIPv6Rejection

#Region "Private Method"
        ''' <summary>
        ''' CType throws InvalidCastException when the control is some other panel type. If Nothing
        ''' is passed, the result is Nothing, and the caller then fails on its first member access.
        ''' </summary>
        Private Shared Function GetControlType(objControl As Control) As MfpIPv6RejectionSetting
            Return CType(objControl, MfpIPv6RejectionSetting)
        End Function

        ''' <summary>
        ''' Returns the validator definition for one item. All five range types resolve to the same
        ''' single AddressRange definition, so every range input gets identical limits. blnFrom
        ''' picks StartAddress when True (the default) and EndAddress when False. The Enable type
        ''' returns the Enable definition. Any type not listed falls through and returns Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(enmType As CConst.TypeAdminSetting, Optional blnFrom As Boolean = True) As Define.Objects.Defines.Parameter.CDefineItem
            Dim objDefine As Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail.Parameter.Filtering.CIPv6Rejection = Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater.DefDeviceInfoDetail_Filtering.IPv6Rejection
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable
                    Return objDefine.Enable
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    If blnFrom Then
                        Return objDefine.AddressRangeList.AddressRange.StartAddress
                    Else
                        Return objDefine.AddressRangeList.AddressRange.EndAddress
                    End If
            End Select
            objDefine = Nothing
            Return Nothing
        End Function

#End Region

#Region "Public Method"

        ''' <summary>
        ''' Reads the stored value through each child's GetValue. GetDisplayValue follows the same
        ''' dispatch but calls GetText instead. An item type not handled here leaves the result as
        ''' the empty string, not Nothing.
        ''' </summary>
        Public Shared Function GetDisplayData(objControl As Control, enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""
            Dim objCtl As MfpIPv6RejectionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable : strValue = objCtl.ctlIPv6FilteringRejectionEnable.[GetValue]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1 : strValue = objCtl.ctlIPv6FilteringRejectionRange1.[GetValue]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2 : strValue = objCtl.ctlIPv6FilteringRejectionRange2.[GetValue]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3 : strValue = objCtl.ctlIPv6FilteringRejectionRange3.[GetValue]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4 : strValue = objCtl.ctlIPv6FilteringRejectionRange4.[GetValue]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5 : strValue = objCtl.ctlIPv6FilteringRejectionRange5.[GetValue]()
            End Select
            objCtl = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' Returns the text the child shows to the user, through GetText, rather than its stored
        ''' value. Unmatched item types give an empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(objControl As Control, enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""
            Dim objCtl As MfpIPv6RejectionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable : strValue = objCtl.ctlIPv6FilteringRejectionEnable.[GetText]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1 : strValue = objCtl.ctlIPv6FilteringRejectionRange1.[GetText]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2 : strValue = objCtl.ctlIPv6FilteringRejectionRange2.[GetText]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3 : strValue = objCtl.ctlIPv6FilteringRejectionRange3.[GetText]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4 : strValue = objCtl.ctlIPv6FilteringRejectionRange4.[GetText]()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5 : strValue = objCtl.ctlIPv6FilteringRejectionRange5.[GetText]()
            End Select
            objCtl = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' Gives callers the child control itself, so they can work on it directly. An unlisted
        ''' item type returns Nothing, so the result may need a check before use.
        ''' </summary>
        Public Shared Function GetControl(objControl As Control, enmType As CConst.TypeAdminSetting) As Control
            Dim objCtl As MfpIPv6RejectionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable : Return objCtl.ctlIPv6FilteringRejectionEnable
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1 : Return objCtl.ctlIPv6FilteringRejectionRange1
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2 : Return objCtl.ctlIPv6FilteringRejectionRange2
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3 : Return objCtl.ctlIPv6FilteringRejectionRange3
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4 : Return objCtl.ctlIPv6FilteringRejectionRange4
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5 : Return objCtl.ctlIPv6FilteringRejectionRange5
            End Select
            objCtl = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds the default from the original device setting, so current edits in the controls do
        ''' not affect it. Enable becomes Boolean.ToString, which is "True" or "False". Each range
        ''' looks up its entry by index string, for example "3" for Range3. It calls GetItemByIndex
        ''' twice, once for the start address and once for the end address. That range control's
        ''' CreateValueList then joins the two into the control's own value string.
        ''' </summary>
        Public Shared Function GetDefaultData(objOriginalDeviceAdminSetting As CDeviceAdminSetting, enmType As CConst.TypeAdminSetting, objControl As Control) As String
            Dim strDefaultData As String = ""
            ' Uses DirectCast rather than GetControlType. The argument must therefore be an
            ' MfpIPv6RejectionSetting or a type derived from it, and objCtl is used only by the
            ' range cases.
            Dim objCtl As MfpIPv6RejectionSetting = DirectCast(objControl, MfpIPv6RejectionSetting)
            ' The whole chain NetworkSetting.IPFiltering.IPv6Rejection must be set. If any link is
            ' Nothing, a NullReferenceException is thrown here, even for the Enable case.
            Dim objIPv6RejectionSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIPv6Rejection = objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable
                    strDefaultData = objIPv6RejectionSetting.IsEnable.ToString()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1
                    strDefaultData = objCtl.ctlIPv6FilteringRejectionRange1.CreateValueList(objIPv6RejectionSetting.GetItemByIndex("1").StartAddress, objIPv6RejectionSetting.GetItemByIndex("1").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2
                    strDefaultData = objCtl.ctlIPv6FilteringRejectionRange2.CreateValueList(objIPv6RejectionSetting.GetItemByIndex("2").StartAddress, objIPv6RejectionSetting.GetItemByIndex("2").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3
                    strDefaultData = objCtl.ctlIPv6FilteringRejectionRange3.CreateValueList(objIPv6RejectionSetting.GetItemByIndex("3").StartAddress, objIPv6RejectionSetting.GetItemByIndex("3").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4
                    strDefaultData = objCtl.ctlIPv6FilteringRejectionRange4.CreateValueList(objIPv6RejectionSetting.GetItemByIndex("4").StartAddress, objIPv6RejectionSetting.GetItemByIndex("4").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    strDefaultData = objCtl.ctlIPv6FilteringRejectionRange5.CreateValueList(objIPv6RejectionSetting.GetItemByIndex("5").StartAddress, objIPv6RejectionSetting.GetItemByIndex("5").EndAddress)
            End Select
            objIPv6RejectionSetting = Nothing
            Return strDefaultData
        End Function

        ''' <summary>
        ''' Sets Visible to True for the chosen child only. Nothing here ever sets a child back to
        ''' False, so showing a single item on its own depends on the other children already being
        ''' hidden.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(objControl As Control, enmType As CConst.TypeAdminSetting)
            Dim objCtl As MfpIPv6RejectionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable : objCtl.ctlIPv6FilteringRejectionEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1 : objCtl.ctlIPv6FilteringRejectionRange1.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2 : objCtl.ctlIPv6FilteringRejectionRange2.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3 : objCtl.ctlIPv6FilteringRejectionRange3.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4 : objCtl.ctlIPv6FilteringRejectionRange4.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5 : objCtl.ctlIPv6FilteringRejectionRange5.Visible = True
            End Select
            objCtl = Nothing
        End Sub

        ''' <summary>
        ''' Unlike the other methods, this ignores the item type. The panel's own GUIToObject writes
        ''' every item into objDeviceAdminSetting in one call. The setting is passed ByRef, so the
        ''' panel method may also replace the reference the caller holds.
        ''' </summary>
        Public Shared Sub GUIToObject(objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objMfpIPv6RejectionSetting As MfpIPv6RejectionSetting = GetControlType(objControl)
            objMfpIPv6RejectionSetting.GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' The switch gets its on and off labels from the parameter info. Each range input gets a
        ''' start definition (GetDefineItem with the default True) and an end definition (False). It
        ''' also gets the IPFiltering kind of IPv6 input and the panel's shared ToolTip1. Every
        ''' child is created with DoDispValueOnSpread.Yes.
        ''' </summary>
        Public Shared Sub InitControl(objControl As Control, objParameterInfo As CParameterInfo)
            Dim objCtl As MfpIPv6RejectionSetting = GetControlType(objControl)
            objCtl.ctlIPv6FilteringRejectionEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The five range lines differ only in the target control and the item type passed.
            ' Because GetDefineItem resolves every range type to the same definition, each pair of
            ' calls here returns the same start and end items.
            objCtl.ctlIPv6FilteringRejectionRange1.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1, False), GUI.UserComponent.PsaInputTextIPV6.ControlTypeIPV6.IPFiltering, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlIPv6FilteringRejectionRange2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2, False), GUI.UserComponent.PsaInputTextIPV6.ControlTypeIPV6.IPFiltering, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlIPv6FilteringRejectionRange3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3, False), GUI.UserComponent.PsaInputTextIPV6.ControlTypeIPV6.IPFiltering, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlIPv6FilteringRejectionRange4.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4, False), GUI.UserComponent.PsaInputTextIPV6.ControlTypeIPV6.IPFiltering, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl.ctlIPv6FilteringRejectionRange5.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5, False), GUI.UserComponent.PsaInputTextIPV6.ControlTypeIPV6.IPFiltering, objCtl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtl = Nothing
        End Sub

#End Region
    End Class

End Namespace
