' Adapts an MfpAppGroupSetting panel, passed around as a plain Control, to a generic admin-setting
' interface. Each shared method casts the panel and then uses the TypeAdminSetting value to pick
' one of its three child controls: enable, name or icon. InitControl binds each child to its
' definition item, tooltip, parameter info and resource texts. After that, callers read values
' with GetDisplayData or GetDisplayValue, build the original value with GetDefaultData, and write
' the panel back into a device setting with GUIToObject. Any other enum value returns an empty
' string or Nothing, or does nothing, rather than raising an error.
Namespace GUI.MdiChild.AdminSetting.Common.Process.RegApp
Public Class CAppGroupSetting

    ''' <summary>
    ''' CType throws if the control is not an MfpAppGroupSetting. A Nothing control passes through
    ''' as Nothing, so the caller's next member access fails instead.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppGroupSetting
        Return CType(objControl, MfpAppGroupSetting)
    End Function

    ''' <summary>
    ''' Returns the child's GetValue result, while GetDisplayValue below returns GetText. For an
    ''' unmatched enmType, strData keeps its initial empty string.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strData As String = ""
        Dim objMfpAppGroupSetting As MfpAppGroupSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAppGroupEnable
                strData = objMfpAppGroupSetting.ctlAppGroupEnable.GetValue
            Case CConst.TypeAdminSetting.ctlAppGroupName
                strData = objMfpAppGroupSetting.ctlAppGroupName.GetValue
            Case CConst.TypeAdminSetting.ctlAppGroupIcon
                strData = objMfpAppGroupSetting.ctlAppGroupIcon.GetValue
        End Select
        ' This only clears the local reference. The panel and its children are left untouched.
        objMfpAppGroupSetting = Nothing
        Return strData
    End Function

    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strData As String = ""
        Dim objMfpAppGroupSetting As MfpAppGroupSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAppGroupEnable
                strData = objMfpAppGroupSetting.ctlAppGroupEnable.GetText
            Case CConst.TypeAdminSetting.ctlAppGroupName
                strData = objMfpAppGroupSetting.ctlAppGroupName.GetText
            Case CConst.TypeAdminSetting.ctlAppGroupIcon
                strData = objMfpAppGroupSetting.ctlAppGroupIcon.GetText
        End Select
        objMfpAppGroupSetting = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Hands back the child control itself so callers can work with it generically. For an unknown
    ''' type the result is Nothing.
    ''' </summary>
    Public Shared Function GetControl( _
                        ByVal objControl As Control, _
                        ByVal enmType As CConst.TypeAdminSetting) As Control

        Dim objMfpAppGroupSetting As MfpAppGroupSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAppGroupEnable
                Return objMfpAppGroupSetting.ctlAppGroupEnable
            Case CConst.TypeAdminSetting.ctlAppGroupName
                Return objMfpAppGroupSetting.ctlAppGroupName
            Case CConst.TypeAdminSetting.ctlAppGroupIcon
                Return objMfpAppGroupSetting.ctlAppGroupIcon
            Case Else
                objMfpAppGroupSetting = Nothing
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The group is fetched by intIndex before the Select runs, so the list lookup happens for
    ''' every enmType, including unmatched ones. The enable value combines IsEnable with a top-menu
    ''' index, the icon value combines the registration flag with the icon data, and the name is
    ''' returned as stored.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting, _
                                            ByVal enmType As CConst.TypeAdminSetting, _
                                            ByVal objControl As Control, _
                                            ByVal intIndex As Integer) As String
        Dim strData As String = ""
        Dim objOpenapiAppGroup As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup = _
                            objOriginalDeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(intIndex)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAppGroupEnable
                ' The group's Index is passed as the ID that GetTopMenuIndex matches against each
                ' top menu's OpenapiAppGroupId.
                strData = GetControlType(objControl).ctlAppGroupEnable.CreateValueList(objOpenapiAppGroup.IsEnable, GetTopMenuIndex(objOriginalDeviceAdminSetting, objOpenapiAppGroup.Index))
            Case CConst.TypeAdminSetting.ctlAppGroupName
                strData = objOpenapiAppGroup.GroupName
            Case CConst.TypeAdminSetting.ctlAppGroupIcon
                strData = GetControlType(objControl).ctlAppGroupIcon.CreateValueList(objOpenapiAppGroup.IsIconRegistration, objOpenapiAppGroup.IconData)
        End Select
        objOpenapiAppGroup = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Only ever sets Visible to True, so a child shown here stays shown. An unmatched type is a
    ''' no-op.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objMfpAppGroupSetting As MfpAppGroupSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAppGroupEnable
                objMfpAppGroupSetting.ctlAppGroupEnable.Visible = True
            Case CConst.TypeAdminSetting.ctlAppGroupName
                objMfpAppGroupSetting.ctlAppGroupName.Visible = True
            Case CConst.TypeAdminSetting.ctlAppGroupIcon
                objMfpAppGroupSetting.ctlAppGroupIcon.Visible = True
        End Select
        objMfpAppGroupSetting = Nothing
    End Sub


    ''' <summary>
    ''' The whole panel is written back by its own GUIToObject, regardless of which child changed.
    ''' ByRef lets that call replace the caller's reference.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, _
                       ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' intMenuNo and objDevice are used only to build the enable control's menu list. All three
    ''' children share the panel's ToolTip1 and the same objParameterInfo.
    ''' </summary>
    Public Shared Sub InitControl( _
                    ByVal objControl As Control, _
                    ByVal objParameterInfo As CParameterInfo, _
                    ByVal objDevice As DataObjectV613.CDevice, _
                    ByVal intMenuNo As Integer)

        Dim objMfpAppGroupSetting As MfpAppGroupSetting = GetControlType(objControl)

        objMfpAppGroupSetting.ctlAppGroupEnable.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlAppGroupEnable), _
            Utility.CAdmin.GetAppGroupMenuList(True, intMenuNo, objDevice), _
            objMfpAppGroupSetting.ToolTip1, _
            objParameterInfo, _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupEnable_Checked", "", ""), _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupEnable_UnChecked", "", ""), _
            "", _
            CConst.DoControlEnable.Yes, _
            CConst.DoDispValueOnSpread.Yes)

        objMfpAppGroupSetting.ctlAppGroupName.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlAppGroupName), _
            UserComponent.PsaInputText.ControlType.SingleTypeASCII, _
            objMfpAppGroupSetting.ToolTip1, _
            objParameterInfo, _
            CConst.IsReadOnly.No, _
            CConst.DoDispValueOnSpread.Yes)

        '↓2013/02/08 for wt_No.43
        objMfpAppGroupSetting.ctlAppGroupName.txtData.txtData.MaxLength = 16
        ' The supplement label's text is treated as a format template, so the fill depends on how
        ' many placeholders it has. With "{1}" present, {0} becomes "8" and {1} becomes "16"; for
        ' example "{0}-{1}" turns into "8-16". Otherwise only {0} is filled with "16", matching
        ' the MaxLength just set. Because the label's own text is overwritten, a second call finds
        ' no placeholders left, and String.Format then returns the text unchanged.
        If objMfpAppGroupSetting.ctlAppGroupName.txtData.lblSupplement.Text.IndexOf("{1}") > -1 Then
            objMfpAppGroupSetting.ctlAppGroupName.txtData.lblSupplement.Text = String.Format(objMfpAppGroupSetting.ctlAppGroupName.txtData.lblSupplement.Text, "8", "16")
        Else
            objMfpAppGroupSetting.ctlAppGroupName.txtData.lblSupplement.Text = String.Format(objMfpAppGroupSetting.ctlAppGroupName.txtData.lblSupplement.Text, "16")
        End If
        '↑2013/02/08 for wt_No.43

        objMfpAppGroupSetting.ctlAppGroupIcon.InitControl( _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_EnableMessage", "", ""), _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_DisableMessage", "", ""), _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_SizeOverErrMessage", "", ""), _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_OutMemErrMessage", "", ""), _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_Filter", "", ""), _
            Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_FilterIndex", "", ""), _
            GetDefineItem(CConst.TypeAdminSetting.ctlAppGroupIcon), _
            objMfpAppGroupSetting.ToolTip1, _
            objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)

        objMfpAppGroupSetting = Nothing

    End Sub

    ''' <summary>
    ''' Looks up the definition item for each child in the shared AppGroup definition object. It
    ''' returns Nothing for any other type, so InitControl would pass Nothing on.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
        Dim objFlag As Define.Objects.DevicePermanentSetting.CAppGroup = Define.Validater.DefDevicePermanentSetting_AppGroup
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAppGroupEnable
                Return objFlag.AppGroupEnabled
            Case CConst.TypeAdminSetting.ctlAppGroupName
                Return objFlag.AppGroupName
            Case CConst.TypeAdminSetting.ctlAppGroupIcon
                Return objFlag.AppGroupIcon
            Case Else
                objFlag = Nothing
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Scans PanelTopMenuList in order and takes the first top menu whose OpenapiAppGroupId equals
    ''' the group ID. If no menu matches, the result stays "0". For example, menus with IDs "A" and
    ''' "B" and indexes "1" and "2" give "2" for ID "B" and "0" for ID "C".
    ''' </summary>
    Private Shared Function GetTopMenuIndex(ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting, ByVal strAppGroupId As String) As String
        Dim strTopMenuIndex As String = "0"
        For Each objTopMenu As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu In objOriginalDeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            ' Equals is called on the menu's ID, so a menu whose OpenapiAppGroupId is Nothing
            ' raises an exception instead of being skipped.
            If objTopMenu.OpenapiAppGroupId.Equals(strAppGroupId) Then
                strTopMenuIndex = objTopMenu.Index
                Exit For
            End If
        Next
        Return strTopMenuIndex
    End Function
End Class
End Namespace
