' Wizard panel that lets the user mark devices in the wizard's target device list as selected and
' enter their admin and Open API credentials. The wizard host hands in a CWizardSetting through
' WizardSetting, and Load builds the list view's columns and rows from it. Each Select, Unselect
' or Change Password click edits the IsSelected1 flags and credentials of the shared
' CDeviceManagementInfo entries, then refreshes the row labels and button states. Rows are matched
' to entries only by host address, which is held in each item's Tag. DoNext copies the chosen
' config file into the local data folder, rebuilds DeviceList from the selected entries, and stops
' when a load setting needs access data that is not there.
Imports System.IO
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Component
Imports DRADEVIO.bt.psa.v2.Plugin.Common.CommonDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Component.CWizardSetting
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Library.CommonForm
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace GUI

''' <summary>
''' SelectSourceDevicePanelクラス
''' </summary>
''' <remarks></remarks>
Partial Public Class SelectSourceDevicePanel
    Implements IWizardPanel

#Region "変数定義"
    ''' <summary>リストビューコントロールクラス</summary>
    Private m_ListViewControl As CListViewControl
    ''' <summary>ソートカラム</summary>
    Private m_SortColumn As Integer = -1
    ''' <summary>Nextボタン活性</summary>
    Private m_NextEnable As Boolean
    ''' <summary>Wizard設定保持クラス</summary>
    Private m_WizardSetting As CWizardSetting
    ''' <summary>
    ''' Format string for lblListCount, filled with the number of selected rows first and then the
    ''' number of listed rows.
    ''' </summary>
    Private listCountLable As String = CResourceUtility.GetResourceMessage("Count_Device")
#End Region

#Region "コンストラクタ・デストラクタ"
    ''' <summary>デフォルトコンストラクタ</summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        CFormUtility.InitFont(Me.Controls)
    End Sub
#End Region

#Region "パネルヘッダ（ヘッダ中のコロンマークの付加）"
    ''' <summary>
    ''' パネルヘッダ（ヘッダ中のコロンマークの付加）
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
        ' A single-element array, because only the device-list label gets the colon mark.
        Dim aLabels(0) As Control

        aLabels(0) = lblDeviceList_Acs

        CFormUtility.AddColonMark(aLabels)
    End Sub
#End Region

#Region "キャプション（Cancelボタン）プロパティ"
    ''' <summary>キャプション（Cancelボタン）プロパティ</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>継承したクラスでオーバーライド</remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property
#End Region

#Region "キャプション（Nextボタン）プロパティ"
    ''' <summary>キャプション（Nextボタン）プロパティ</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>継承したクラスでオーバーライド</remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResourceUtility.GetResourceMessage("Button_Start")
        End Get
    End Property
#End Region

#Region "キャプション（タイトル）プロパティ"
    ''' <summary>キャプション（タイトル）プロパティ</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>継承したクラスでオーバーライド</remarks>
    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return CResourceUtility.GetResourceMessage("BulkConfigFileSettingTitleSelectSourceDevicePanel")
        End Get
    End Property
#End Region

#Region "Cancelボタン押下時処理"

    ''' <summary>
    ''' Cancelボタン押下時処理
    ''' </summary>
    ''' <returns>True:正常終了</returns>
    ''' <remarks></remarks>
    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        Return True
    End Function

#End Region

#Region "Nextボタン押下時処理"
    ''' <summary>
    ''' Nextボタン押下時処理
    ''' </summary>
    ''' <returns>True:正常終了</returns>
    ''' <remarks></remarks>
    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
        Dim flag As Boolean = True
        Dim loadSetting As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
        ' The config file is kept under key 1 of ConfigFileList, and the wizard stays on this
        ' panel when that file no longer exists.
        If File.Exists(m_WizardSetting.ConfigFileList.Item(1)) = False Then
            MessageBox.Show("Config File Not Found", Me.ParentForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Dim configFile As String = m_WizardSetting.ConfigFileList.Item(1)
        ' The list is cleared before the copy, so if the copy throws, key 1 is left empty until
        ' the panel is passed again.
        m_WizardSetting.ConfigFileList.Clear()

        ' Relative folder under the user's local application data. Its middle part uses literal
        ' backslashes, while the outer separators come from DirectorySeparatorChar.
        Dim dataPath As String = Path.DirectorySeparatorChar & "SYVOZA JALNEVO" & Path.DirectorySeparatorChar & "PSDA\Systemdata\data\"
        Dim configPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        configPath = configPath + dataPath

        ' Only the file name is kept. For example, a source D:\cfg\a.xml becomes
        ' <LocalApplicationData> plus the data folder plus a.xml.
        Dim targetConfig As String = Path.Combine(configPath, Path.GetFileName(configFile))
        ' The paths are compared as full paths, ignoring case. If the chosen file already sits in
        ' the data folder, it is neither deleted nor copied onto itself.
        If Not String.Equals(Path.GetFullPath(configFile), Path.GetFullPath(targetConfig), System.StringComparison.OrdinalIgnoreCase) Then
            If File.Exists(targetConfig) Then
                ' File.Copy without the overwrite flag throws when the target exists, so an older
                ' copy is removed first.
                File.Delete(targetConfig)
            End If
            File.Copy(configFile, targetConfig)
        End If
        ' Key 1 now points at the copy in the data folder, which is what later panels read.
        m_WizardSetting.ConfigFileList.Add(1, targetConfig)

        ' Rebuilds m_WizardSetting.DeviceList from the entries marked IsSelected1 before the load
        ' checks run.
        updateData()
        loadSetting = m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address)
        ' Next is blocked only when all three hold: loading this function is on, there is no
        ' access, and the option is Circumvention. The same test is repeated below for
        ' Authentication.
        If loadSetting.DoLoad AndAlso loadSetting.IsNoAccess AndAlso (loadSetting.LoadOption = CEnumDefine.ELoadOption.Circumvention) Then
            flag = False
        End If

        loadSetting = m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication)
        If loadSetting.DoLoad AndAlso loadSetting.IsNoAccess AndAlso (loadSetting.LoadOption = CEnumDefine.ELoadOption.Circumvention) Then
            flag = False
        End If

        ' One error message covers both functions. It is shown once, even if both fail.
        If Not flag Then
            CMessageBox.ShowError(CResourceUtility.GetResourceMessage("CommonErrorNoLastAccessData"))
        End If
        Return flag
    End Function
#End Region

#Region "Backボタン活性"
    ''' <summary>Backボタン活性</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>継承したクラスでオーバーライド</remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property
#End Region

#Region "Cancelボタン活性"
    ''' <summary>Cancelボタン活性</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>継承したクラスでオーバーライド</remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property
#End Region

#Region "Nextボタン活性"
    ''' <summary>Nextボタン活性</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>継承したクラスでオーバーライド</remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Set only by updateButtonEnableDisable, so this stays False until the first button
            ' refresh.
            Return m_NextEnable
        End Get
    End Property
#End Region


#Region "ボタンツールチップ(Next)プロパティ"
    ''' <summary>ボタンツールチップ(Next)プロパティ</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>継承したクラスでオーバーライド</remarks>
    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return CResourceUtility.GetResourceMessage("Button_Start_ToolTip")
        End Get
    End Property
#End Region

#Region "イベント"
    ''' <summary>戻るイベント</summary>
    ''' <remarks></remarks>
    Public Event OnBackEvent As IWizardPanel.OnBackEventEventHandler Implements IWizardPanel.OnBackEvent
    ''' <summary>コントロール状態変更イベント（キャプション、ボタンの活性状態等）</summary>
    ''' <remarks></remarks>
    Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged
    ''' <summary>デバイス管理情報変更イベント</summary>
    ''' <remarks></remarks>
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
    ''' <summary>通信状態変更イベント</summary>
    ''' <remarks></remarks>
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    ''' <summary>ロック状態変更イベント</summary>
    ''' <remarks></remarks>
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
    ''' <summary>次読み込みボタン押下（遷移）イベント</summary>
    ''' <remarks></remarks>
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
#End Region

#Region "Wizard設定プロパティ"
    ''' <summary>
    ''' Wizard設定プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            ' Reading the setting first rebuilds DeviceList from the current selection, so callers
            ' always get a list that matches the check marks.
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            ' Must be set before Load runs, because initListView and updateListView read
            ' m_WizardSetting.
            m_WizardSetting = value
            ' Rebuilds DeviceList right away from the entries handed in.
            updateDisplay()
        End Set
    End Property
#End Region

#Region "リストビュー更新"
    ''' <summary>
    ''' リストビュー更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateListView()
        Dim info As CDeviceManagementInfo
        Dim aColumnDefineCollection As CListViewColumnDefineCollection
        Dim lvi As ListViewItem
        Dim aLvi() As ListViewItem
        Dim iCnt As Integer
        Dim iItemCnt As Integer
        Dim alItems As New ArrayList
        Dim iTotalCnt As Integer = 0
        Dim iSelectCnt As Integer = 0

        ' Only the columns the list control marks for display are used. Their order decides the
        ' order of the sub-items added below.
        aColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection

        lstDevice.Items.Clear()

        For iCnt = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            info = m_WizardSetting.TargetDeviceManagementInfoList.Item(iCnt)

            ' Entries with ShowOnList off get no row and are left out of both counts.
            If info.ShowOnList Then
                lvi = New ListViewItem

                ' The host address is the only link back to the entry. Every handler below matches
                ' rows to entries by it, so entries sharing an address act together.
                lvi.Tag = info.HostAddress


                ' A selected entry whose last result failed shows its fault message in place of
                ' the selected label. Fault values not named here fall back to the generic
                ' connection-error text.
                If info.IsSelected1 AndAlso info.ResultStatus = CDeviceManagementInfo.EResultStatus.Failed Then
                    If info.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthNone Then
                        lvi.Text = CResourceUtility.GetResourceMessage("IExecutableTaskErrorCodeAUTH_NONE")
                    ElseIf info.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthenticateServerError Then
                        lvi.Text = CResourceUtility.GetResourceMessage("IExecutableTaskErrorCodeAUTH_SERVER")
                    ElseIf info.FaultStatus = CDeviceManagementInfo.EFaultStatus.LogFull Then
                        lvi.Text = CResourceUtility.GetResourceMessage("IExecutableTaskErrorCodeLOG_FULL")
                    ElseIf info.FaultStatus = CDeviceManagementInfo.EFaultStatus.NotTargetAuth Then
                        lvi.Text = CResourceUtility.GetResourceMessage("IExecutableTaskErrorCodeNOT_TARGET_AUTH")
                    Else
                        lvi.Text = CResourceUtility.GetResourceMessage("CommonConfirmConnectError")
                    End If
                Else
                    lvi.Text = CGuiUtility.GetSelectedLabel(info.IsSelected1)
                End If

                If info.IsSelected1 Then
                    ' State image 0 marks a selected row, and -1 shows no state image.
                    lvi.StateImageIndex = 0
                Else
                    lvi.StateImageIndex = -1
                End If


                For iItemCnt = 0 To aColumnDefineCollection.Count - 1
                    ' The SelectStatus column has no case here, because its text is the item's own
                    ' Text. Any column name not listed adds no sub-item.
                    Select Case aColumnDefineCollection.Item(iItemCnt).ColumnName
                        Case "GroupName"
                            lvi.SubItems.Add(info.GroupName)
                        Case "RegisterName"
                            lvi.SubItems.Add(info.RegisterName)
                        Case "SysName"
                            lvi.SubItems.Add(info.SysName)
                        Case "HostAddress"
                            lvi.SubItems.Add(info.HostAddress)
                        Case "ModelName"
                            lvi.SubItems.Add(info.ModelName)
                        Case "AccessPermission.AuthenticationFunction"
                            ' This is the same entry as info. The function status is turned into a
                            ' display label by CConst.
                            lvi.SubItems.Add(CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList.Item(iCnt).GetFunctionStatus(CEnumDefine.EFunction.Authentication)))
                        Case "AccessPermission.AddressFunction"
                            lvi.SubItems.Add(CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList.Item(iCnt).GetFunctionStatus(CEnumDefine.EFunction.Address)))

                    End Select
                Next iItemCnt

                ' When Authentication loading is on, a device with its access limit on and no
                ' Authentication permission is skipped entirely. It is neither shown nor counted.
                ' The next test does the same for Address.
                If m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad AndAlso info.AccessLimitOn _
                    AndAlso Not info.AccessPermissionList.ItemByFunction(CEnumDefine.EFunction.Authentication).HavePermission Then
                    Continue For
                End If
                If m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address).DoLoad AndAlso info.AccessLimitOn _
                    AndAlso Not info.AccessPermissionList.ItemByFunction(CEnumDefine.EFunction.Address).HavePermission Then
                    Continue For
                End If

                ' Counted after the permission filter above, like iTotalCnt, so only listed rows
                ' count.
                If info.IsSelected1 Then
                    iSelectCnt += 1
                End If
                iTotalCnt += 1
                alItems.Add(lvi)
            End If
        Next iCnt

        ' With no rows, this gives an empty array, so AddRange adds nothing.
        ReDim aLvi(alItems.Count - 1)

        For iCnt = 0 To alItems.Count - 1
            aLvi(iCnt) = CType(alItems.Item(iCnt), ListViewItem)
        Next

        Me.lstDevice.Items.AddRange(aLvi)

        ' Worked example: 5 entries, 4 with ShowOnList, 1 of those filtered out, and 2 of the rest
        ' selected gives the values 2 and 3.
        lblListCount.Text = String.Format(listCountLable, iSelectCnt, iTotalCnt)
        ' The first row is highlighted only when at least one row was added, so Items(0) always
        ' exists here.
        If iTotalCnt > 0 Then
            lstDevice.Items(0).Selected = True
            lstDevice.Items(0).Focused = True
        End If
        lstDevice.Focus()

        ' Refreshing here also raises OnButtonEnableChanged, so the wizard re-reads EnableNext
        ' after the list is rebuilt.
        updateButtonEnableDisable()
    End Sub
#End Region

#Region "リストビュー初期化"
    ''' <summary>
    ''' Sets up the columns of lstDevice: the status column first (its text is the row's own), then
    ''' the device-list columns of the wizard's settings, each titled by its Column_ resource.
    ''' </summary>
    Private Sub initListView()
        m_ListViewControl = m_WizardSetting.DeviceListSetting.DeviceListListSetting
        ' The status column is inserted at position 0 on each call, so this method must run only
        ' once per setting. Its empty title is replaced in the loop by the Column_SelectStatus
        ' resource.
        m_ListViewControl.ListViewColumnDefineCollection.Insert(0, New CListViewColumnDefine("SelectStatus", "", 100))
        For Each column As CListViewColumnDefine In m_ListViewControl.ListViewColumnDefineCollection
            column.Title = CResourceUtility.GetResourceMessage("Column_" & column.ColumnName)
        Next
        m_ListViewControl.InitListView(lstDevice)
        ' The handler is attached here, not by Handles, so calling this again would attach it a
        ' second time.
        AddHandler lstDevice.ColumnClick, AddressOf listView_ColumnClick
    End Sub
#End Region

#Region "ソート"
    ''' <summary>
    ''' ソート
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        ' The clicked column index is kept, and the sort itself is done by the list control.
        m_SortColumn = e.Column
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub
#End Region

#Region "ボタン活性制御"
    ''' <summary>
    ''' ボタン活性制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateButtonEnableDisable()

        Dim bSelectedInfo As Boolean = False
        Dim bCanSelect As Boolean = False
        Dim bCanNext As Boolean = True
        Dim bCanChangePassword As Boolean = True
        Dim bCanUnselect As Boolean = False
        Dim bSelectedDevice As Boolean = False

        ' Next depends only on the model, not on the highlight. It is enabled when at least one
        ' entry is selected and its result is not Failed.
        For iCnt As Integer = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            If m_WizardSetting.TargetDeviceManagementInfoList.Item(iCnt).IsSelected1 AndAlso m_WizardSetting.TargetDeviceManagementInfoList.Item(iCnt).ResultStatus <> CDeviceManagementInfo.EResultStatus.Failed Then
                bSelectedDevice = True
                Exit For
            End If
        Next
        bCanNext = bSelectedDevice

        ' With nothing highlighted, all three row buttons are disabled, including Change Password.
        If lstDevice.SelectedItems.Count = 0 Then
            bCanSelect = False
            bCanChangePassword = False
            bCanUnselect = False
        Else
            Dim hosts As New StringCollection
            For Each item As ListViewItem In lstDevice.SelectedItems
                hosts.Add(Convert.ToString(item.Tag))
            Next
            ' Because bSelectedInfo stays False, Select ends up enabled when any highlighted entry
            ' is unselected, and Unselect when any highlighted entry is selected. Change Password
            ' stays enabled whenever at least one row is highlighted.
            For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
                If Not hosts.Contains(info.HostAddress) Then
                    Continue For
                End If
                If info.IsSelected1 Then
                    bCanSelect = bCanSelect Or bSelectedInfo
                    bCanUnselect = True
                Else
                    bCanSelect = True
                    bCanUnselect = bCanUnselect Or bSelectedInfo
                End If
            Next

        End If

        btnSelect_Acs.Enabled = bCanSelect
        btnUnselect_Acs.Enabled = bCanUnselect
        btnChangePassword_AcsD.Enabled = bCanChangePassword
        m_NextEnable = bCanNext
        ' Tells the wizard host to re-read the button properties, including EnableNext.
        RaiseEvent OnButtonEnableChanged()
    End Sub
#End Region

#Region "リスト項目ダブルクリック"
    ''' <summary>
    ''' リスト項目ダブルクリック
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub lstDevice_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDevice.DoubleClick
        ' PerformClick raises Click only while the button is enabled, so a double-click selects
        ' rows only when Select is enabled.
        Call btnSelect_Acs.PerformClick()
    End Sub
#End Region

#Region "リスト項目キー押下"
    ''' <summary>
    ''' リスト項目キー押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub lstDevice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDevice.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is marked handled, so pressing it in the list neither activates anything nor
            ' changes the selection.
            e.Handled = True
        End If
    End Sub
#End Region

#Region "リスト項目キー押下(リリース時))"
    ''' <summary>
    ''' リスト項目キー押下(リリース時)
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub lstDevice_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDevice.KeyUp
        ' Keyboard navigation changes the highlighted rows, so the button states are recomputed on
        ' key release. Mouse release does the same below.
        updateButtonEnableDisable()
    End Sub
#End Region

#Region "リスト項目クリック"
    ''' <summary>
    ''' リスト項目クリック
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub lstDevice_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDevice.MouseUp
        updateButtonEnableDisable()
    End Sub
#End Region

#Region "選択ボタン押下"
    ''' <summary>
    ''' 選択ボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        ' Holds the SavePassword value to copy to the other devices once the user chooses to apply
        ' the first credentials to all.
        Dim savePassword As Boolean
        Dim hosts As New StringCollection

        For Each item As ListViewItem In lstDevice.SelectedItems
            hosts.Add(Convert.ToString(item.Tag))
        Next

        Dim applyForAll As Boolean = False
        Dim acceptedPassword As Boolean = False
        Dim remind As Integer = 0
        Dim adminPassword As String = ""
        Dim openApiUserName As String = ""
        Dim openApiPassword As String = ""
        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            ' First pass: counts highlighted, unselected entries without a saved password, which
            ' are the ones that will need a dialog.
            If hosts.Contains(info.HostAddress) AndAlso Not info.IsSelected1 AndAlso Not info.AdminInfo.SavePassword Then
                remind = remind + 1
            End If
        Next
        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If hosts.Contains(info.HostAddress) AndAlso Not info.IsSelected1 Then
                ' One dialog is shown per entry that needs a password until the user ticks
                ' apply-to-others. Entries that already have a saved password are selected without
                ' any dialog.
                If applyForAll = False AndAlso Not info.AdminInfo.SavePassword Then
                    ' remind is lowered before the dialog opens, so apply-to-others is offered
                    ' only while more dialogs would follow. With 3 such entries, the first dialog
                    ' sees 2 and the last sees 0.
                    remind = remind - 1
                    Dim fAdminPassword As New FAdminPassword
                    fAdminPassword.TargetDeviceManagementInfo = info
                    If remind > 0 Then
                        fAdminPassword.EnalbeApplyOtherMfp = True
                    Else
                        fAdminPassword.EnalbeApplyOtherMfp = False
                    End If
                    If fAdminPassword.ShowDialog(Me) = DialogResult.Cancel Then
                        ' Cancel stops the whole pass. Entries handled before it stay selected,
                        ' while the cancelled entry and those after it are left unchanged.
                        Exit For
                    Else
                        info.AdminInfo.Password = fAdminPassword.TargetDeviceManagementInfo.AdminInfo.Password
                        info.AdminInfo.SavePassword = fAdminPassword.TargetDeviceManagementInfo.AdminInfo.SavePassword
                        info.OpenApiInfo.OpenApiUserName = fAdminPassword.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                        info.OpenApiInfo.OpenApiPassword = fAdminPassword.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword
                        applyForAll = fAdminPassword.ApplyOther
                        If applyForAll Then
                            savePassword = info.AdminInfo.SavePassword
                            adminPassword = info.AdminInfo.Password
                            openApiUserName = info.OpenApiInfo.OpenApiUserName
                            openApiPassword = info.OpenApiInfo.OpenApiPassword
                        End If
                    End If
                ElseIf applyForAll AndAlso Not info.AdminInfo.SavePassword Then
                    info.AdminInfo.SavePassword = savePassword
                    info.AdminInfo.Password = adminPassword
                    info.OpenApiInfo.OpenApiUserName = openApiUserName
                    info.OpenApiInfo.OpenApiPassword = openApiPassword
                End If
                info.IsSelected1 = True
            End If
        Next

        updateSelectedLabel()
        updateButtonEnableDisable()
    End Sub
#End Region

#Region "選択状態のラベル更新"
    ''' <summary>
    ''' Resets every row's label and state image from the model's IsSelected1 flags and recounts. A
    ''' failure text set by updateListView is replaced by the plain selected or unselected label.
    ''' </summary>
    Private Sub updateSelectedLabel()
        Dim selectedHosts As New StringCollection
        Dim itemCount As Integer
        Dim selectedCount As Integer = 0
        itemCount = 0

        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If info.IsSelected1 Then
                selectedHosts.Add(info.HostAddress)
            End If
        Next


        For Each item As ListViewItem In lstDevice.Items
            itemCount = itemCount + 1
            If selectedHosts.Contains(Convert.ToString(item.Tag)) Then
                item.Text = CGuiUtility.GetSelectedLabel(True)
                item.StateImageIndex = 0
                selectedCount = selectedCount + 1
            Else
                item.Text = CGuiUtility.GetSelectedLabel(False)
                item.StateImageIndex = -1
            End If
        Next
        ' Every row in the list is counted here, which matches updateListView, since filtered
        ' entries have no row.
        lblListCount.Text = String.Format(listCountLable, selectedCount, itemCount)

    End Sub
#End Region

#Region "現在選択されている装置を取得"
    ''' <summary>
    ''' Rebuilds DeviceList with a copy of a CDevice for each selected entry, carrying its MAC
    ''' address, SysObjectId and host address. It returns Nothing, so the rebuilt list is the only
    ''' result callers get.
    ''' </summary>
    Private Function getCurrentSourceDevice() As CDeviceManagementInfo
        Dim i As Integer

        m_WizardSetting.DeviceList.Clear()
        For i = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            If m_WizardSetting.TargetDeviceManagementInfoList.Item(i).IsSelected1 Then
                Dim device As CDevice = New CDevice
                device.MacAddress = m_WizardSetting.TargetDeviceManagementInfoList(i).MacAddress
                device.SysObjectId = m_WizardSetting.TargetDeviceManagementInfoList(i).SysObjectId
                device.HostAddress = m_WizardSetting.TargetDeviceManagementInfoList(i).HostAddress
                m_WizardSetting.DeviceList.Add(device.Copy)
            End If
        Next

        Return Nothing
    End Function
#End Region

#Region "データ更新"
    ''' <summary>
    ''' データ更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateDisplay()
        ' The effect of this call is the DeviceList rebuild from the newly set wizard setting.
        Dim info As CDeviceManagementInfo = getCurrentSourceDevice()

        If info Is Nothing Then
            Return
        End If
    End Sub
#End Region

#Region "データ更新（画面入力タイプによる。デバイスコントロール（TextBox、ComboBox等）による）"
    ''' <summary>
    ''' データ更新（画面入力タイプによる。デバイスコントロール（TextBox、ComboBox等）による）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateData()
        ' Run before the wizard reads the setting or DoNext checks it, so DeviceList follows the
        ' current check marks.
        Dim info As CDeviceManagementInfo = getCurrentSourceDevice()

        If info Is Nothing Then
            Return
        End If
    End Sub
#End Region

#Region "パネルロード時処理"
    ''' <summary>
    ''' パネルロード時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub SelectSourceDevicePanel_Load( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load

        ' Resources and tooltips are applied before the list is built, so the captions are in
        ' place when the rows appear.
        CResourceUtility.SetResource(Me, ToolTip1, Nothing)
        ' The columns must exist before updateListView adds rows, because the row sub-items follow
        ' the displayed column definitions.
        Call initListView()
        Call updateListView()
        Call updateDisplay()

        ' The first row is highlighted again after the display refresh, and the buttons are then
        ' recomputed for that highlight.
        If (lstDevice.Items.Count > 0) Then
            lstDevice.Items.Item(0).Selected = True
        End If

        updateButtonEnableDisable()

    End Sub
#End Region


#Region "パスワード変更ボタン押下"
    ''' <summary>
    ''' パスワード変更ボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時のデータを含んでるクラス</param>
    ''' <remarks></remarks>
    Private Sub btnChangePassword_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword_AcsD.Click
        Dim hosts As New StringCollection

        For Each item As ListViewItem In lstDevice.SelectedItems
            hosts.Add(Convert.ToString(item.Tag))
        Next

        Dim applyForAll As Boolean = False
        Dim applyEnable As Boolean = False
        ' Unlike Select, a dialog may open for every highlighted row, whether or not it is
        ' selected or has a saved password. So remind starts from the number of highlighted rows.
        Dim remind As Integer = lstDevice.SelectedItems.Count
        ' A fresh entry used only to hold the credentials that apply-to-others copies to the
        ' remaining devices.
        Dim adminPassword As CDeviceManagementInfo = New CDeviceManagementInfo
        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If hosts.Contains(info.HostAddress) Then
                If applyForAll = False Then
                    remind = remind - 1
                    Dim fAdminPassword As New FAdminPassword
                    fAdminPassword.TargetDeviceManagementInfo = info
                    If remind > 0 Then
                        fAdminPassword.EnalbeApplyOtherMfp = True
                    Else
                        fAdminPassword.EnalbeApplyOtherMfp = False
                    End If
                    If fAdminPassword.ShowDialog(Me) = DialogResult.Cancel Then
                        ' Cancel stops the loop. Entries already updated keep their new
                        ' credentials.
                        Exit For
                    Else
                        ' SavePassword is not copied back here, so this dialog changes only the
                        ' password and the Open API user name and password.
                        info.AdminInfo.Password = fAdminPassword.TargetDeviceManagementInfo.AdminInfo.Password
                        info.OpenApiInfo.OpenApiUserName = fAdminPassword.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                        info.OpenApiInfo.OpenApiPassword = fAdminPassword.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword
                        applyForAll = fAdminPassword.ApplyOther
                        If applyForAll Then
                            adminPassword.AdminInfo.Password = info.AdminInfo.Password
                            adminPassword.OpenApiInfo.OpenApiUserName = info.OpenApiInfo.OpenApiUserName
                            adminPassword.OpenApiInfo.OpenApiPassword = info.OpenApiInfo.OpenApiPassword
                        End If
                    End If
                ElseIf applyForAll Then
                    info.AdminInfo.Password = adminPassword.AdminInfo.Password
                    info.OpenApiInfo.OpenApiUserName = adminPassword.OpenApiInfo.OpenApiUserName
                    info.OpenApiInfo.OpenApiPassword = adminPassword.OpenApiInfo.OpenApiPassword
                End If
            End If
        Next

        ' Credentials do not affect the labels, but the refresh keeps the counts and buttons in
        ' step with the model.
        updateSelectedLabel()
        updateButtonEnableDisable()

    End Sub
#End Region

    ''' <summary>
    ''' Clears the selected flag on every entry whose host address is highlighted. No credentials
    ''' are touched, so they remain if the entry is selected again.
    ''' </summary>
    Private Sub btnUnselect_Acs_Click(sender As Object, e As EventArgs) Handles btnUnselect_Acs.Click
        Dim hosts As New StringCollection
        For Each item As ListViewItem In lstDevice.SelectedItems
            hosts.Add(Convert.ToString(item.Tag))
        Next

        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If hosts.Contains(info.HostAddress) Then
                info.IsSelected1 = False
            End If
        Next

        ' Labels and counts are recomputed from the model before the buttons, so Next is disabled
        ' once no usable selected entry is left.
        updateSelectedLabel()
        updateButtonEnableDisable()
    End Sub
End Class
End Namespace
