' Shows the device admin setting's weekly timer on eleven sub-panels (power on/off, learning
' setting, seven days, lunch-time off, overtime) and copies them back to a settings object through
' GUIToObject. A list view picks which panel is visible, and myTypeList maps each list row to its
' panel type. On Load, ObjectToGUI fills the panels, builds the rows, applies the enable state and
' only then attaches the DataChanged handlers. Each handler forwards its panel type to
' CControl.DataChengedProcess. Template buttons either write a stored template into the device
' data and redisplay it, or save the current device data as a new template, up to 100 entries.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AdminSetting.PowerManage
Public Class MfpWeeklyTimerSetting
    Inherits GUI.MdiChild.AbstractMfpView

#Region "宣言"

    ''' <summary>
    ''' Shows errors under the title taken from m_ParameterInfo; it is used only for the
    ''' template-limit message.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Helper that owns the list view, row creation, panel switching and change processing; every
    ''' event path of this view goes through it.
    ''' </summary>
    Private myControl As CControl
    ''' <summary>
    ''' Passed with every CreateViewSubItem call, then indexed by the selected row number in
    ''' lstSetting_SelectedIndexChanged, so its order must match the order in which InitForm creates
    ''' rows.
    ''' </summary>
    Private myTypeList() As CConst.TypeAdminSetting

#End Region

#Region "Constructor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV613.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        ' The base view receives the device management, device and parameter objects;
        ' m_ParameterInfo and m_DeviceInfo read in myInit come through this class's base.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit()

    End Sub

#End Region

#Region "初期処理"

    ''' <summary>
    ''' 初期処理　画面を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' CControl is bound to lstSetting and to the DeviceDataB02 admin setting, while DispData
        ' and the template code work on DeviceData.
        myControl = New CControl(Me, m_DeviceInfo.DeviceDataB02.DeviceAdminSetting, lstSetting, m_ParameterInfo, -1)

        ' Styling is applied to the whole form before labels and panels are configured.
        CFormUtility.SetControlStyle(Me, ToolTip1)

        'ラベルの設定
        CTitle.InitPanel(lblName, lblTitle_Acs, lblDetail)

        'コントロールタイプの設定
        myControl.InitControl(CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType, m_ParameterInfo, m_DeviceInfo)

        '各項目が持つ情報をセット
        Call AllInitialize()

        ' Runs after AllInitialize, so the panels are already docked when the list view is set up;
        ' rows themselves are added later by InitForm on Load.
        Call myControl.InitListView(22, False)

    End Sub

    ''' <summary>
    ''' Adds the eleven rows in a fixed order (enable, learning, Sun through Sat, lunch, overtime);
    ''' that order is the row index used to look up myTypeList.
    ''' </summary>
    Private Sub InitForm()
        With myControl
            ' Begin/End update brackets the row creation so the list view is refreshed once after
            ' all eleven rows exist.
            Call .BeginUpdateListView()

            Call .CreateViewSubItem("ColumnName_WeeklyTimerEnable", CConst.TypeAdminSetting.ctlWeeklyTimerEnable, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerLearningSetting", CConst.TypeAdminSetting.ctlAdminWeeklyTimerLearningSetting, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerSun", CConst.TypeAdminSetting.ctlWeeklyTimerSun, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerMon", CConst.TypeAdminSetting.ctlWeeklyTimerMon, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerTue", CConst.TypeAdminSetting.ctlWeeklyTimerTue, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerWed", CConst.TypeAdminSetting.ctlWeeklyTimerWed, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerThu", CConst.TypeAdminSetting.ctlWeeklyTimerThu, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerFri", CConst.TypeAdminSetting.ctlWeeklyTimerFri, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerSat", CConst.TypeAdminSetting.ctlWeeklyTimerSat, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerLunchTimeOff", CConst.TypeAdminSetting.ctlWeeklyTimerLunchTimeOff, myTypeList)
            Call .CreateViewSubItem("ColumnName_WeeklyTimerOverTimeEnable", CConst.TypeAdminSetting.ctlWeeklyTimerOverTime, myTypeList)

            Call .EndUpdateListView()
        End With
    End Sub

#End Region

#Region "画面反映処理"

    ''' <summary>
    ''' オブジェクトデータ反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI()
        ' Panels are filled before rows are built and before handlers are attached, so values
        ' pushed in here reach no DataChanged handler.
        Call DispData(m_DeviceInfo.DeviceData.DeviceAdminSetting)

        InitForm()

        ' The day, lunch and overtime panels follow the power on/off checkbox just filled from
        ' IsEnable; e.g. IsEnable False leaves them disabled on first display.
        SetControlEnable(ctlWeeklyTimerEnable.chkData_Acs.Checked)

        ' Refreshes all rows now that the panels hold the loaded values.
        Call myControl.ReviewSubItem(-1)

        ' Attached last and only once here; ResetObjectToGUI removes before re-adding, so each
        ' handler stays attached a single time.
        Call AddHandlerProcess()
    End Sub

    ''' <summary>
    ''' オブジェクト→画面表示
    ''' </summary>
    ''' <param name="objDeviceAdminSetting">管理者設定</param>
    ''' <remarks></remarks>
    Private Sub ResetObjectToGUI(ByVal objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)
        ' Detaches handlers around DispData so redisplaying a template does not report each panel
        ' as changed; unlike ObjectToGUI it neither rebuilds rows nor reapplies enable state, so
        ' the caller must do that.
        Call RemoveHandlerProcess()

        Call DispData(objDeviceAdminSetting)

        Call AddHandlerProcess()
    End Sub

    ''' <summary>
    ''' オブジェクト→画面表示
    ''' </summary>
    ''' <param name="objDeviceAdminSetting">管理者設定</param>
    ''' <remarks></remarks>
    Private Sub DispData(ByVal objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)
        ' PermanentSetting, WeeklyTimer, WeeklyTimerSettingList, LearningSetting and OverTime are
        ' dereferenced without checks, so any of them being Nothing raises NullReferenceException
        ' here.
        Dim objWeeklyTimer As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer = objDeviceAdminSetting.PermanentSetting.WeeklyTimer

        ctlWeeklyTimerEnable.SetData(objWeeklyTimer.IsEnable, _
                                     objWeeklyTimer.OffPowerMode)

        'Sorceのnothingチェック処理を削除（問題個所）
        With objWeeklyTimer.WeeklyTimerSettingList
            ' Each day's entry is looked up by a three-letter key; GUIToObject uses the same seven
            ' keys, so a key changed in one method must change in the other.
            ctlWeeklyTimerMon.SetData(.GetItemByWeek("Mon"))
            ctlWeeklyTimerTue.SetData(.GetItemByWeek("Tue"))
            ctlWeeklyTimerWed.SetData(.GetItemByWeek("Wed"))
            ctlWeeklyTimerThu.SetData(.GetItemByWeek("Thu"))
            ctlWeeklyTimerFri.SetData(.GetItemByWeek("Fri"))
            ctlWeeklyTimerSat.SetData(.GetItemByWeek("Sat"))
            ctlWeeklyTimerSun.SetData(.GetItemByWeek("Sun"))
        End With

        '2008.01.23
        '追加：昼休み電源OFF対応
        '変更：利用時刻 + 曜日画面にて、昼休み電源をOFFする機能を追加！
        ctlWeeklyTimerLunchTimeOff.SetData(objWeeklyTimer.LunchTime)

        'Sorceのnothingチェック処理を削除（問題個所）
        ctlAdminWeeklyTimerLearningSetting.SetData(objWeeklyTimer.LearningSetting.IsEnable, _
                                                   objWeeklyTimer.LearningSetting.AutoAdjustmentLevel, _
                                                   objWeeklyTimer.LearningSetting.IsUsageDataClear)

        'Sorceのnothingチェック処理を削除（問題個所）
        With objWeeklyTimer.OverTime
            ctlWeeklyTimerOverTime.SetData(.IsEnable, _
                                           .IsPasswordEnable, _
                                           .Password)
        End With

    End Sub

#End Region

#Region "オブジェクト設定処理"


    ''' <summary>
    ''' GUI→オブジェクトにデータを移す。
    ''' </summary>
    ''' <param name="objDeviceAdminSetting">管理者設定</param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)

        ' Mirrors DispData field by field, writing into the nested objects already held by
        ' objDeviceAdminSetting; a field added to one method needs adding to the other.
        With objDeviceAdminSetting.PermanentSetting.WeeklyTimer

            '電源ON/OFF 
            ctlWeeklyTimerEnable.GetData(.IsEnable, .OffPowerMode)

            '使用時刻 + 曜日
            With .WeeklyTimerSettingList
                ' GetData receives the list item returned for each day, so the day settings end up
                ' in the existing collection entries rather than in a new list.
                ctlWeeklyTimerMon.GetData(.GetItemByWeek("Mon"))
                ctlWeeklyTimerTue.GetData(.GetItemByWeek("Tue"))
                ctlWeeklyTimerWed.GetData(.GetItemByWeek("Wed"))
                ctlWeeklyTimerThu.GetData(.GetItemByWeek("Thu"))
                ctlWeeklyTimerFri.GetData(.GetItemByWeek("Fri"))
                ctlWeeklyTimerSat.GetData(.GetItemByWeek("Sat"))
                ctlWeeklyTimerSun.GetData(.GetItemByWeek("Sun"))
            End With

            '2008.01.23
            '追加：昼休み電源OFF対応
            '変更：利用時刻 + 曜日画面にて、昼休み電源をOFFする機能を追加！
            ctlWeeklyTimerLunchTimeOff.GetData(.LunchTime)

            '節電機能
            ctlAdminWeeklyTimerLearningSetting.GetData(.LearningSetting.IsEnable, _
                                                       .LearningSetting.AutoAdjustmentLevel, _
                                                       .LearningSetting.IsUsageDataClear)

            '時間外使用許可設定
            With .OverTime
                ' Overtime enable, password flag and password are read back together, matching the
                ' three values DispData gave the panel.
                ctlWeeklyTimerOverTime.GetData(.IsEnable, _
                                               .IsPasswordEnable, _
                                               .Password)
            End With

        End With
    End Sub

#End Region

#Region "画面イベント処理"

    ''' <summary>
    ''' 一覧選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstSetting_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSetting.SelectedIndexChanged

        ' A ListView also raises this event when the selection is cleared, giving a count of 0;
        ' the guard keeps the current panel visible in that case.
        If lstSetting.SelectedIndices.Count > 0 Then
            Call AllOff()
            ' AllOff hides every panel first, so after a row click only the panel of the selected
            ' row's type is shown.
            Call myControl.VisibleTargetPanel(myTypeList(lstSetting.SelectedIndices(0)))
        End If

    End Sub

    ''' <summary>
    ''' ユーザー認証設定によるコントロールの有効無効制御
    ''' </summary>
    ''' <param name="blnEnable">有効無効フラグ</param>
    ''' <remarks></remarks>
    Private Sub SetControlEnable(ByVal blnEnable As Boolean)

        '使用時刻 + 曜日
        ctlWeeklyTimerMon.Enabled = blnEnable
        ' Day panels, lunch-time off and overtime follow the flag; the learning setting panel is
        ' set to Enabled True whatever the flag, and the power on/off panel is never disabled, so
        ' it can always turn the timer back on.
        ctlWeeklyTimerTue.Enabled = blnEnable
        ctlWeeklyTimerWed.Enabled = blnEnable
        ctlWeeklyTimerThu.Enabled = blnEnable
        ctlWeeklyTimerFri.Enabled = blnEnable
        ctlWeeklyTimerSat.Enabled = blnEnable
        ctlWeeklyTimerSun.Enabled = blnEnable

        '昼休み電源OFF
        ctlWeeklyTimerLunchTimeOff.Enabled = blnEnable

        '節電機能
        ctlAdminWeeklyTimerLearningSetting.Enabled = True

        '時間外使用許可設定
        ctlWeeklyTimerOverTime.Enabled = blnEnable

    End Sub

    ''' <summary>
    ''' 一覧表示時に画面を全てOFFにして再表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AllOff()
        ' Hides all eleven panels; every one of them is docked to fill, so without this they would
        ' overlap the newly shown panel.
        ctlWeeklyTimerEnable.Visible = False
        ctlWeeklyTimerMon.Visible = False
        ctlWeeklyTimerTue.Visible = False
        ctlWeeklyTimerWed.Visible = False
        ctlWeeklyTimerThu.Visible = False
        ctlWeeklyTimerFri.Visible = False
        ctlWeeklyTimerSat.Visible = False
        ctlWeeklyTimerSun.Visible = False
        ctlWeeklyTimerLunchTimeOff.Visible = False
        ctlAdminWeeklyTimerLearningSetting.Visible = False
        ctlWeeklyTimerOverTime.Visible = False
    End Sub

#End Region

#Region "グリッドイベント処理"

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AllInitialize()
        ' Every panel fills the same area; only visibility decides which one is seen.
        ctlWeeklyTimerEnable.Dock = DockStyle.Fill
        ctlWeeklyTimerMon.Dock = DockStyle.Fill
        ctlWeeklyTimerTue.Dock = DockStyle.Fill
        ctlWeeklyTimerWed.Dock = DockStyle.Fill
        ctlWeeklyTimerThu.Dock = DockStyle.Fill
        ctlWeeklyTimerFri.Dock = DockStyle.Fill
        ctlWeeklyTimerSat.Dock = DockStyle.Fill
        ctlWeeklyTimerSun.Dock = DockStyle.Fill
        ctlWeeklyTimerLunchTimeOff.Dock = DockStyle.Fill
        ctlAdminWeeklyTimerLearningSetting.Dock = DockStyle.Fill
        ctlWeeklyTimerOverTime.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' DataChanged用イベントハンドラー
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddHandlerProcess()

        ' AddHandler does not check for an existing subscription, so calling this twice without
        ' RemoveHandlerProcess would run each handler twice per change.
        AddHandler ctlWeeklyTimerEnable.DataChanged, AddressOf ctlWeeklyTimerEnable_DataChanged

        AddHandler ctlWeeklyTimerMon.DataChanged, AddressOf ctlWeeklyTimerMon_DataChanged
        AddHandler ctlWeeklyTimerTue.DataChanged, AddressOf ctlWeeklyTimerTue_DataChanged
        AddHandler ctlWeeklyTimerWed.DataChanged, AddressOf ctlWeeklyTimerWed_DataChanged
        AddHandler ctlWeeklyTimerThu.DataChanged, AddressOf ctlWeeklyTimerThu_DataChanged
        AddHandler ctlWeeklyTimerFri.DataChanged, AddressOf ctlWeeklyTimerFri_DataChanged
        AddHandler ctlWeeklyTimerSat.DataChanged, AddressOf ctlWeeklyTimerSat_DataChanged
        AddHandler ctlWeeklyTimerSun.DataChanged, AddressOf ctlWeeklyTimerSun_DataChanged
        AddHandler ctlWeeklyTimerLunchTimeOff.DataChanged, AddressOf ctlWeeklyTimerLunchTimeOff_DataChanged

        AddHandler ctlAdminWeeklyTimerLearningSetting.DataChanged, AddressOf ctlAdminWeeklyTimerLearningSetting_DataChanged
        AddHandler ctlWeeklyTimerOverTime.DataChanged, AddressOf ctlWeeklyTimerOverTime_DataChanged
    End Sub

    ''' <summary>
    ''' DataChangedハンドラー解除処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveHandlerProcess()
        ' Must list exactly the same event and handler pairs as AddHandlerProcess for the detach
        ' in ResetObjectToGUI to be complete.
        RemoveHandler ctlWeeklyTimerEnable.DataChanged, AddressOf ctlWeeklyTimerEnable_DataChanged

        RemoveHandler ctlWeeklyTimerMon.DataChanged, AddressOf ctlWeeklyTimerMon_DataChanged
        RemoveHandler ctlWeeklyTimerTue.DataChanged, AddressOf ctlWeeklyTimerTue_DataChanged
        RemoveHandler ctlWeeklyTimerWed.DataChanged, AddressOf ctlWeeklyTimerWed_DataChanged
        RemoveHandler ctlWeeklyTimerThu.DataChanged, AddressOf ctlWeeklyTimerThu_DataChanged
        RemoveHandler ctlWeeklyTimerFri.DataChanged, AddressOf ctlWeeklyTimerFri_DataChanged
        RemoveHandler ctlWeeklyTimerSat.DataChanged, AddressOf ctlWeeklyTimerSat_DataChanged
        RemoveHandler ctlWeeklyTimerSun.DataChanged, AddressOf ctlWeeklyTimerSun_DataChanged
        RemoveHandler ctlWeeklyTimerLunchTimeOff.DataChanged, AddressOf ctlWeeklyTimerLunchTimeOff_DataChanged

        RemoveHandler ctlAdminWeeklyTimerLearningSetting.DataChanged, AddressOf ctlAdminWeeklyTimerLearningSetting_DataChanged
        RemoveHandler ctlWeeklyTimerOverTime.DataChanged, AddressOf ctlWeeklyTimerOverTime_DataChanged
    End Sub

    ''' <summary>
    ''' DataChangedイベント ユーザー認証有効無効制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlWeeklyTimerEnable_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Toggling power on/off re-derives which panels are enabled and refreshes the rows before
        ' the change is reported, unlike the other handlers, which only report.
        SetControlEnable(ctlWeeklyTimerEnable.chkData_Acs.Checked)

        Call myControl.ReviewSubItem(-1)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerEnable, m_ParameterInfo, m_DeviceInfo)
    End Sub

    ''' <summary>
    ''' Each remaining handler only reports its own panel type to DataChengedProcess with the
    ''' current parameter and device objects.
    ''' </summary>
    Private Sub ctlAdminWeeklyTimerLearningSetting_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlAdminWeeklyTimerLearningSetting, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerMon_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerMon, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerTue_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerTue, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerWed_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerWed, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerThu_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerThu, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerFri_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerFri, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerSat_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerSat, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerSun_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerSun, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerLunchTimeOff_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerLunchTimeOff, m_ParameterInfo, m_DeviceInfo)
    End Sub

    Private Sub ctlWeeklyTimerOverTime_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerOverTime, m_ParameterInfo, m_DeviceInfo)
    End Sub

#End Region

#Region "ロードイベント処理"

    ''' <summary>
    ''' ロードイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpWeeklyTimerSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading triggers the whole display pass; the constructor only prepares controls and the
        ' list view.
        Call ObjectToGUI()
    End Sub

#End Region

#Region "External Use Function"

    ''' <summary>
    ''' Gives callers outside this view the edit flag computed by myControl over all rows, using the
    ''' same -1 argument as every internal call.
    ''' </summary>
    Public Function ReviewSubItem() As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        Return myControl.ReviewSubItem(-1)
    End Function

#End Region

#Region "テンプレート選択ボタン押下時イベント"

    Private Sub btnSelectTemplate_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectTemplate_AcsD.Click
        ' The Using block disposes the selection dialog whether or not a template is applied.
        Using myFSelectTemplate As New Template.FWeeklyTimerList(m_ParameterInfo, m_DeviceInfo)
        If myFSelectTemplate.ShowDialog = DialogResult.OK Then
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                ' Applying a template always turns the weekly timer on, whatever the template
                ' held.
                .IsEnable = True
                ' The template's day list is converted to the device data format, then
                ' CopyFromTemplate modifies and adds the Copy() of each entry, clearing times on
                ' disabled days.
                .WeeklyTimerSettingList = CopyFromTemplate(DataConvertV613.UnityToUnity.V20toV613.Admin.CWeeklyTimer.ConvertList(myFSelectTemplate.SelectedTemplate.Template.WeeklyTimerSettingList))
                .LunchTime = DataConvertV613.UnityToUnity.V20toV613.Admin.CWeeklyTimer.ConvertLunchTime(myFSelectTemplate.SelectedTemplate.Template.LunchTime, Nothing)
                .OverTime = DataConvertV613.UnityToUnity.V20toV613.Admin.CWeeklyTimer.ConvertOverTime(myFSelectTemplate.SelectedTemplate.Template.OverTime, Nothing)
                ' A password that is blank after trimming leaves IsPasswordEnable as
                ' ConvertOverTime set it; e.g. "  " trims to "" and changes nothing, while "ab"
                ' sets it True.
                If Trim(myFSelectTemplate.SelectedTemplate.Template.OverTime.Password) <> "" Then
                    .OverTime.IsPasswordEnable = True
                End If
            End With
            ' Redisplays the updated device data with handlers detached, then refreshes the rows
            ' and enables panels for IsEnable, which is True at this point.
            ResetObjectToGUI(m_DeviceInfo.DeviceData.DeviceAdminSetting)
            ReviewSubItem()
            SetControlEnable(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.IsEnable)
            ' One change is reported under the enable type for the whole template, since the
            ' per-panel handlers were detached while the values were filled in.
            Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerEnable, m_ParameterInfo, m_DeviceInfo)
        End If
        End Using
    End Sub
#End Region

#Region "テンプレート項目コピー処理"

    ''' <summary>
    ''' テンプレートからのコピー
    ''' </summary>
    ''' <param name="objTemplateCollection"></param>
    ''' <remarks></remarks>
    Private Function CopyFromTemplate(ByVal objTemplateCollection As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Builds a new collection from the Copy() of each template entry; an empty template list
        ' gives an empty collection, since the loop from 0 to -1 does not run.
        Dim objNewItem As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objWeeklyTimer As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim Count As Integer

        objNewItem = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For Count = 0 To objTemplateCollection.Count - 1
            objWeeklyTimer = objTemplateCollection.Item(Count).Copy()
            With objWeeklyTimer
                ' Disabled days get fresh CCommonTimeAccessValue objects for both on and off
                ' times, so times stored in the template for those days are not carried over.
                If Not .IsEnable Then
                    .OnTime = New DataObjectV613.Device.Common.CCommonTimeAccessValue
                    .OffTime = New DataObjectV613.Device.Common.CCommonTimeAccessValue
                End If
            End With
            objNewItem.Add(objWeeklyTimer)
        Next

        Return objNewItem
    End Function

#End Region

#Region "テンプレート新規追加時イベント"

    Private Sub bntAddTemplate_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bntAddTemplate_Acs.Click
        'MAX登録数を超える場合は、テンプレートの追加を許可しない
        If IsTemplateMaxLimitReached() Then
            ' Checked before the name dialog opens, so the user is told of the limit without
            ' entering a name first.
            myMessageBox.ShowErrorMsg("Message_MaxTemplateLimitReached", "")
            Return
        End If

        ' テンプレートの追加可否を確認する
        Using myFSet As New Template.FNameSetting(m_ParameterInfo, m_DeviceInfo)
        ' Nothing is added or saved unless the name dialog returns OK.
        If myFSet.ShowDialog = DialogResult.OK Then

            'テンプレート情報の追加
            Dim objTemplate As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CWeeklyTimerTemplate()
            ' Templates created here are never marked default or system templates.
            objTemplate.IsDefault = False
            objTemplate.IsSystemTemplate = False
            With objTemplate
                ' The template is converted from m_DeviceInfo's weekly timer object, not read from
                ' the panels in this method.
                .Template = DataConvertV613.UnityToUnity.V613toV20.Admin.CWeeklyTimer.ConvertItem(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, Nothing)
                .TemplateName = myFSet.SettingTemplateName
            End With

            '設定値から新しいテンプレートを作成
            With m_ParameterInfo.FDeviceView.GetTemplate
                ' Adds to the template list held by the device view and saves it at once, so the
                ' new template persists immediately.
                .WeeklyTimerTemplateList.Add(objTemplate)
                .Save()
            End With
        End If
        End Using
    End Sub

#End Region

#Region "テンプレート件数制限チェック処理"

    ''' <summary>
    ''' テンプレート最大件数制限チェック処理
    ''' </summary>
    ''' <returns>True：制限件数に到達／False：制限件数未満</returns>
    ''' <remarks></remarks>
    Private Function IsTemplateMaxLimitReached() As Boolean
        ' Uses >= so that with 100 stored templates a further add is refused, while with 99 one
        ' more is allowed.
        Return m_ParameterInfo.FDeviceView.GetTemplate().WeeklyTimerTemplateList.Count >= 100
    End Function

#End Region

End Class
End Namespace
