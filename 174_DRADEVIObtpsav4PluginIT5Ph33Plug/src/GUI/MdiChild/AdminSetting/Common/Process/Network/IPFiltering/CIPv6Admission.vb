' Gives the admin-setting screens one static entry point to the IPv6 admission filtering panel,
' which holds an enable switch and five address-range inputs. Each public method casts the
' supplied WinForms control to MfpIPv6AdmissionSetting and uses a CConst.TypeAdminSetting value to
' pick one of those six sub-controls, either to read it, return it, show it or initialise it.
' GetDefaultData reads the device's original settings instead of the panel, and uses the panel
' only to format range pairs. InitControl must run before the panel's values are read, because it
' feeds each range input its limits from GetDefineItem. GUIToObject hands the whole panel back to
' the panel's own write-back method.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.DataObject
Imports PluginAppInterface.V67.commonData
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Interface
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
    ''' <summary>
    ''' Holds no state, so every call works only on the control and settings passed in. The same six
    ''' enum members are handled the same way in each method below, so adding a seventh item means
    ''' updating every Select Case.
    ''' </summary>
    Public Class CIPv6Admission
#Region "GetControlType処理 private --- "
        ''' <summary>
        ''' CType on a reference type throws InvalidCastException if the control is some other type,
        ''' while Nothing passes through as Nothing. All callers therefore need to pass the IPv6
        ''' admission panel itself.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As MfpIPv6AdmissionSetting
            Return CType(objControl, MfpIPv6AdmissionSetting)
        End Function
#End Region
#Region "GetDisplayDataメソッド public Shared --- "
        ''' <summary>
        ''' Returns the value form of the chosen sub-control through GetValue, unlike
        ''' GetDisplayValue, which calls GetText on the same control. A type outside the six handled
        ''' members touches no sub-control and returns an empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim ctlTargetPanel As MfpIPv6AdmissionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
                    strDisplayData = ctlTargetPanel.ctlIPv6FilteringAdmissionEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
                    strDisplayData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange1.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
                    strDisplayData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange2.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
                    strDisplayData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange3.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
                    strDisplayData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange4.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
                    strDisplayData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange5.GetValue()
            End Select
            ctlTargetPanel = Nothing
            Return strDisplayData
        End Function
#End Region
#Region "GetDisplayValueメソッド public Shared --- "
        ''' <summary>
        ''' Mirrors GetDisplayData but returns each sub-control's GetText result. Any enum value not
        ''' listed leaves the result as the empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim ctlTargetPanel As MfpIPv6AdmissionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
                    strDisplayValue = ctlTargetPanel.ctlIPv6FilteringAdmissionEnable.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
                    strDisplayValue = ctlTargetPanel.ctlIPv6FilteringAdmissionRange1.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
                    strDisplayValue = ctlTargetPanel.ctlIPv6FilteringAdmissionRange2.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
                    strDisplayValue = ctlTargetPanel.ctlIPv6FilteringAdmissionRange3.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
                    strDisplayValue = ctlTargetPanel.ctlIPv6FilteringAdmissionRange4.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
                    strDisplayValue = ctlTargetPanel.ctlIPv6FilteringAdmissionRange5.GetText()
            End Select
            ctlTargetPanel = Nothing
            Return strDisplayValue
        End Function
#End Region
#Region "GetControlメソッド public Shared --- "
        ''' <summary>
        ''' Lets callers work with the chosen sub-control directly, for example to focus or validate
        ''' it. Each handled case returns from inside the Select, so the only other path out is Case
        ''' Else.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control
            Dim ctlTargetPanel As MfpIPv6AdmissionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
                    Return ctlTargetPanel.ctlIPv6FilteringAdmissionEnable
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
                    Return ctlTargetPanel.ctlIPv6FilteringAdmissionRange1
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
                    Return ctlTargetPanel.ctlIPv6FilteringAdmissionRange2
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
                    Return ctlTargetPanel.ctlIPv6FilteringAdmissionRange3
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
                    Return ctlTargetPanel.ctlIPv6FilteringAdmissionRange4
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
                    Return ctlTargetPanel.ctlIPv6FilteringAdmissionRange5
                ' Unhandled setting types give Nothing instead of throwing, so callers must check
                ' the result before using it.
                Case Else
                    ctlTargetPanel = Nothing
                    Return Nothing
            End Select
        End Function
#End Region
#Region "GetDefaultDataメソッド public Shared --- "
        ''' <summary>
        ''' Builds the value a setting had before editing, taken from the original device settings
        ''' rather than from what the panel now shows. Its output is a string in the same shape as
        ''' GetDisplayData, so the two can be compared. An unmatched type returns an empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String
            Dim strOriginalData As String = ""
            ' Casts directly instead of calling GetControlType, with the same effect. The panel is
            ' used only for its range formatting, so the Enable case never dereferences it.
            Dim ctlTargetPanel As MfpIPv6AdmissionSetting = CType(objControl, MfpIPv6AdmissionSetting)
            ' The full type name is needed because this class has the same name, CIPv6Admission,
            ' as the data object being read.
            Dim objTargetPanel As Global.DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIPv6Admission = objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
                    ' Boolean.ToString gives "True" or "False", so an enabled original setting
                    ' yields "True".
                    strOriginalData = objTargetPanel.IsEnable.ToString()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
                    ' Ranges are looked up by a string index, not a numeric one. For Range1, item
                    ' "1" is fetched twice, once for StartAddress and once for EndAddress, and
                    ' Range1's own CreateValueList joins the pair. The cases for 2 to 5 follow the
                    ' same pattern with "2" to "5".
                    strOriginalData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange1.CreateValueList(objTargetPanel.GetItemByIndex("1").StartAddress, objTargetPanel.GetItemByIndex("1").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
                    strOriginalData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange2.CreateValueList(objTargetPanel.GetItemByIndex("2").StartAddress, objTargetPanel.GetItemByIndex("2").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
                    strOriginalData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange3.CreateValueList(objTargetPanel.GetItemByIndex("3").StartAddress, objTargetPanel.GetItemByIndex("3").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
                    strOriginalData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange4.CreateValueList(objTargetPanel.GetItemByIndex("4").StartAddress, objTargetPanel.GetItemByIndex("4").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
                    strOriginalData = ctlTargetPanel.ctlIPv6FilteringAdmissionRange5.CreateValueList(objTargetPanel.GetItemByIndex("5").StartAddress, objTargetPanel.GetItemByIndex("5").EndAddress)
            End Select
            objTargetPanel = Nothing
            Return strOriginalData
        End Function
#End Region
#Region "VisibleTargetPanelメソッド public Shared --- "
        ''' <summary>
        ''' Only ever sets Visible to True, so it can show a sub-control but never hides one. Hiding
        ''' has to happen elsewhere.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim ctlTargetPanel As MfpIPv6AdmissionSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
                    ctlTargetPanel.ctlIPv6FilteringAdmissionEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
                    ctlTargetPanel.ctlIPv6FilteringAdmissionRange1.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
                    ctlTargetPanel.ctlIPv6FilteringAdmissionRange2.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
                    ctlTargetPanel.ctlIPv6FilteringAdmissionRange3.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
                    ctlTargetPanel.ctlIPv6FilteringAdmissionRange4.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
                    ctlTargetPanel.ctlIPv6FilteringAdmissionRange5.Visible = True
            End Select
            ctlTargetPanel = Nothing
        End Sub
#End Region
#Region "GUIToObjectメソッド public Shared --- "
        ''' <summary>
        ''' Delegates the whole transfer to the panel, which writes every field itself, so the enum
        ''' value plays no part here. The settings object is passed straight on to the panel.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim ctlTargetPanel As MfpIPv6AdmissionSetting = GetControlType(objControl)
            ctlTargetPanel.GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region
#Region "InitControlメソッド public Shared --- "
        ''' <summary>
        ''' Has to run before the panel's values are read, since it gives the enable switch its
        ''' on/off captions and each range input its start and end definitions. All six sub-controls
        ''' share the panel's ToolTip1 and are told to show their value on the spread.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            Dim ctlTargetPanel As MfpIPv6AdmissionSetting = GetControlType(objControl)
            ' The enable switch takes its captions from the parameter info, not from
            ' GetDefineItem, even though GetDefineItem can return an Enable definition.
            ctlTargetPanel.ctlIPv6FilteringAdmissionEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlTargetPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' With blnFrom left at its default of True, GetDefineItem returns the start-address
            ' definition. GetDefineItem gives every range type the same AddressRange entry, so all
            ' five inputs get identical limits.
            Dim stcFrom As Define.Objects.Defines.Parameter.CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1)
            ' Passing False picks the end-address definition for the "to" half of the range input.
            Dim stcto As Define.Objects.Defines.Parameter.CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1, False)
            ctlTargetPanel.ctlIPv6FilteringAdmissionRange1.InitControl(stcFrom, stcto, PsaInputTextIPV6.ControlTypeIPV6.IPV6AddrRange, ctlTargetPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            stcFrom = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2)
            stcto = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2, False)
            ctlTargetPanel.ctlIPv6FilteringAdmissionRange2.InitControl(stcFrom, stcto, PsaInputTextIPV6.ControlTypeIPV6.IPV6AddrRange, ctlTargetPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            stcFrom = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3)
            stcto = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3, False)
            ctlTargetPanel.ctlIPv6FilteringAdmissionRange3.InitControl(stcFrom, stcto, PsaInputTextIPV6.ControlTypeIPV6.IPV6AddrRange, ctlTargetPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            stcFrom = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4)
            stcto = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4, False)
            ctlTargetPanel.ctlIPv6FilteringAdmissionRange4.InitControl(stcFrom, stcto, PsaInputTextIPV6.ControlTypeIPV6.IPV6AddrRange, ctlTargetPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            stcFrom = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5)
            stcto = GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5, False)
            ctlTargetPanel.ctlIPv6FilteringAdmissionRange5.InitControl(stcFrom, stcto, PsaInputTextIPV6.ControlTypeIPV6.IPV6AddrRange, ctlTargetPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ctlTargetPanel = Nothing
        End Sub
#End Region
#Region "Defineの取得  var --- "
        ''' <summary>
        ''' Looks up the validation definition for a setting in
        ''' Validater.DefDeviceInfoDetail_Filtering.IPv6Admission. Enable returns the Enable
        ''' definition and ignores blnFrom. The five range types share a single AddressRange, and
        ''' blnFrom chooses its start (True, the default) or its end (False). Any other type returns
        ''' Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal blnFrom As Boolean = True) As Define.Objects.Defines.Parameter.CDefineItem
            Dim objDefineItem As Define.Objects.DeviceInfoDetail.Parameter.Filtering.CIPv6Admission = Validater.DefDeviceInfoDetail_Filtering.IPv6Admission
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
                    Return objDefineItem.Enable
                Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1, CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2,
                     CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3, CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4,
                     CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
                    ' For example, GetDefineItem(ctlIPv6FilteringAdmissionRange4, False) lands
                    ' here with blnFrom False and returns AddressRange.EndAddress.
                    If blnFrom = True Then
                        Return objDefineItem.AddressRangeList.AddressRange.StartAddress
                    Else
                        Return objDefineItem.AddressRangeList.AddressRange.EndAddress
                    End If
                ' Unhandled types give Nothing, and InitControl would then pass Nothing on as a
                ' range definition, so only the listed members should be requested.
                Case Else
                    objDefineItem = Nothing
                    Return Nothing
            End Select
        End Function

#End Region
    End Class
End Namespace
