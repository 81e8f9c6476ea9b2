' Static helpers that let a generic admin-setting screen drive the app group settings component
' while holding it only as a plain Control. Each public method casts the control to
' MfpAppGroupSetting and uses the TypeAdminSetting value to pick one of three children: the enable
' check-combo, the group name text and the icon setting. InitControl has to run before the value
' readers, because it binds each child to its definition item, tooltip, parameter info and
' resource strings. GetDefaultData builds baseline values from the original device settings, using
' the top-menu list to fill in the enable value, and GUIToObject leaves the write-back to the
' component itself.
Namespace GUI.MdiChild.AdminSetting.Common.Process.RegApp

    ''' <summary>
    ''' アプリグループ設定関係
    ''' </summary>
    Public Class CAppGroupSetting

#Region " Method "

#Region " GUI操作関係 "

#Region " Private "

        ''' <summary>
        ''' オブジェクト変換
        ''' </summary>
        ''' <param name="objControl">オブジェクト</param>
        ''' <returns>変換オブジェクト</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserComponent.MfpAppGroupSetting

            ' Every public helper relies on this cast. A control of any other type throws
            ' InvalidCastException here, and Nothing passes through, so the caller's next member
            ' access throws NullReferenceException.
            Return CType(objControl, DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserComponent.MfpAppGroupSetting)

        End Function

#End Region

#Region " Public "

        ''' <summary>
        ''' 画面表示値を取得
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="enmType">コントロール種別</param>
        ''' <returns>画面表示値</returns>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As Common.CConst.TypeAdminSetting) As String

            ' Any enum value other than the three app group types skips every Case and returns
            ' this empty string instead of failing.
            Dim strWk As String = ""
            Dim objConvertControl As UserComponent.MfpAppGroupSetting = GetControlType(objControl)

            Select Case enmType

                Case Common.CConst.TypeAdminSetting.ctlAppGroupEnable
                    ' This method reads each child through GetValue, while GetDisplayValue reads
                    ' the same three children through GetText. Callers choose between the two by
                    ' whether they need the stored value or the text the child shows.
                    strWk = objConvertControl.ctlAppGroupEnable.GetValue()

                Case Common.CConst.TypeAdminSetting.ctlAppGroupName
                    strWk = objConvertControl.ctlAppGroupName.GetValue()

                Case Common.CConst.TypeAdminSetting.ctlAppGroupIcon
                    strWk = objConvertControl.ctlAppGroupIcon.GetValue()

            End Select

            ' Clearing the local only drops this method's reference; the component and its
            ' children are left untouched.
            objConvertControl = Nothing

            Return strWk

        End Function

        ''' <summary>
        ''' 画面表示値(コントロール選択値変換後)を取得
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="enmType">コントロール種別</param>
        ''' <returns>画面表示値</returns>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As Common.CConst.TypeAdminSetting) As String

            ' As in GetDisplayData, an unmatched enum value returns an empty string.
            Dim strWk As String = ""
            Dim objConvertControl As UserComponent.MfpAppGroupSetting = GetControlType(objControl)

            Select Case enmType

                Case Common.CConst.TypeAdminSetting.ctlAppGroupEnable
                    strWk = objConvertControl.ctlAppGroupEnable.GetText

                Case Common.CConst.TypeAdminSetting.ctlAppGroupName
                    strWk = objConvertControl.ctlAppGroupName.GetText

                Case Common.CConst.TypeAdminSetting.ctlAppGroupIcon
                    strWk = objConvertControl.ctlAppGroupIcon.GetText

            End Select

            objConvertControl = Nothing

            Return strWk

        End Function

        ''' <summary>
        ''' コントロールを取得
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="enmType">コントロール種別</param>
        ''' <returns>対象コントロール</returns>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As Common.CConst.TypeAdminSetting) As Control

            ' Unlike the value readers, this method has no default result for an unmatched type,
            ' so that case is handled explicitly below.
            Dim objConvertControl As UserComponent.MfpAppGroupSetting = GetControlType(objControl)

            Select Case enmType

                Case Common.CConst.TypeAdminSetting.ctlAppGroupEnable
                    Return objConvertControl.ctlAppGroupEnable

                Case Common.CConst.TypeAdminSetting.ctlAppGroupName
                    Return objConvertControl.ctlAppGroupName

                Case Common.CConst.TypeAdminSetting.ctlAppGroupIcon
                    Return objConvertControl.ctlAppGroupIcon

                ' Callers must check for Nothing, since any enum value outside the three app group
                ' types lands here.
                Case Else
                    objConvertControl = Nothing
                    Return Nothing

            End Select

        End Function

        ''' <summary>
        ''' 初期値を取得
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">オリジナル機器設定情報</param>
        ''' <param name="enmType">コントロール種別</param>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="intIndex">グリッド上の行位置</param>
        ''' <returns>初期値</returns>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, _
                                              ByVal enmType As Common.CConst.TypeAdminSetting, _
                                              ByVal objControl As Control, _
                                              ByVal intIndex As Integer) As String

            Dim strWK As String = ""
            ' The row is taken from the original settings by grid row position before the type is
            ' checked, so an intIndex outside OpenapiAppGroupList fails here even for an unmatched
            ' enmType.
            Dim objOriginalAppGroupSetting As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup = objOriginalDeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(intIndex)

            Select Case enmType

                Case Common.CConst.TypeAdminSetting.ctlAppGroupEnable
                    ' The enable baseline combines two sources: the group's IsEnable flag, and the
                    ' top-menu index found by matching the group's Index against top-menu group
                    ' IDs. If no entry matches, "0" is used.
                    strWK = GetControlType(objControl).ctlAppGroupEnable.CreateValueList(objOriginalAppGroupSetting.IsEnable, GetTopMenuIndex(objOriginalDeviceAdminSetting, objOriginalAppGroupSetting.Index))

                Case Common.CConst.TypeAdminSetting.ctlAppGroupName
                    ' The name baseline is the stored group name unchanged; no control helper
                    ' formats it.
                    strWK = objOriginalAppGroupSetting.GroupName

                Case Common.CConst.TypeAdminSetting.ctlAppGroupIcon
                    ' The icon baseline is built by the icon control's own CreateValueList from
                    ' the registration flag and the icon data. It therefore has the same format
                    ' that control produces for its current value.
                    strWK = GetControlType(objControl).ctlAppGroupIcon.CreateValueList(objOriginalAppGroupSetting.IsIconRegistration, objOriginalAppGroupSetting.IconData)

            End Select

            objOriginalAppGroupSetting = Nothing

            Return strWK

        End Function

        ''' <summary>
        ''' 対象のパネルのみを表示する
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="enmType">コントロール種別</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As Common.CConst.TypeAdminSetting)

            Dim objConvertControl As UserComponent.MfpAppGroupSetting = GetControlType(objControl)

            Select Case enmType

                Case Common.CConst.TypeAdminSetting.ctlAppGroupEnable
                    ' Only the selected child has Visible set to True here; the other two keep
                    ' whatever visibility they already had. Each cast expects the child to be the
                    ' named admin user control.
                    CType(objConvertControl.ctlAppGroupEnable, UserControl.UCtlAdminCheckCombo).Visible = True

                Case Common.CConst.TypeAdminSetting.ctlAppGroupName
                    CType(objConvertControl.ctlAppGroupName, UserControl.UCtlAdminText).Visible = True

                Case Common.CConst.TypeAdminSetting.ctlAppGroupIcon
                    CType(objConvertControl.ctlAppGroupIcon, UserControl.UCtlAdminRegAppIconSetting).Visible = True

            End Select

            objConvertControl = Nothing

        End Sub

        ''' <summary>
        ''' 設定情報へ値を展開する
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objDeviceAdminSetting">機器設定情報</param>
        Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                      ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)

            ' The component does its own mapping into the settings object, and the ByRef argument
            ' is handed on so that mapping works on the caller's variable.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' コントロールを初期化する
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objParameterInfo">制御定義情報</param>
        ''' <param name="objDevice">機器情報</param>
        ''' <param name="intMenuNo">メニュー番号</param>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo, _
                                      ByVal objDevice As DataObjectV67.CDevice, _
                                      ByVal intMenuNo As Integer)

            ' The three children are set up in turn, each with the definition item from
            ' GetDefineItem and the component's shared ToolTip1.
            Dim objConvertControl As UserComponent.MfpAppGroupSetting = GetControlType(objControl)

            'アプリグループ設定
            objConvertControl.ctlAppGroupEnable.InitControl(GetDefineItem(Common.CConst.TypeAdminSetting.ctlAppGroupEnable), _
                                                            Utility.CAdmin.GetAppGroupMenuList(True, intMenuNo, objDevice), _
                                                            objConvertControl.ToolTip1, _
                                                            objParameterInfo, _
                                                            DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupEnable_Checked", "", ""), _
                                                            DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupEnable_UnChecked", "", ""), _
                                                            "", _
                                                            Common.CConst.DoControlEnable.Yes, _
                                                            Common.CConst.DoDispValueOnSpread.Yes)

            ' The name field uses the Store input type, is not read-only, and shows its value on
            ' the spread.
            objConvertControl.ctlAppGroupName.InitControl(GetDefineItem(Common.CConst.TypeAdminSetting.ctlAppGroupName), _
                                                          DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent.PsaInputText.ControlType.Store, _
                                                          objConvertControl.ToolTip1, _
                                                          objParameterInfo, _
                                                          Common.CConst.IsReadOnly.No, _
                                                          Common.CConst.DoDispValueOnSpread.Yes)
            ' The limit is set after InitControl, so this 16-character cap is the one left on the
            ' inner text box.
            objConvertControl.ctlAppGroupName.txtData.txtData.MaxLength = 16
            '全角/半角の各項目の文字数を表示する
            If objConvertControl.ctlAppGroupName.txtData.lblSupplement.Text.IndexOf("{1}") > -1 Then
                ' The supplement label is used as a format template. If it has a second
                ' placeholder, it receives 8 and 16, so a label such as "{0} / {1}" becomes "8 /
                ' 16". Otherwise only 16 is supplied. Once formatted, the label has no
                ' placeholders left, so running this again leaves plain text unchanged.
                objConvertControl.ctlAppGroupName.txtData.lblSupplement.Text = String.Format(objConvertControl.ctlAppGroupName.txtData.lblSupplement.Text, "8", "16")
            Else
                objConvertControl.ctlAppGroupName.txtData.lblSupplement.Text = String.Format(objConvertControl.ctlAppGroupName.txtData.lblSupplement.Text, "16")
            End If

            ' The icon child gets its enable and disable messages, size-over and out-of-memory
            ' error messages, and a file filter with its filter index, all from resources. Its
            ' definition item, tooltip and parameter info come after these.
            objConvertControl.ctlAppGroupIcon.InitControl(DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_EnableMessage", "", ""), _
                                                     DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_DisableMessage", "", ""), _
                                                     DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_SizeOverErrMessage", "", ""), _
                                                     DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_OutMemErrMessage", "", ""), _
                                                     DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_Filter", "", ""), _
                                                     DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_FilterIndex", "", ""), _
                                                     GetDefineItem(Common.CConst.TypeAdminSetting.ctlAppGroupIcon), _
                                                     objConvertControl.ToolTip1, _
                                                     objParameterInfo, _
                                                     Common.CConst.DoDispValueOnSpread.Yes)

            ' Only the local reference is released; the initialised children stay bound to their
            ' settings.
            objConvertControl = Nothing

        End Sub

#End Region

#End Region

        ''' <summary>
        '''  定義情報を取得する
        ''' </summary>
        ''' <param name="enmType">コントロール種別</param>
        ''' <returns>対象項目の定義情報</returns>
        Private Shared Function GetDefineItem(ByVal enmType As Common.CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

            ' The three definition items come from one shared app group definition on the
            ' validator, so InitControl and any other user of these definitions see the same
            ' objects.
            Dim objAppGroup As Define.Objects.DevicePermanentSetting.CAppGroup = Define.Validater.DefDevicePermanentSetting_AppGroup

            Select Case enmType

                Case Common.CConst.TypeAdminSetting.ctlAppGroupEnable
                    Return objAppGroup.AppGroupEnabled

                Case Common.CConst.TypeAdminSetting.ctlAppGroupName
                    Return objAppGroup.AppGroupName

                Case Common.CConst.TypeAdminSetting.ctlAppGroupIcon
                    Return objAppGroup.AppGroupIcon

                ' Unmatched types yield Nothing. InitControl only asks for the three matched
                ' types, so it never receives this.
                Case Else
                    objAppGroup = Nothing
                    Return Nothing

            End Select

        End Function

#End Region

#Region " For DataObject "

        ''' <summary>
        ''' トップメニュー表示インデックスを取得
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">オリジナル機器情報</param>
        ''' <param name="strAppGroupId">アプリグループID</param>
        ''' <returns>トップメニュー表示インデックス</returns>
        Private Shared Function GetTopMenuIndex(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, _
                                                ByVal strAppGroupId As String) As String

            ' "0" is the result when the top-menu list is empty or no entry carries the requested
            ' group ID.
            Dim strWK As String = "0"

            For Each objPanelTopMenu As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu In objOriginalDeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList

                ' Entries are compared in list order and Exit For stops at the first match, so if
                ' several entries share one group ID only the earliest index is returned.
                If objPanelTopMenu.OpenapiAppGroupId.Equals(strAppGroupId) = True Then

                    strWK = objPanelTopMenu.Index
                    Exit For

                End If

            Next

            ' The index comes back as a string so GetDefaultData can pass it straight to the
            ' enable control's CreateValueList.
            Return strWK

        End Function

#End Region

    End Class

End Namespace
