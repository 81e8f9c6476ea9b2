' Provides shared helpers that let generic setting-screen code work with an IP filtering rejection
' panel passed in only as a Control. Every method that touches the panel first casts it to
' MfpRejectionSetting and then uses a CConst.TypeAdminSetting value to pick one of its six child
' inputs: one enable toggle and five address range inputs numbered 1 to 5. Through these helpers a
' caller can read a child's value or displayed text, get the child itself, show it, initialise all
' of them, or copy the panel into a device admin setting object. GetDefaultData does not read the
' panel's current input; it takes the value from the device data and formats it with the matching
' child control. The class keeps no state of its own, so each call depends only on the arguments
' passed in.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
''' <summary>
''' Every member is Shared and no field is declared, so callers use the class without creating an
''' instance.
''' </summary>
Public Class CRejection

#Region "Function"

    ''' <summary>
    ''' CType on a reference type throws InvalidCastException when objControl is some other kind of
    ''' control, and passes Nothing through unchanged. In that case the caller fails with a
    ''' NullReferenceException the first time it touches a child member.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting
        Return CType(objControl, DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting)
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Get data display.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As String
        ' If enmType is not one of the six handled values, no branch runs and the empty string is
        ' returned.
        Dim strReturn As String = ""
        '------------------------------------------------------------------------------------------
        ' Cast control to corresponding user control for operation.
        ' Then, return value.
        '------------------------------------------------------------------------------------------
        Dim ctlWork As MfpRejectionSetting = GetControlType(objControl)
        ' This method returns each child's GetValue result, while GetDisplayValue below returns
        ' GetText for the same six types. Any new child has to be added to both Select blocks, and
        ' to GetControl and VisibleTargetPanel as well.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                strReturn = ctlWork.ctlIPFilteringRejectionEnable.GetValue()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                strReturn = ctlWork.ctlIPFilteringRejectionRange1.GetValue()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                strReturn = ctlWork.ctlIPFilteringRejectionRange2.GetValue()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                strReturn = ctlWork.ctlIPFilteringRejectionRange3.GetValue()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                strReturn = ctlWork.ctlIPFilteringRejectionRange4.GetValue()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                strReturn = ctlWork.ctlIPFilteringRejectionRange5.GetValue()
        End Select
        '------------------------------------------------------------------------------------------
        ' Free the variable (if necessary)
        ' Return value
        '------------------------------------------------------------------------------------------
        ctlWork = Nothing
        ' Clearing ctlWork only drops the local reference. The panel and its children are left
        ' untouched.
        Return strReturn
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Get data display.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                           ByVal enmType As CConst.TypeAdminSetting) As String
        ' Any type other than the six listed ends with the empty string, as in GetDisplayData.
        Dim strReturn As String = ""
        '------------------------------------------------------------------------------------------
        ' Cast control to corresponding user control for operation.
        ' Then, return value.
        '------------------------------------------------------------------------------------------
        Dim ctlWork As MfpRejectionSetting = GetControlType(objControl)
        ' Each branch reads GetText rather than GetValue, so the result is whatever the child
        ' reports as its text, which can differ from its stored value.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                strReturn = ctlWork.ctlIPFilteringRejectionEnable.GetText()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                strReturn = ctlWork.ctlIPFilteringRejectionRange1.GetText()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                strReturn = ctlWork.ctlIPFilteringRejectionRange2.GetText()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                strReturn = ctlWork.ctlIPFilteringRejectionRange3.GetText()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                strReturn = ctlWork.ctlIPFilteringRejectionRange4.GetText()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                strReturn = ctlWork.ctlIPFilteringRejectionRange5.GetText()
        End Select
        '------------------------------------------------------------------------------------------
        ' Free the variable (if necessary)
        ' Return value
        '------------------------------------------------------------------------------------------
        ctlWork = Nothing
        Return strReturn
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Get The control is detailed.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        ' Returns the child input itself, so the caller can work on it directly.
        Dim ctlWork As MfpRejectionSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                Return ctlWork.ctlIPFilteringRejectionEnable
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                Return ctlWork.ctlIPFilteringRejectionRange1
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                Return ctlWork.ctlIPFilteringRejectionRange2
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                Return ctlWork.ctlIPFilteringRejectionRange3
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                Return ctlWork.ctlIPFilteringRejectionRange4
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                Return ctlWork.ctlIPFilteringRejectionRange5
            ' Unknown types give Nothing, so a caller must check the result before using it.
            Case Else
                ctlWork = Nothing
                Return Nothing
        End Select
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Get data from Mfp.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, _
                                          ByVal objControl As Control _
                                          ) As String
        '----------------------------------------------------------------------------------------------------
        ' Declare variables
        '----------------------------------------------------------------------------------------------------
        Dim strReturn As String = ""
        'Declare control
        Dim ctlWorkControl As MfpRejectionSetting = CType(objControl, MfpRejectionSetting)

        'Declare data
        Dim objData As DataObjectV34.Device.AdminSetting.Network.Parameter.CRejection = objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.Rejection

        '----------------------------------------------------------------------------------------------------
        ' Mapping data to control and return value to string
        '----------------------------------------------------------------------------------------------------
        Select Case enmType
            ' The enable flag comes straight from the device data's IsEnable, converted with
            ' ToString, and not from the toggle control.
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                strReturn = objData.IsEnable.ToString()
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                ' Rejection entries are looked up by the string keys "1" to "5", one per range
                ' input, and each entry is looked up twice, once for its start address and once
                ' for its end address. The range control's CreateValueList combines the two
                ' addresses, so the default is shaped by the same control that displays that
                ' range.
                strReturn = ctlWorkControl.ctlIPFilteringRejectionRange1.CreateValueList(objData.GetItemByIndex("1").StartAddress, _
                                                                                         objData.GetItemByIndex("1").EndAddress)
            ' Range 2 follows the same pattern with key "2".
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                strReturn = ctlWorkControl.ctlIPFilteringRejectionRange2.CreateValueList(objData.GetItemByIndex("2").StartAddress, _
                                                                                         objData.GetItemByIndex("2").EndAddress)
            ' Range 3 uses key "3".
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                strReturn = ctlWorkControl.ctlIPFilteringRejectionRange3.CreateValueList(objData.GetItemByIndex("3").StartAddress, _
                                                                                         objData.GetItemByIndex("3").EndAddress)
            ' Range 4 uses key "4".
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                strReturn = ctlWorkControl.ctlIPFilteringRejectionRange4.CreateValueList(objData.GetItemByIndex("4").StartAddress, _
                                                                                         objData.GetItemByIndex("4").EndAddress)
            ' Range 5 uses key "5". For a type outside these cases strReturn stays empty.
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                strReturn = ctlWorkControl.ctlIPFilteringRejectionRange5.CreateValueList(objData.GetItemByIndex("5").StartAddress, _
                                                                                         objData.GetItemByIndex("5").EndAddress)
        End Select

        '----------------------------------------------------------------------------------------------------
        ' Free variables (if necessary)
        ' Return value.
        '----------------------------------------------------------------------------------------------------
        objData = Nothing

        ' When enmType matches no case the result is the empty string, but the rejection data and
        ' the cast are still evaluated first. Those steps fail if the setting object or its
        ' network chain is Nothing, or if objControl is not an MfpRejectionSetting.
        Return strReturn
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Visible object control.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        ' Only ever sets a single child to visible and never hides one, so hiding the rest is left
        ' to the caller. An unmatched type changes nothing.
        Dim ctlWork As MfpRejectionSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                ctlWork.ctlIPFilteringRejectionEnable.Visible = True
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                ctlWork.ctlIPFilteringRejectionRange1.Visible = True
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                ctlWork.ctlIPFilteringRejectionRange2.Visible = True
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                ctlWork.ctlIPFilteringRejectionRange3.Visible = True
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                ctlWork.ctlIPFilteringRejectionRange4.Visible = True
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                ctlWork.ctlIPFilteringRejectionRange5.Visible = True
        End Select
        ctlWork = Nothing
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Intergrade GUI control => Device admin setting.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                  ByRef objDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting)
        ' Hands the whole transfer to the panel's own GUIToObject, passing the setting object on
        ' by reference, so this class does no per-child mapping here.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Initialize
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        ' All six children are initialised in every call, whatever screen item is current, and all
        ' of them share the panel's ToolTip1.
        Dim ctlWork As MfpRejectionSetting = GetControlType(objControl)
        ' The enable toggle gets its on and off messages from objParameterInfo, unlike the range
        ' inputs, which take their define items from GetDefineItem.
        ctlWork.ctlIPFilteringRejectionEnable.InitControl(objParameterInfo.OnMessage, _
                                                          objParameterInfo.OffMessage, _
                                                          ctlWork.ToolTip1, _
                                                          objParameterInfo, _
                                                          CConst.DoDispValueOnSpread.Yes)

        ' Each range input gets two define items. GetDefineItem(Range1) uses the default blnFrom =
        ' True and returns the StartAddress item, while GetDefineItem(Range1, False) returns the
        ' EndAddress item. Each input is also set to the IpRangeInputText control type.
        ctlWork.ctlIPFilteringRejectionRange1.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1), _
                                                          GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1, False), _
                                                          PsaInputText.ControlType.IpRangeInputText, _
                                                          ctlWork.ToolTip1, _
                                                          objParameterInfo, _
                                                          CConst.DoDispValueOnSpread.Yes)
        ' Range 2 is set up the same way. GetDefineItem returns the same start and end items for
        ' every range number.
        ctlWork.ctlIPFilteringRejectionRange2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2), _
                                                          GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2, False), _
                                                          PsaInputText.ControlType.IpRangeInputText, _
                                                          ctlWork.ToolTip1, _
                                                          objParameterInfo, _
                                                          CConst.DoDispValueOnSpread.Yes)
        ' Range 3 receives the same start and end items as ranges 1 and 2.
        ctlWork.ctlIPFilteringRejectionRange3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3), _
                                                          GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3, False), _
                                                          PsaInputText.ControlType.IpRangeInputText, _
                                                          ctlWork.ToolTip1, _
                                                          objParameterInfo, _
                                                          CConst.DoDispValueOnSpread.Yes)
        ' Range 4 is initialised identically.
        ctlWork.ctlIPFilteringRejectionRange4.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4), _
                                                          GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4, False), _
                                                          PsaInputText.ControlType.IpRangeInputText, _
                                                          ctlWork.ToolTip1, _
                                                          objParameterInfo, _
                                                          CConst.DoDispValueOnSpread.Yes)
        ' Range 5 is initialised identically, so all five inputs share one set of limits.
        ctlWork.ctlIPFilteringRejectionRange5.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5), _
                                                          GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5, False), _
                                                          PsaInputText.ControlType.IpRangeInputText, _
                                                          ctlWork.ToolTip1, _
                                                          objParameterInfo, _
                                                          CConst.DoDispValueOnSpread.Yes)

        ' Only the local reference is cleared. The initialised children stay configured on the
        ' panel.
        ctlWork = Nothing
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Get Define item.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal blnFrom As Boolean = True) As Defines.Parameter.CDefineItem
        ' The definitions come from Define.Validater.DefDeviceInfoDetail_Filtering.Rejection and
        ' not from the device data, so this lookup does not depend on
        ' objOriginalDeviceAdminSetting.
        Dim objWork As DeviceInfoDetail.Parameter.Filtering.CRejection = Define.Validater.DefDeviceInfoDetail_Filtering.Rejection
        Select Case enmType
            ' The enable type maps to the Enable define item, and blnFrom is ignored.
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                Return objWork.Enable
            ' All five range types share a single AddressRange definition, so the range number has
            ' no effect on the result. For example, Range3 with blnFrom False gives the same
            ' EndAddress item as Range1 with blnFrom False.
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                ' blnFrom picks which end of the range the define item describes: True gives the
                ' start address and False gives the end address.
                If blnFrom = True Then
                    Return objWork.AddressRangeList.AddressRange.StartAddress
                Else
                    Return objWork.AddressRangeList.AddressRange.EndAddress
                End If

            ' Any other type returns Nothing, and the define item argument passed to a child's
            ' InitControl would then be Nothing.
            Case Else
                objWork = Nothing
                Return Nothing
        End Select
    End Function

#End Region

End Class
End Namespace
