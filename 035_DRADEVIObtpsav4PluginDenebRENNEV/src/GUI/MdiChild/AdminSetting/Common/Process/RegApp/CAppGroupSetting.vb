' Shared helpers that connect an MfpAppGroupSetting panel to device admin-setting data for three
' app-group settings: the enable state, the name and the icon. Each public method takes a plain
' Control, casts it through GetControlType, and then switches on a TypeAdminSetting value to reach
' the matching child control. InitControl sets up the three child controls with define items, a
' menu list and resource texts. GetDefaultData reads the original device settings at a given list
' index, while GUIToObject leaves the write-back to the panel itself. The class has no fields, so
' no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process.RegApp

	Public Class CAppGroupSetting

#Region "Function"

#Region "Method"

#Region "Common Method"

		''' <summary>
		''' Control 
		''' </summary>
		Private Overloads Shared Function GetControlType(ByVal objControl As Control) As MfpAppGroupSetting
			' CType throws InvalidCastException when the control is not an MfpAppGroupSetting or
			' derived from it, and passes Nothing through as Nothing, so every caller below then
			' fails on its first member access.
			Return CType(objControl, MfpAppGroupSetting)
		End Function

		''' <summary>
		''' Command GUIControl to Display Format
		''' </summary>
		Public Overloads Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			' The empty string is the result for any TypeAdminSetting outside the three app-group
			' cases, because the Select has no Case Else.
			Dim strReturn As String = ""
			Dim ppCtrl As MfpAppGroupSetting = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlAppGroupEnable              '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟの使用可否
					' GetDisplayData reads each child's GetValue, the stored form of the setting,
					' whereas GetDisplayValue below reads GetText, the text shown to the user.
					strReturn = ppCtrl.ctlAppGroupEnable.GetValue()

				Case CConst.TypeAdminSetting.ctlAppGroupName                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ名
					strReturn = ppCtrl.ctlAppGroupName.GetValue()

				Case CConst.TypeAdminSetting.ctlAppGroupIcon                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟｱｲｺﾝ
					strReturn = ppCtrl.ctlAppGroupIcon.GetValue()

			End Select

			' Clearing the local only drops this method's reference and has no effect on the
			' control itself.
			ppCtrl = Nothing
			Return strReturn

		End Function

		''' <summary>
		''' Command GUIControl to Display Format
		''' </summary>
		Public Overloads Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim strReturn As String = ""
			Dim ppCtrl As MfpAppGroupSetting = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlAppGroupEnable              '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟの使用可否
					' GetText is used here rather than GetValue, so for the enable and icon
					' controls the result can differ from GetDisplayData for the same control.
					strReturn = ppCtrl.ctlAppGroupEnable.GetText()

				Case CConst.TypeAdminSetting.ctlAppGroupName                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ名
					strReturn = ppCtrl.ctlAppGroupName.GetText()

				Case CConst.TypeAdminSetting.ctlAppGroupIcon                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟｱｲｺﾝ
					strReturn = ppCtrl.ctlAppGroupIcon.GetText()

			End Select

			ppCtrl = Nothing
			Return strReturn

		End Function

		''' <summary>
		''' Get Control
		''' </summary>
		Public Overloads Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
			' Returns the child control itself rather than its contents, so callers can work on it
			' directly.
			Dim ppCtrl As MfpAppGroupSetting = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlAppGroupEnable              '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟの使用可否
					Return ppCtrl.ctlAppGroupEnable

				Case CConst.TypeAdminSetting.ctlAppGroupName                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ名
					Return ppCtrl.ctlAppGroupName

				Case CConst.TypeAdminSetting.ctlAppGroupIcon                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟｱｲｺﾝ
					Return ppCtrl.ctlAppGroupIcon

				Case Else
					' Unknown types give Nothing, and callers must check for it before using the
					' result.
					ppCtrl = Nothing
					Return Nothing
			End Select

		End Function

		''' <summary>
		''' Get default data
		''' </summary>
		Public Overloads Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control, ByVal intIndex As Integer) As String
			Dim strReturn As String = ""
			' intIndex picks the group from the original device's app group list, so it must be a
			' valid position in that list.
			Dim objAppGroup As COpenapiAppGroup = objOriginalDeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(intIndex)


			Select Case enmType
				Case CConst.TypeAdminSetting.ctlAppGroupEnable              '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟの使用可否
					' The enable value combines the group's IsEnable flag with the top menu index
					' found for this group; the group's Index is passed in as the id that
					' GetTopMenuIndex matches against each top menu entry's OpenapiAppGroupId.
					strReturn = GetControlType(objControl).ctlAppGroupEnable.CreateValueList(objAppGroup.IsEnable, GetTopMenuIndex(objOriginalDeviceAdminSetting, objAppGroup.Index))
				Case CConst.TypeAdminSetting.ctlAppGroupName                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ名
					strReturn = objAppGroup.GroupName
				Case CConst.TypeAdminSetting.ctlAppGroupIcon                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟｱｲｺﾝ
					' The icon value is built from both the registration flag and the icon data,
					' so the control's CreateValueList decides how an unregistered icon is
					' represented.
					strReturn = GetControlType(objControl).ctlAppGroupIcon.CreateValueList(objAppGroup.IsIconRegistration, objAppGroup.IconData)
			End Select
            objAppGroup = Nothing

			Return strReturn

		End Function

		''' <summary>
		''' Visible Target Panel
		''' </summary>
		Public Overloads Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
			' Only ever sets Visible to True, and the method never hides a control; unknown types
			' change nothing.
			Dim ppCtrl As MfpAppGroupSetting = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlAppGroupEnable              '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟの使用可否
					ppCtrl.ctlAppGroupEnable.Visible = True

				Case CConst.TypeAdminSetting.ctlAppGroupName                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ名
					ppCtrl.ctlAppGroupName.Visible = True

				Case CConst.TypeAdminSetting.ctlAppGroupIcon                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟｱｲｺﾝ
					ppCtrl.ctlAppGroupIcon.Visible = True

			End Select

			ppCtrl = Nothing

		End Sub

#End Region

#Region "Specialize Method for each control"

		''' <summary>
		''' Convert GUI to Object
		''' </summary>
		''' <param name="objDeviceAdminSetting">CDeviceAdminSetting　Object</param>
		Public Overloads Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
			' The panel does the actual conversion; objDeviceAdminSetting is passed on ByRef, so
			' the panel receives the caller's reference.
			GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
		End Sub

		''' <summary>
		''' Init Control
		''' </summary>
		Public Overloads Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice, ByVal intMenuNo As Integer)
			' The enable control gets its define item, the app group menu list built by CAdmin
			' from the menu number and device, and resource texts for the checked and unchecked
			' states.
			Dim ppCtrl As MfpAppGroupSetting = GetControlType(objControl)
			'   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ Enable
			ppCtrl.ctlAppGroupEnable.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAppGroupEnable), CAdmin.GetAppGroupMenuList(True, intMenuNo, objDevice), ppCtrl.ToolTip1, objParameterInfo,
												 CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupEnable_Checked", "", ""),
												 CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupEnable_UnChecked", "", ""), "",
												 CConst.DoControlEnable.Yes, CConst.DoDispValueOnSpread.Yes)

			'   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ名
			ppCtrl.ctlAppGroupName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAppGroupName), UserComponent.PsaInputText.ControlType.Text, ppCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			' Limits typed input to 16 characters, the same upper bound written into the
			' supplement label below.
			ppCtrl.ctlAppGroupName.txtData.txtData.MaxLength = 16
			' The supplement label text is a format template; when it has a {1} placeholder it
			' gets a range of 8 and 16, and otherwise only {0} is filled with 16, so a template
			' like "Up to {0} characters" becomes "Up to 16 characters".
			If ppCtrl.ctlAppGroupName.txtData.lblSupplement.Text.IndexOf("{1}") > -1 Then
				ppCtrl.ctlAppGroupName.txtData.lblSupplement.Text = String.Format(ppCtrl.ctlAppGroupName.txtData.lblSupplement.Text, "8", "16")
			Else
				ppCtrl.ctlAppGroupName.txtData.lblSupplement.Text = String.Format(ppCtrl.ctlAppGroupName.txtData.lblSupplement.Text, "16")
			End If
			'   ｱﾌﾟﾘｸﾞﾙｰﾌﾟアイコン
			ppCtrl.ctlAppGroupIcon.InitControl(CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_EnableMessage", "", ""),
											   CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_DisableMessage", "", ""),
											   CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_SizeOverErrMessage", "", ""),
											   CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_OutMemErrMessage", "", ""),
											   CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_Filter", "", ""),
											   CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_FilterIndex", "", ""),
											   GetDefineItem(CConst.TypeAdminSetting.ctlAppGroupIcon), ppCtrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			ppCtrl = Nothing
		End Sub

		''' <summary>
		''' Get DefineItem
		''' </summary>
		''' <param name="enmType">Target Control Type</param>
		''' <returns>CDefineItem　Object</returns>
		Private Overloads Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
			' All three define items come from the shared DefDevicePermanentSetting_AppGroup
			' entry, one member for each setting.
			Dim dpsAppGroup As CAppGroup = DefDevicePermanentSetting_AppGroup

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlAppGroupEnable              '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟの使用可否
					Return dpsAppGroup.AppGroupEnabled

				Case CConst.TypeAdminSetting.ctlAppGroupName                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟ名
					Return dpsAppGroup.AppGroupName

				Case CConst.TypeAdminSetting.ctlAppGroupIcon                '   ｱﾌﾟﾘｸﾞﾙｰﾌﾟｱｲｺﾝ
					Return dpsAppGroup.AppGroupIcon

				Case Else
					dpsAppGroup = Nothing
					' Unknown types return Nothing, which would then be handed on to an
					' InitControl call.
					Return Nothing
			End Select

		End Function

		''' <summary>
		''' Get Index Array for Top Menu
		''' </summary>
		Private Overloads Shared Function GetTopMenuIndex(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal strAppGroupId As String) As String
			' "0" is the result when no top menu entry refers to the group.
			Dim strIndexArr As String = "0"
            Dim objTopMenu As CPanelTopMenu
			'   Get Setting Checked
			For Each objTopMenu In objOriginalDeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
                ' The first entry whose OpenapiAppGroupId equals the id wins, and Exit For stops
                ' the search; with entries for ids "A" and "B" and an id of "B", the second
                ' entry's Index is returned.
                If objTopMenu.OpenapiAppGroupId.Equals(strAppGroupId) Then
                    strIndexArr = objTopMenu.Index
                    Exit For
                End If
            Next
            ' GetDefaultData passes this index string, together with IsEnable, into the enable
            ' control's CreateValueList.
            Return strIndexArr
		End Function

#End Region

#End Region

#End Region

	End Class

End Namespace
