' Static helpers let a generic admin-setting screen work with an MfpRegAppListSetting control
' through plain Control references and a CConst.TypeAdminSetting key. Most public methods first
' cast the control with GetControlType, then branch on the key to reach either the list-name child
' control or the icon child control. Any other key falls through, giving an empty string, Nothing
' or no action. InitControl sets up both child controls, and GUIToObject passes the screen values
' into the device admin-setting object. GetDefaultData reads the stored values from the first
' entry of the panel's OpenAPI app list rather than from the screen.
Namespace GUI.MdiChild.AdminSetting.Common.Process
Public Class CRegAppListSetting

#Region "Method"
#Region "private"
    ''' <summary>
    ''' IT-infra4.2-PhaseCustomize-C-0035（2台出力中にコントロール可能にしてください）
    ''' ｺﾝﾄﾛｰﾙの型を取得します。
    ''' </summary>
    ''' <param name="objControl">Control</param>
    Private Shared Function GetControlType(ObjControl As Control) As MfpRegAppListSetting
        Dim objMfpRegAppListSetting As MfpRegAppListSetting

        ' DirectCast throws InvalidCastException when the control is some other type. A Nothing
        ' argument passes through as Nothing, so the callers then fail when they access a member
        ' of the result.
        objMfpRegAppListSetting = DirectCast(ObjControl, MfpRegAppListSetting)

        Return objMfpRegAppListSetting
    End Function

#End Region
#Region "public"
    ''' <summary>
    ''' 表示データを取得します。
    ''' </summary>
    ''' <param name="objControl">Control</param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(
        ByVal objControl As Control,
        ByVal enmType As CConst.TypeAdminSetting
    ) As String

        ' Starts as an empty string, so any key other than the name or icon key returns "".
        Dim strDispData As String = ""
        Dim objMfpRegAppListSetting As MfpRegAppListSetting

        objMfpRegAppListSetting = GetControlType(ObjControl:=objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlRegAppListName
                ' This method reads GetValue, while GetDisplayValue reads GetText from the same
                ' child control. Keep both in step when adding a key.
                strDispData = objMfpRegAppListSetting.ctlRegAppListName.GetValue
            Case CConst.TypeAdminSetting.ctlRegAppListIcon
                strDispData = objMfpRegAppListSetting.ctlRegAppListIcon.GetValue
            Case Else
        End Select
        ' This only drops the local reference. The control itself is not changed or disposed.
        objMfpRegAppListSetting = Nothing

        Return strDispData

    End Function

    ''' <summary>
    ''' 表示データを取得します。
    ''' </summary>
    ''' <param name="objControl">Control</param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(
        ByVal objControl As Control,
        ByVal enmType As CConst.TypeAdminSetting
    ) As String

        Dim strDispData As String = ""

        Dim objMfpRegAppListSetting As MfpRegAppListSetting

        objMfpRegAppListSetting = GetControlType(ObjControl:=objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlRegAppListName
                strDispData = objMfpRegAppListSetting.ctlRegAppListName.GetText
            Case CConst.TypeAdminSetting.ctlRegAppListIcon
                strDispData = objMfpRegAppListSetting.ctlRegAppListIcon.GetText
            Case Else
        End Select
        objMfpRegAppListSetting = Nothing
        Return strDispData

    End Function

    ''' <summary>
    ''' ControlのIndexを取得します。
    ''' </summary>
    ''' <param name="objControl">Control</param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(
        ByVal objControl As Control,
        ByVal enmType As CConst.TypeAdminSetting
    ) As Control
        Dim objMfpRegAppListSetting As MfpRegAppListSetting
        Dim objControlRet As Control

        objMfpRegAppListSetting = GetControlType(ObjControl:=objControl)

        ' Returns the live child control instance, so anything the caller does to it acts directly
        ' on the screen.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlRegAppListName
                objControlRet = objMfpRegAppListSetting.ctlRegAppListName
            Case CConst.TypeAdminSetting.ctlRegAppListIcon
                objControlRet = objMfpRegAppListSetting.ctlRegAppListIcon
            ' For any other key the result is Nothing, and callers must check for it before use.
            Case Else
                objMfpRegAppListSetting = Nothing
                objControlRet = Nothing
        End Select

        Return objControlRet
    End Function


#End Region

#End Region
#Region "Extend Class Common Function"

    ''' <summary>
    ''' 一覧表示するデータを返却します。
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">オリジナルのデバイスの管理者設定 CDeviceAdminSettingｸﾗｽ</param>
    ''' <param name="enmType">呼び出した元の区分 CConst.TypeAdminSettingｸﾗｽ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(
        ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting,
        ByVal enmType As CConst.TypeAdminSetting,
        ByVal objControl As Control
    ) As String

        Dim strDefaultData As String = ""
        Dim objBasicSettingpnlPanel As DataObjectV613.Device.AdminSetting.Permanent.CPanel

        ' Values come from the original settings object, not from the control, so edits made on
        ' screen do not affect this result. PermanentSetting.Panel and its OpenapiAppList must
        ' exist with at least one entry, or the indexing below throws.
        objBasicSettingpnlPanel = objOriginalDeviceAdminSetting.PermanentSetting.Panel
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlRegAppListName
                ' Only entry 0 of the app list is consulted. Later entries never affect the
                ' default.
                strDefaultData = objBasicSettingpnlPanel.OpenapiAppSetting.OpenapiAppList(0).AppListName
            Case CConst.TypeAdminSetting.ctlRegAppListIcon
                ' The icon default is not a raw field. The icon control's CreateValueList builds
                ' it from the registration flag and the icon data. For this key, objControl must
                ' therefore be an MfpRegAppListSetting, whereas the name key never uses it.
                strDefaultData = DirectCast(objControl, MfpRegAppListSetting).ctlRegAppListIcon.CreateValueList(objBasicSettingpnlPanel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration, _
                                                                                                  objBasicSettingpnlPanel.OpenapiAppSetting.OpenapiAppList(0).IconData)
            Case Else
        End Select
        objBasicSettingpnlPanel = Nothing
        Return strDefaultData

    End Function

    ''' <summary>
    ''' 対象のパネルを表示します。
    ''' </summary>
    ''' <param name="enmType">呼び出した元の区分 CConst.TypeAdminSettingｸﾗｽ</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(
        ByVal objControl As Control,
        ByVal enmType As CConst.TypeAdminSetting
   )

        Dim objMfpRegAppListSetting As MfpRegAppListSetting
        objMfpRegAppListSetting = GetControlType(ObjControl:=objControl)

        ' Only the selected child is made visible. The other child's visibility is left as it was.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlRegAppListName
                objMfpRegAppListSetting.ctlRegAppListName.Visible = True
            Case CConst.TypeAdminSetting.ctlRegAppListIcon
                objMfpRegAppListSetting.ctlRegAppListIcon.Visible = True

            Case Else
        End Select

        objMfpRegAppListSetting = Nothing

    End Sub

    ''' <summary>
    ''' GUIｵﾌﾞｼﾞｪｸﾄのﾃﾞｰﾀを設定します。
    ''' </summary>
    ''' <param name="objControl">Control</param>
    ''' <param name="objDeviceAdminSetting">ﾃﾞﾊﾞｲｽ用管理者設定データ 設定値をDeviceAdminSetting()に格納します。</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(
        ByVal objControl As Control,
        ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting
    )
        Dim objMfpRegAppListSetting As MfpRegAppListSetting

        objMfpRegAppListSetting = GetControlType(ObjControl:=objControl)
        ' The ByRef settings object is forwarded, so the control's own GUIToObject writes the
        ' screen values straight into the caller's instance.
        objMfpRegAppListSetting.GUIToObject(objDeviceAdminSetting)

    End Sub

    ''' <summary>
    ''' コントロールを初期化します。
    ''' </summary>
    ''' <param name="objParameterInfo"></param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(
       ByVal objControl As Control,
       ByVal objParameterInfo As CParameterInfo
    )
        Dim objMfpRegAppListSetting As MfpRegAppListSetting


        objMfpRegAppListSetting = GetControlType(ObjControl:=objControl)

        '--------------------------------------
        ' 登録アプリ一覧名
        '--------------------------------------
        With objMfpRegAppListSetting

            ' The name field is set up as an editable text input that shares the control's
            ' ToolTip1 and shows its value on the spread.
            objMfpRegAppListSetting.ctlRegAppListName.InitControl(Process.CRegAppListSetting.GetDefineItem(CConst.TypeAdminSetting.ctlRegAppListName), _
                                                        UserComponent.PsaInputText.ControlType.Text, _
                                                        objMfpRegAppListSetting.ToolTip1, _
                                                        objParameterInfo, _
                                                        CConst.IsReadOnly.No, _
                                                        CConst.DoDispValueOnSpread.Yes)
            ' The name text box accepts at most 16 characters.
            objMfpRegAppListSetting.ctlRegAppListName.txtData.MaxLength = 16

            ' The supplement label's current text is used as a format template. If it contains a
            ' {1} placeholder, {0} becomes "8" and {1} becomes "16"; for example "{0}/{1}" turns
            ' into "8/16". Otherwise only {0} is filled, with "16". The label is overwritten, so a
            ' second run formats the already filled text, which has no placeholders left and stays
            ' as it is.
            If objMfpRegAppListSetting.ctlRegAppListName.txtData.lblSupplement.Text.IndexOf("{1}") > -1 Then
                objMfpRegAppListSetting.ctlRegAppListName.txtData.lblSupplement.Text = String.Format(objMfpRegAppListSetting.ctlRegAppListName.txtData.lblSupplement.Text, "8", "16")
            Else
                objMfpRegAppListSetting.ctlRegAppListName.txtData.lblSupplement.Text = String.Format(objMfpRegAppListSetting.ctlRegAppListName.txtData.lblSupplement.Text, "16")
            End If

        End With


        '--------------------------------------
        ' 登録アプリアイコン
        '--------------------------------------
        With objMfpRegAppListSetting

            ' The icon control reuses the resource keys of the app group icon screen. They supply
            ' its enable and disable messages, its size-over and out-of-memory error messages, and
            ' the filter and filter index for file selection.
            .ctlRegAppListIcon.InitControl(DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_EnableMessage", "", ""),
                                DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_DisableMessage", "", ""),
                                DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_SizeOverErrMessage", "", ""),
                                DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_OutMemErrMessage", "", ""),
                                DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_Filter", "", ""),
                                DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("GUI_MdiChild_AdminSetting_MfpAppGroupSetting_pnlDetail_grpSetting_ctlAppGroupIcon_FilterIndex", "", ""),
                                GetDefineItem(CConst.TypeAdminSetting.ctlRegAppListIcon),
                                .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        End With

        objMfpRegAppListSetting = Nothing

    End Sub

    ''' <summary>
    ''' 区分に合うPermanentLimitSettingValidaterｸﾗｽ配下のｸﾗｽを返却します。
    ''' </summary>
    ''' <param name="enmType">呼び出した元の区分 CConst.TypeAdminSettingｸﾗｽ</param>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter.CDefineItem

        With DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater.DefDevicePermanentSetting_RegAppList
        End With

        Return Nothing

    End Function
#End Region

End Class
End Namespace
