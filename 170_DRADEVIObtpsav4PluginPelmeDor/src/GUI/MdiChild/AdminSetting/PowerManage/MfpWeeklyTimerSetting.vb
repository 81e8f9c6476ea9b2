' Shows and edits the weekly power timer settings of one device's admin settings as a list of
' entries, each paired with its own docked editor panel. On Load, ObjectToGUI copies the device's
' WeeklyTimer values into the panels, builds the list rows, applies the enable state and only then
' attaches the DataChanged handlers. Each handler passes its setting type to the shared CControl
' helper. GUIToObject copies the panel values back into a caller-supplied settings object. Two
' buttons either load a stored template into the device settings and redisplay them, or save the
' current settings as a new named template in a shared list limited to 100 entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent


Namespace GUI.MdiChild.AdminSetting.PowerManage
Public Class MfpWeeklyTimerSetting
    Inherits AbstractMfpView

#Region "メンバー変数"
    ''' <summary>
    ''' Created in myInit with the title from m_ParameterInfo; used only to report the template
    ''' limit error.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Shared helper that owns the list view and panel switching for this screen; every DataChanged
    ''' handler reports through it.
    ''' </summary>
    Private myControl As CControl                                   'コントロール共通処理クラス
    ''' <summary>
    ''' Handed to each CreateViewSubItem call in InitForm and later indexed by the selected row
    ''' number, so the order of those calls has to match the row order.
    ''' </summary>
    Private myTypeList() As CConst.TypeAdminSetting
#End Region

#Region "プロパティ"
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(
        ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
        ByVal _DeviceInfo As DataObjectV62.CDevice,
        ByVal _ParameterInfo As CParameterInfo
    )
        ' The base constructor must run first, because myInit reads m_ParameterInfo and
        ' m_DeviceInfo, and InitializeComponent must create lstSetting and the panels before
        ' myInit binds them.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        '共通関連処理
        Me.InitializeComponent()                                    'コンポーネントイニシャライザ
        'Meを引き渡すのはthisとほぼ一緒（どちらも自クラスを指す）
        'フォームの基礎部分を作成する場合はModuleにStaticな処理として作成する
        Me.myInit()                                                 'フォームの初期処理
    End Sub
#End Region        'コンストラクタ

#Region "イベントメソッド"
    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' The steps below depend on order: CControl wraps lstSetting and the form, InitControl
        ' runs before the panels are docked, and the list view is initialised last; its rows are
        ' only added later by InitForm from the Load event.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'コントロール初期化（すべては無理だがなるべく各画面共通の処理は部品化する）
        myControl = New CControl(Me, m_DeviceInfo.DeviceDataB02.DeviceAdminSetting, lstSetting, m_ParameterInfo, -1)

        'Formの初期処理
        Call CFormUtility.SetControlStyle(Me, ToolTip1)

        'グループタイトル初期化
        Call CTitle.InitPanel(lblName, lblTitle_Acs, lblDetail)

        'コントロールの初期処理
        Call myControl.InitControl(CPelmeDorTypes.FunctionTreeNodeType.AdminWeeklySettingType, m_ParameterInfo, m_DeviceInfo)

        'コントロール配置
        Call AllInitialize()

        'リストビュー初期化
        Call myControl.InitListView(22, False)

    End Sub

    ''' <summary>
    ''' リストビュー表示データを設定する
    ''' 　機能ごとにサブ項目を切り替え
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        ' The list rows are wrapped in Begin/EndUpdateListView so they are added as one batch.
        With myControl
            Call .BeginUpdateListView()
            ' The rows follow this order (enable, learning, Sunday to Saturday, lunch, overtime),
            ' which differs from the Monday-first order used in DispData; only the order here
            ' decides the row index used on selection.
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

            ' EndUpdateListView must pair with the BeginUpdateListView above, even when rows are
            ' added or removed.
            Call .EndUpdateListView()
        End With
    End Sub

    ''' <summary>
    ''' オブジェクトをGUIに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI()
        ' Panel values are filled before the rows are built and before any handler is attached, so
        ' values written by SetData during loading never reach the DataChanged handlers.
        DispData(m_DeviceInfo.DeviceData.DeviceAdminSetting)

        'リストビュー情報へ反映
        InitForm()

        '有効/無効の状態をコントロールへ反映する
        SetControlEnable(ctlWeeklyTimerEnable.chkData_Acs.Checked)

        'レビューは全部書き換え
        myControl.ReviewSubItem(-1)

        ' Handlers are attached exactly once here; ResetObjectToGUI relies on that by removing
        ' them before attaching them again.
        AddHandlerProcess()
    End Sub

    ''' <summary>
    ''' Redisplays a settings object after the form is already loaded, for example after a template
    ''' is applied.
    ''' </summary>
    Private Sub ResetObjectToGUI(ByVal objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)

        ' AddHandler in VB adds another delegate each time it is called, so removing first keeps
        ' one subscription per panel. Without handlers, SetData cannot trigger the change
        ' processing, so callers must repeat those steps themselves.
        RemoveHandlerProcess()
        Call DispData(objDeviceAdminSetting)
        AddHandlerProcess()
    End Sub

    ''' <summary>
    ''' Copies every part of the WeeklyTimer block into its panel. GUIToObject mirrors this field
    ''' for field, so any field added here needs the matching GetData call there.
    ''' </summary>
    Private Sub DispData(ByVal objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)

        ' Each weekday is looked up by a fixed three-letter key, so the collection must contain
        ' items under exactly these keys.
        With objDeviceAdminSetting.PermanentSetting.WeeklyTimer
            Call ctlWeeklyTimerEnable.SetData(.IsEnable, .OffPowerMode)

            With .WeeklyTimerSettingList
                Call ctlWeeklyTimerMon.SetData(.GetItemByWeek("Mon"))
                Call ctlWeeklyTimerTue.SetData(.GetItemByWeek("Tue"))
                Call ctlWeeklyTimerWed.SetData(.GetItemByWeek("Wed"))
                Call ctlWeeklyTimerThu.SetData(.GetItemByWeek("Thu"))
                Call ctlWeeklyTimerFri.SetData(.GetItemByWeek("Fri"))
                Call ctlWeeklyTimerSat.SetData(.GetItemByWeek("Sat"))
                Call ctlWeeklyTimerSun.SetData(.GetItemByWeek("Sun"))
            End With

            ' Lunch time, learning settings and overtime are separate members of the same
            ' WeeklyTimer block, not entries in the weekday list.
            Call ctlWeeklyTimerLunchTimeOff.SetData(.LunchTime)

            ' The learning panel receives its three values as separate arguments instead of the
            ' LearningSetting object.
            Call ctlAdminWeeklyTimerLearningSetting.SetData(.LearningSetting.IsEnable, .LearningSetting.AutoAdjustmentLevel, .LearningSetting.IsUsageDataClear)

            With .OverTime
                Call ctlWeeklyTimerOverTime.SetData(.IsEnable, .IsPasswordEnable, .Password)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Reverse of DispData: each panel writes its current values into the given object's
    ''' WeeklyTimer block, using the same weekday keys.
    ''' </summary>
    Public Sub GUIToObject(ByRef objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)
        With objDeviceAdminSetting.PermanentSetting.WeeklyTimer
            ' The properties are passed directly as arguments, so any changes reach the object
            ' through GetData and the weekday items returned by GetItemByWeek.
            Call ctlWeeklyTimerEnable.GetData(.IsEnable, .OffPowerMode)

            With .WeeklyTimerSettingList
                ' The panel writes into the item that GetItemByWeek returns for the given key.
                Call ctlWeeklyTimerMon.GetData(.GetItemByWeek("Mon"))
                Call ctlWeeklyTimerTue.GetData(.GetItemByWeek("Tue"))
                Call ctlWeeklyTimerWed.GetData(.GetItemByWeek("Wed"))
                Call ctlWeeklyTimerThu.GetData(.GetItemByWeek("Thu"))
                Call ctlWeeklyTimerFri.GetData(.GetItemByWeek("Fri"))
                Call ctlWeeklyTimerSat.GetData(.GetItemByWeek("Sat"))
                Call ctlWeeklyTimerSun.GetData(.GetItemByWeek("Sun"))
            End With

            Call ctlWeeklyTimerLunchTimeOff.GetData(.LunchTime)

            Call ctlAdminWeeklyTimerLearningSetting.GetData(.LearningSetting.IsEnable, .LearningSetting.AutoAdjustmentLevel, .LearningSetting.IsUsageDataClear)

            With .OverTime
                Call ctlWeeklyTimerOverTime.GetData(.IsEnable, .IsPasswordEnable, .Password)
            End With
        End With
    End Sub

    ''' <summary>
    ''' リストビュー選択変更イベント
    '''     変更を通知してボタン制御等を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstSetting_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSetting.SelectedIndexChanged

        'リストが選択されていない場合実行しない
        If lstSetting.SelectedIndices.Count <= 0 Then
            ' The event also fires while the selection is momentarily empty; returning here keeps
            ' the current panel visible instead of hiding all panels.
            Exit Sub
        End If

        '表示コントロールを全て非表示にする
        Call AllOff()

        '選択されたデータに該当するパネルを表示する
        Call myControl.VisibleTargetPanel(myTypeList(lstSetting.SelectedIndices(0)))
    End Sub

    ''' <summary>
    ''' 右メニュー（有効/無効）処理
    ''' </summary>
    ''' <param name="blnEnable"></param>
    ''' <remarks></remarks>
    Private Sub SetControlEnable(ByVal blnEnable As Boolean)
        '_____________________________________________
        'Setting & CanSetting & Inport
        With Me
            'Setting
            .ctlWeeklyTimerMon.Enabled = blnEnable
            ' Each weekday panel follows the enable checkbox state.
            .ctlWeeklyTimerTue.Enabled = blnEnable
            .ctlWeeklyTimerWed.Enabled = blnEnable
            .ctlWeeklyTimerThu.Enabled = blnEnable
            .ctlWeeklyTimerFri.Enabled = blnEnable
            .ctlWeeklyTimerSat.Enabled = blnEnable
            .ctlWeeklyTimerSun.Enabled = blnEnable
            .ctlWeeklyTimerLunchTimeOff.Enabled = blnEnable
            .ctlAdminWeeklyTimerLearningSetting.Enabled = True
            ' Lunch and overtime panels follow the same flag as the weekday panels.
            .ctlWeeklyTimerOverTime.Enabled = blnEnable
        End With
    End Sub

    ''' <summary>
    ''' Hides every panel, including the enable panel, so that VisibleTargetPanel leaves only one
    ''' panel showing.
    ''' </summary>
    Private Sub AllOff()
        ' This list must name the same eleven panels as AllInitialize and the two handler methods.
        With Me
            'Setting
            .ctlWeeklyTimerEnable.Visible = False
            .ctlWeeklyTimerMon.Visible = False
            .ctlWeeklyTimerTue.Visible = False
            .ctlWeeklyTimerWed.Visible = False
            .ctlWeeklyTimerThu.Visible = False
            .ctlWeeklyTimerFri.Visible = False
            .ctlWeeklyTimerSat.Visible = False
            .ctlWeeklyTimerSun.Visible = False
            .ctlWeeklyTimerLunchTimeOff.Visible = False
            .ctlAdminWeeklyTimerLearningSetting.Visible = False
            .ctlWeeklyTimerOverTime.Visible = False
        End With
    End Sub

    ''' <summary>
    ''' All panels are set to fill the same container and are stacked on top of each other; only
    ''' visibility decides which one appears.
    ''' </summary>
    Private Sub AllInitialize()
        Me.ctlWeeklyTimerEnable.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerMon.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerTue.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerWed.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerThu.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerFri.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerSat.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerSun.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerLunchTimeOff.Dock = DockStyle.Fill
        Me.ctlAdminWeeklyTimerLearningSetting.Dock = DockStyle.Fill
        Me.ctlWeeklyTimerOverTime.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Each panel has its own handler, so CControl receives the matching setting type.
    ''' </summary>
    Private Sub AddHandlerProcess()
        AddHandler ctlWeeklyTimerEnable.DataChanged, AddressOf Me.ctlWeeklyTimerEnable_DataChanged
        AddHandler ctlWeeklyTimerMon.DataChanged, AddressOf Me.ctlWeeklyTimerMon_DataChanged
        AddHandler ctlWeeklyTimerTue.DataChanged, AddressOf Me.ctlWeeklyTimerTue_DataChanged
        AddHandler ctlWeeklyTimerWed.DataChanged, AddressOf Me.ctlWeeklyTimerWed_DataChanged
        AddHandler ctlWeeklyTimerThu.DataChanged, AddressOf Me.ctlWeeklyTimerThu_DataChanged
        AddHandler ctlWeeklyTimerFri.DataChanged, AddressOf Me.ctlWeeklyTimerFri_DataChanged
        AddHandler ctlWeeklyTimerSat.DataChanged, AddressOf Me.ctlWeeklyTimerSat_DataChanged
        AddHandler ctlWeeklyTimerSun.DataChanged, AddressOf Me.ctlWeeklyTimerSun_DataChanged
        AddHandler ctlWeeklyTimerLunchTimeOff.DataChanged, AddressOf Me.ctlWeeklyTimerLunchTimeOff_DataChanged
        AddHandler ctlAdminWeeklyTimerLearningSetting.DataChanged, AddressOf Me.ctlAdminWeeklyTimerLearningSetting_DataChanged
        AddHandler ctlWeeklyTimerOverTime.DataChanged, AddressOf Me.ctlWeeklyTimerOverTime_DataChanged
    End Sub

    ''' <summary>
    ''' Must remove exactly the pairs added in AddHandlerProcess; a pair left out here would be
    ''' attached twice after ResetObjectToGUI.
    ''' </summary>
    Private Sub RemoveHandlerProcess()
        RemoveHandler ctlWeeklyTimerEnable.DataChanged, AddressOf Me.ctlWeeklyTimerEnable_DataChanged
        RemoveHandler ctlWeeklyTimerMon.DataChanged, AddressOf Me.ctlWeeklyTimerMon_DataChanged
        RemoveHandler ctlWeeklyTimerTue.DataChanged, AddressOf Me.ctlWeeklyTimerTue_DataChanged
        RemoveHandler ctlWeeklyTimerWed.DataChanged, AddressOf Me.ctlWeeklyTimerWed_DataChanged
        RemoveHandler ctlWeeklyTimerThu.DataChanged, AddressOf Me.ctlWeeklyTimerThu_DataChanged
        RemoveHandler ctlWeeklyTimerFri.DataChanged, AddressOf Me.ctlWeeklyTimerFri_DataChanged
        RemoveHandler ctlWeeklyTimerSat.DataChanged, AddressOf Me.ctlWeeklyTimerSat_DataChanged
        RemoveHandler ctlWeeklyTimerSun.DataChanged, AddressOf Me.ctlWeeklyTimerSun_DataChanged
        RemoveHandler ctlWeeklyTimerLunchTimeOff.DataChanged, AddressOf Me.ctlWeeklyTimerLunchTimeOff_DataChanged
        RemoveHandler ctlAdminWeeklyTimerLearningSetting.DataChanged, AddressOf Me.ctlAdminWeeklyTimerLearningSetting_DataChanged
        RemoveHandler ctlWeeklyTimerOverTime.DataChanged, AddressOf Me.ctlWeeklyTimerOverTime_DataChanged
    End Sub

    ''' <summary>
    ''' Turning the timer on or off changes which other panels can be edited, so this handler also
    ''' updates their enabled state and refreshes every row before reporting the change.
    ''' </summary>
    Private Sub ctlWeeklyTimerEnable_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SetControlEnable(ctlWeeklyTimerEnable.chkData_Acs.Checked)

        'レビューは全部書き換え
        myControl.ReviewSubItem(-1)

        Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerEnable, m_ParameterInfo, m_DeviceInfo)
    End Sub

    ''' <summary>
    ''' The remaining handlers report only their own setting type to CControl.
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


    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpWeeklyTimerSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading happens here rather than in the constructor, so the list view and panels are
        ' complete before any rows or values are added.
        ObjectToGUI()
    End Sub

    ''' <summary>
    ''' サブアイテムを返す
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ReviewSubItem() As  _
            DataObjectV62.Device.Common.CEnumDefine.EEditFlag
        ' Lets an outside caller refresh the rows and get the resulting edit flag from CControl.
        Return myControl.ReviewSubItem(-1)
    End Function

    Private Sub btnSelectTemplate_AcsD_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectTemplate_AcsD.Click
        ' The template list dialog receives the same parameter and device objects as this form.
        Dim objTemplateView As New Template.FWeeklyTimerList(m_ParameterInfo, Me.m_DeviceInfo)

        ' Nothing changes unless the user confirms a template; the dialog is disposed in either
        ' case.
        If objTemplateView.ShowDialog = DialogResult.OK Then
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                ' Applying a template always turns the weekly timer on, whatever state it was in
                ' before.
                .IsEnable = True
                ' The template's weekday list is converted from the V20 template format to V62 and
                ' then copied item by item, so the device data does not share item objects with
                ' the template.
                .WeeklyTimerSettingList = CopyFromTemplate(
                    DataConvertV62.UnityToUnity.V20toV62.Admin.CWeeklyTimer.ConvertList(objTemplateView.SelectedTemplate.Template.WeeklyTimerSettingList)
                )
                ' Lunch time and overtime are converted on their own and replace the device's
                ' existing objects.
                .LunchTime = DataConvertV62.UnityToUnity.V20toV62.Admin.CWeeklyTimer.ConvertLunchTime(objTemplateView.SelectedTemplate.Template.LunchTime, Nothing)
                .OverTime = DataConvertV62.UnityToUnity.V20toV62.Admin.CWeeklyTimer.ConvertOverTime(objTemplateView.SelectedTemplate.Template.OverTime, Nothing)
                ' A password with non-space characters turns IsPasswordEnable on; otherwise the
                ' flag keeps the value set by ConvertOverTime.
                If Trim(objTemplateView.SelectedTemplate.Template.OverTime.Password) <> "" Then
                    .OverTime.IsPasswordEnable = True
                End If
            End With

            ' Because ResetObjectToGUI keeps the handlers detached during the redisplay, the next
            ' three calls repeat what the enable handler would do: refresh rows, apply the enable
            ' state (now True) and report the change.
            Call ResetObjectToGUI(Me.m_DeviceInfo.DeviceData.DeviceAdminSetting)
            Call Me.ReviewSubItem()
            Call Me.SetControlEnable(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.IsEnable)
            Call myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlWeeklyTimerEnable, Me.m_ParameterInfo, Me.m_DeviceInfo)
        End If
        objTemplateView.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a new collection of copies. For a day that is not enabled, its on and off times are
    ''' replaced by new empty values, so time values from the template do not carry over to that
    ''' day.
    ''' </summary>
    Private Function CopyFromTemplate(ByVal objTemplateCollection As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
            DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objWeeklyTimerSetting As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim objDeviceCollection As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' An empty template collection returns an empty collection.
        For i As Integer = 0 To objTemplateCollection.Count - 1
            objWeeklyTimerSetting = objTemplateCollection(i).Copy
            With objWeeklyTimerSetting
                ' Enabled days keep their copied times unchanged.
                If Not .IsEnable Then
                    .OnTime = New DataObjectV62.Device.Common.CCommonTimeAccessValue()
                    .OffTime = New DataObjectV62.Device.Common.CCommonTimeAccessValue()
                End If
            End With

            ' Items are added in the template's order; weekday lookup later goes by key, not by
            ' position.
            objDeviceCollection.Add(objWeeklyTimerSetting)
        Next

        Return objDeviceCollection
    End Function

    ''' <summary>
    ''' The name dialog is created before the limit check and disposed at the end on every path,
    ''' including when the limit is reached.
    ''' </summary>
    Private Sub bntAddTemplate_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntAddTemplate_Acs.Click
        Dim objFTemplateName As New Template.FNameSetting(m_ParameterInfo, m_DeviceInfo)
        Dim objWeeklyTimerTemplate As bt.psa.v2.Plugin.InterfaceDefine.Template.CWeeklyTimerTemplate

        ' The limit is checked before asking for a name, so the user is not prompted when saving
        ' would be refused.
        If Me.IsTemplateMaxLimitReached() Then
            Call myMessageBox.ShowErrorMsg("Message_MaxTemplateLimitReached", "")
        Else
            If objFTemplateName.ShowDialog() = DialogResult.OK Then
                ' User-saved templates are never marked as default or as system templates.
                objWeeklyTimerTemplate = New bt.psa.v2.Plugin.InterfaceDefine.Template.CWeeklyTimerTemplate
                With objWeeklyTimerTemplate
                    .IsDefault = False
                    .IsSystemTemplate = False
                    ' Converts the device's current WeeklyTimer block from V62 to the V20 template
                    ' format, so values the user has entered count only once they are in
                    ' m_DeviceInfo.
                    .Template = DataConvertV62.UnityToUnity.V62toV20.Admin.CWeeklyTimer.ConvertItem(
                        m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, Nothing
                    )
                    .TemplateName = objFTemplateName.SettingTemplateName
                End With

                ' The template store is shared through the device view; the new entry is appended
                ' and the whole store is saved at once.
                With m_ParameterInfo.FDeviceView.GetTemplate()
                    .WeeklyTimerTemplateList.Add(objWeeklyTimerTemplate)
                    .Save()
                End With

            End If
        End If
        ' The name dialog is disposed whether it was shown or not.
        objFTemplateName.Dispose()
    End Sub

    ''' <summary>
    ''' With 99 stored templates one more can be added; at 100 or more the add is refused.
    ''' </summary>
    Private Function IsTemplateMaxLimitReached() As Boolean
        'テンプレートの登録制限
        If m_ParameterInfo.FDeviceView.GetTemplate().WeeklyTimerTemplateList.Count >= 100 Then
            Return True
        End If

        Return False
    End Function
#End Region
End Class
End Namespace
