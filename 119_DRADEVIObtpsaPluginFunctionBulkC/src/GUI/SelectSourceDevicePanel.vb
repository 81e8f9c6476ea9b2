' Lets the user pick one source device from the wizard's target device list as one step of a
' wizard. updateListView builds a row for each device that is shown and permitted, and stores the
' device's list index in the row's Tag. Each handler maps rows back to devices through that Tag.
' The Select button, or a double-click, may first ask for the admin password, then clears
' IsSelected1 and ResultStatus on every device, marks the chosen one and copies the wizard's
' DoLoad flags into it. updateButtonEnableDisable recomputes the buttons and the Next state after
' each list interaction and raises OnButtonEnableChanged. WizardSetting must be assigned before
' Load, and Load must run before RefreshListView, because the list control helper is created
' there.
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library.CWinAPI
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library.CConst
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace GUI
    Partial Public Class SelectSourceDevicePanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

#Region "メンバー"
        ''' <summary>
        ''' Created by initListView on Load. updateListView reads its display column definitions and
        ''' listView_ColumnClick sorts through it, so both depend on Load having run first.
        ''' </summary>
        Private m_ListViewControl As CListViewControl                   'IListViewControlオブジェクト
        ''' <summary>
        ''' The last column the user clicked to sort by; it stays -1 until the first ColumnClick.
        ''' </summary>
        Private m_SortColumn As Integer = -1
        ''' <summary>
        ''' Backs EnableNext. It is recomputed on every updateButtonEnableDisable call and holds the
        ''' Boolean default False until the first one runs.
        ''' </summary>
        Private m_NextEnable As Boolean
#End Region

#Region "初期化"
        Public Sub New()
            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
            ' Runs after InitializeComponent so the designer-created child controls already exist
            ' when their fonts are set.
            CFormUtility.InitFont(Me.Controls)
        End Sub

#End Region


#Region "ListView"

        '***********************************************************************************************************
        ' Method     : Private Sub updateListView()
        ' Function   : ListViewの内容を更新する
        ' Returns    : void
        ' Arguments  : void
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub updateListView()
            Dim deviceManagementInfo As CDeviceManagementInfo
            Dim listViewColumnDefineCollection As CListViewColumnDefineCollection
            Dim listViewItem As ListViewItem
            Dim listViewItemArray As ListViewItem()
            ' Collects the rows that pass the filters so they go into the ListView in a single
            ' AddRange call.
            Dim arrayList As New ArrayList
            ' Counts the rows that survive every filter, so it ends equal to arrayList.Count and
            ' decides whether there is a first row to highlight.
            Dim validCount As Integer = 0
            Dim selectedDeviceCount As Integer = 0
            ' Only the columns currently displayed; the Select Case below adds one subitem per
            ' matching column name, in this order.
            listViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection

            'リストをクリア
            Me.lstDevice.Items.Clear()

            '全てのデバイスについて繰り返す
            For n As Integer = 0 To Me.WizardSetting.TargetDeviceManagementInfoList.Count - 1
                deviceManagementInfo = Me.WizardSetting.TargetDeviceManagementInfoList.Item(n)

                '表示可能なデバイスのみを追加
                If deviceManagementInfo.ShowOnList Then
                    '機種変更の機器マッピングの機種がCitrineSの場合は、
                    'ユーザー情報設定をロードしない
                    If m_WizardSetting.LoadConfigList.ItemByFunction(GetUserInfoFunctionFolder).DoLoad = True AndAlso _
                        CDevice.IsSparrow_1_2_SFP_Device(deviceManagementInfo.SysObjectId) = True Then
                        ' Whenever the wizard's user-info load (GetUserInfoFunctionFolder) is on,
                        ' a device for which CDevice.IsSparrow_1_2_SFP_Device returns true is left
                        ' out entirely, before any row is built for it.
                        Continue For
                    End If
                    listViewItem = New ListViewItem
                    ' The row keeps the device's index in TargetDeviceManagementInfoList, not its
                    ' row position, so the mapping survives sorting and skipped devices. For
                    ' example, with devices 0 to 4 and device 1 hidden, the rows carry tags 0, 2,
                    ' 3 and 4.
                    listViewItem.Tag = n
                    ' Only a chosen source device whose last ResultStatus is Error shows an error
                    ' text in the first column. Every other row shows the label from
                    ' CGuiUtility.GetSelectedLabel.
                    If deviceManagementInfo.IsSelected1 AndAlso deviceManagementInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Error Then
                        If deviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ERROR_AUTH_PASSWORD Then
                            listViewItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NONE
                        ElseIf deviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ERROR_AUTH_SERVER Then
                            listViewItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_SERVER
                        ElseIf deviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ERROR_DISK_FULL Then
                            listViewItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeLOG_FULL
                        ElseIf deviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ERROR_AUTH_EXSERVER Then
                            listViewItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_EXSERVER
                        ElseIf deviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.NOT_SUPPORT Then
                            listViewItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectNotSupport
                        Else
                            ' Any fault status not matched above falls back to the generic
                            ' connect-error text.
                            listViewItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectError
                        End If
                    Else
                        listViewItem.Text = CGuiUtility.GetSelectedLabel(deviceManagementInfo.IsSelected1)
                    End If

                    If deviceManagementInfo.IsSelected1 Then
                        ' State image 0 marks the chosen source and -1 shows no state image;
                        ' updateSelectedLabel applies the same rule later.
                        listViewItem.StateImageIndex = 0
                    Else
                        listViewItem.StateImageIndex = -1
                    End If

                    '列を追加
                    For i As Integer = 0 To listViewColumnDefineCollection.Count - 1
                        ' The first column is the row's Text, so a column name that no Case
                        ' matches, such as the status column, adds no subitem here.
                        Select Case listViewColumnDefineCollection.Item(i).ColumnName
                            Case "GroupName"
                                listViewItem.SubItems.Add(deviceManagementInfo.GroupName)
                            Case "RegisterName"
                                listViewItem.SubItems.Add(deviceManagementInfo.RegisterName)
                            Case "TypeOfNetwork"
                                listViewItem.SubItems.Add(deviceManagementInfo.TypeOfNetwork)
                            Case "SysName"
                                listViewItem.SubItems.Add(deviceManagementInfo.SysName)
                            Case "HostAddress"
                                listViewItem.SubItems.Add(deviceManagementInfo.HostAddress)
                            Case "ModelName"
                                listViewItem.SubItems.Add(deviceManagementInfo.ModelName)
                            Case "AccessPermission.AuthenticationFunction"
                                ' The two access-permission columns show a label for the device's
                                ' function status, for Authentication or Address, rather than a
                                ' stored string.
                                listViewItem.SubItems.Add(GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList.Item(n).GetFunctionStatus(EFunction.Authentication)))
                            Case "AccessPermission.AddressFunction"
                                listViewItem.SubItems.Add(GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList.Item(n).GetFunctionStatus(EFunction.Address)))
                        End Select
                    Next

                    '選択されている
                    If deviceManagementInfo.IsSelected1 Then
                        selectedDeviceCount += 1
                    End If

                    'アクセス制限あり、かつ修飾可能
                    If m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.Authentication).DoLoad = True _
                    AndAlso deviceManagementInfo.AccessLimitOn = True AndAlso deviceManagementInfo.AccessPermissionList.ItemByFunction(EFunction.Authentication).HavePermission = False Then
                        ' When the Authentication load is on, an access-limited device without
                        ' Authentication permission is dropped. Its row was built but is never
                        ' added, so it neither shows in the list nor counts in validCount.
                        Continue For
                    End If
                    'アクセス制限あり、かつ修飾可能
                    If m_WizardSetting.LoadConfigList.ItemByFunction(GetUserInfoFunctionFolder).DoLoad = True _
                    AndAlso deviceManagementInfo.AccessLimitOn = True AndAlso deviceManagementInfo.AccessPermissionList.ItemByFunction(GetUserInfoFunctionFolder).HavePermission = False Then
                        ' Same rule for the user-info function: with that load on, an
                        ' access-limited device lacking permission for it is left out.
                        Continue For
                    End If
                    '有効なデバイス数をインクリメント
                    validCount += 1

                    ' Only rows that passed every filter above reach this point.
                    arrayList.Add(listViewItem)
                End If
            Next

            'ListViewに追加
            listViewItemArray = New ListViewItem(arrayList.Count - 1) {}
            ' New ListViewItem(arrayList.Count - 1) {} holds exactly Count items. With no rows the
            ' upper bound is -1, so the array is empty and AddRange adds nothing.
            For i As Integer = 0 To arrayList.Count - 1
                listViewItemArray(i) = CType(arrayList.Item(i), ListViewItem)
            Next
            Me.lstDevice.Items.AddRange(listViewItemArray)

            '先頭を選択
            If validCount > 0 Then
                ' Highlights and focuses the top row, in the current sort order, so the Select and
                ' Change Password buttons have a row to act on at once.
                Me.lstDevice.Items.Item(0).Selected = True
                Me.lstDevice.Items.Item(0).Focused = True
            End If
            Me.lstDevice.Focus()
            ' Called last because it reads lstDevice.SelectedItems, which the selection just above
            ' has set.
            updateButtonEnableDisable()
        End Sub


        '***********************************************************************************************************
        ' Method     : Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' Function   : ListViewの列がクリックされた時の処理
        ' Returns    : void
        ' Arguments  : void
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
            m_SortColumn = e.Column
            ' Sorting only reorders rows. Each row carries its list index in Tag, so the lookups
            ' in the other handlers are unaffected.
            m_ListViewControl.SortColumn(m_SortColumn)
        End Sub


#Region "選択ボタン"
        '***********************************************************************************************************
        ' Method     : Private Sub updateButtonEnableDisable()
        ' Function   : ボタンの状態を更新する
        ' Returns    : void
        ' Arguments  : void
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub updateButtonEnableDisable()

            Dim select_enable As Boolean = True
            Dim e_enable As Boolean = True
            Dim deviceManagementInfo As CDeviceManagementInfo
            Me.m_NextEnable = True

            ' ★CITRUS_M-3681 Start
            Dim selectedExistOK As Boolean = False
            ' Walks every device, not only the shown rows, and stops at the first one with
            ' IsSelected1 set and a ResultStatus other than OK. If it finds one, Next is enabled;
            ' if not, Next stays disabled.
            For i = 0 To Me.m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
                deviceManagementInfo = Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(i)

                If (deviceManagementInfo.IsSelected1 AndAlso deviceManagementInfo.ResultStatus <> CDeviceManagementInfo.EResultStatus.OK) Then
                    selectedExistOK = True
                    Exit For
                Else
                    ' 何もしない
                End If
            Next
            Me.m_NextEnable = selectedExistOK
            ' ★CITRUS_M-3681 End

            If Me.lstDevice.SelectedItems.Count = 0 Then
                ' With no highlighted row, both buttons are disabled.
                select_enable = False
                e_enable = False
            Else

                Dim index As Integer
                ' Tag holds the device's list index, as set in updateListView.
                index = Convert.ToInt32(Me.lstDevice.SelectedItems(0).Tag)
                deviceManagementInfo = Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(index)
                If deviceManagementInfo.IsSelected1 Then
                    If deviceManagementInfo.ResultStatus <> CDeviceManagementInfo.EResultStatus.OK Then
                        ' A device that is already the chosen source and whose ResultStatus is not
                        ' OK cannot be selected again, while Change Password stays enabled for it.
                        select_enable = False
                    End If
                Else
                    If deviceManagementInfo.IsLocalFileManagement Then
                        ' For a device that is not chosen and is managed by local file, Change
                        ' Password is disabled and Select stays enabled.
                        e_enable = False
                    End If
                End If
            End If

            Me.btnSelect_Acs.Enabled = select_enable
            Me.btnChangePassword_AcsD.Enabled = e_enable

            ' Raised after both buttons and m_NextEnable are set, so a listener reading EnableNext
            ' gets the new value.
            RaiseEvent OnButtonEnableChanged()
        End Sub

#Region "クリックイベント"

        Private Sub lstDevice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDevice.KeyUp
            ' Releasing a key or the mouse can change the highlighted row, so the button states
            ' are recomputed after each.
            updateButtonEnableDisable()
        End Sub

        Private Sub lstDevice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDevice.MouseUp
            updateButtonEnableDisable()
        End Sub

        Private Sub lstDevice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDevice.KeyDown
            'リターンキー不許可
            If e.KeyCode = Keys.Enter Then
                ' Marking Enter as handled keeps it from acting on the list; a device is chosen
                ' only through the Select button or a double-click.
                e.Handled = True
            End If
        End Sub

        Private Sub lstDevice_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDevice.DoubleClick
            ' Goes through the button's Click handler, so a double-click runs the same password
            ' check and flag copying as the button.
            Me.btnSelect_Acs.PerformClick()
        End Sub

#End Region

        '***********************************************************************************************************
        ' Method     : Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        ' Function   : 選択ボタンクリック時の処理
        ' Returns    : void
        ' Arguments  : sender : 
        '              e : 
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

            If Me.lstDevice.SelectedItems.Count = 0 Then
                ' Nothing can be chosen without a highlighted row.
                Exit Sub
            End If

            Dim index As Integer
            ' The Tag maps the row back to its list index whatever the sort order.
            index = CType(Me.lstDevice.SelectedItems(0).Tag, Integer)
            Dim deviceManagementInfo As CDeviceManagementInfo
            deviceManagementInfo = Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(index)

            ' The password dialog appears only when the device has no saved password and is not
            ' managed by local file. Otherwise the list entry itself is edited in place.
            If deviceManagementInfo.AdminInfo.SavePassword = False _
            AndAlso deviceManagementInfo.IsLocalFileManagement = False Then
                Using fAdminPassword_dia As New CommonForm.FAdminPassword
                fAdminPassword_dia.TargetDeviceManagementInfo = deviceManagementInfo
                CFormUtility.SetChildFormPosition(Me.ParentForm, fAdminPassword_dia)

                If fAdminPassword_dia.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    ' Cancel leaves every device and the current choice untouched, because nothing
                    ' has been changed yet.
                    Exit Sub
                End If
                ' The copy is taken before the Using block disposes the dialog. From here on the
                ' method edits this copy, which reaches the list only through the write-back at
                ' the end.
                deviceManagementInfo = fAdminPassword_dia.TargetDeviceManagementInfo.Copy()
                End Using
            End If
            For i As Integer = 0 To Me.m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
                ' Clears every device so that at most one remains chosen. Setting ResultStatus to
                ' NONE also means no row keeps an error status.
                Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(i).IsSelected1 = False
                Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(i).ResultStatus = CDeviceManagementInfo.EResultStatus.NONE
            Next

            ' Set after the clearing loop, so when deviceManagementInfo is the list entry itself
            ' it still ends up chosen.
            deviceManagementInfo.IsSelected1 = True

            ' Each function's DoLoad follows the wizard's setting only when the device can operate
            ' that function; otherwise the device's own value is kept.
            If deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication).CanOperate Then
                deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication).DoLoad _
                    = Me.m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.Authentication).DoLoad
            End If

            If deviceManagementInfo.LoadConfigList.ItemByFunction(GetUserInfoFunctionFolder).CanOperate Then
                deviceManagementInfo.LoadConfigList.ItemByFunction(GetUserInfoFunctionFolder).DoLoad _
                    = Me.m_WizardSetting.LoadConfigList.ItemByFunction(GetUserInfoFunctionFolder).DoLoad
            ElseIf m_WizardSetting.IsCitrineS(deviceManagementInfo.SysObjectId) Then
                ' For a device that IsCitrineS reports true, the user-info DoLoad follows the
                ' wizard even without CanOperate, while Address and BookMark below are forced off.
                deviceManagementInfo.LoadConfigList.ItemByFunction(GetUserInfoFunctionFolder).DoLoad = _
                    m_WizardSetting.LoadConfigList.ItemByFunction(GetUserInfoFunctionFolder).DoLoad
            End If

            If deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address).CanOperate Then
                deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address).DoLoad _
                    = Me.m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.Address).DoLoad
            ElseIf m_WizardSetting.IsCitrineS(deviceManagementInfo.SysObjectId) Then
                deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address).DoLoad = False
            End If

            If deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.BookMark).CanOperate Then
                deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.BookMark).DoLoad _
                = Me.m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.BookMark).DoLoad
            ElseIf m_WizardSetting.IsCitrineS(deviceManagementInfo.SysObjectId) Then
                deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.BookMark).DoLoad = False
            End If

            ' This write-back is what puts the copy from the password dialog into the list;
            ' without it, that path would lose the choice and the flags set above.
            Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(index) = deviceManagementInfo
            ' Relabels every row from IsSelected1, so the previously chosen row loses its mark and
            ' any earlier error text.
            updateSelectedLabel()
            updateButtonEnableDisable()
        End Sub

#End Region


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' ListView行の選択を行う
        '--------------------------------------------------------------------------------------------------------------------------------------
#Region "updateSelectedLabel"



        '***********************************************************************************************************
        ' Method     : Private Sub updateSelectedLabel()
        ' Function   : ListViewの選択ラベルの内容を更新する
        ' Returns    : void
        ' Arguments  : 
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub updateSelectedLabel()
            Dim rowIndex As Integer
            Dim selectedIndex As Integer
            ' Visits every row, maps it to its device through the Tag and replaces the
            ' first-column text with the selected or unselected label, overwriting any error text
            ' set by updateListView.
            For rowIndex = 0 To Me.lstDevice.Items.Count - 1
                selectedIndex = Convert.ToInt32(Me.lstDevice.Items(rowIndex).Tag)
                Me.lstDevice.Items(rowIndex).Text = CGuiUtility.GetSelectedLabel(Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(selectedIndex).IsSelected1)
                If Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(selectedIndex).IsSelected1 Then
                    Me.lstDevice.Items(rowIndex).StateImageIndex = 0
                Else
                    Me.lstDevice.Items(rowIndex).StateImageIndex = -1
                End If
            Next
        End Sub
#End Region
#End Region


#Region "更新"

        '***********************************************************************************************************
        ' Method     : Private Function getCurrentSourceDevice() As CDeviceManagementInfo
        ' Function   : 現在のソースデバイスを取得する
        ' Returns    : CDeviceManagementInfo
        ' Arguments  : void
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Function getCurrentSourceDevice() As CDeviceManagementInfo
            ' Returns the first device with IsSelected1 set, or Nothing if there is none. The
            ' Select button clears the flag on every other device before setting it.
            For i As Integer = 0 To Me.m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
                If Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(i).IsSelected1 Then
                    Return Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(i)
                End If
            Next
            Return Nothing
        End Function

        '***********************************************************************************************************
        ' Method     : Private Sub updateDisplay()
        ' Function   : WizardSettingの内容に表示を更新する
        ' Returns    : void
        ' Arguments  : void
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub updateDisplay()
            Dim deviceManagementInfo As CDeviceManagementInfo = Me.getCurrentSourceDevice()
            If deviceManagementInfo Is Nothing Then Return

        End Sub

        '***********************************************************************************************************
        ' Method     : Private Sub updateData
        ' Function   : 画面の内容を WizardSetting に設定する
        ' Returns    : void
        ' Arguments  : void
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub updateData()
            Dim myDeviceManagementInfo As CDeviceManagementInfo = Me.getCurrentSourceDevice()

            If myDeviceManagementInfo Is Nothing Then Return

        End Sub
#End Region


#Region "Eventハンドラー"
        '***********************************************************************************************************
        ' Method     : Private Sub SelectSourceDevicePanel_Load
        ' Function   : ロード時の処理を行う。
        ' Returns    : void
        ' Arguments  : void
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub SelectSourceDevicePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Resources are applied before the list is set up and filled.
            CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
            'ListViewの初期化
            initListView()

            ' 画面に表示
            updateDisplay()
            ' Guarded because the list may have no rows to select.
            If lstDevice.Items.Count > 0 Then
                lstDevice.Items(0).Selected = True
            End If

            ' Needs WizardSetting to be assigned already, since it walks
            ' TargetDeviceManagementInfoList.
            updateButtonEnableDisable()
        End Sub

        Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
            ' Only the device-list label gets the colon mark.
            CFormUtility.AddColonMark(New Control() {Me.lblDeviceList_Acs})
        End Sub


        Public Sub RefreshListView() Implements IWizardPanel.RefreshListView
            ' The public way to rebuild the rows. It needs Load to have created m_ListViewControl
            ' and needs WizardSetting to be set.
            updateListView()
        End Sub

        Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
            Get
                ' Returns the value cached by the last updateButtonEnableDisable call and does not
                ' recompute it.
                Return Me.m_NextEnable
            End Get
        End Property

        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

        Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
            Get
                ' The getter runs updateData and the setter runs updateDisplay; both look up the
                ' chosen device through getCurrentSourceDevice.
                updateData()
                Return Me.m_WizardSetting
            End Get
            Set(ByVal Value As CWizardSetting)
                Me.m_WizardSetting = Value
                updateDisplay()
            End Set
        End Property
        ''' <summary>
        ''' State shared by the whole panel: every method reaches devices through its
        ''' TargetDeviceManagementInfoList, using the indexes stored in row Tags.
        ''' </summary>
        Private m_WizardSetting As CWizardSetting

        Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged

        Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
            Get
                Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleSelectSourceDevicePanel
            End Get
        End Property


        Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
            Get
                Return ""
            End Get
        End Property

        Public Event OnBackEvent As IWizardPanel.OnBackEventEventHandler Implements IWizardPanel.OnBackEvent

        Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
            Return True
        End Function

        Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
            ' Starts as True; either check below can turn it False.
            Dim IsSuccess As Boolean = True

            ' 画面の内容をWizardSettingに設定します。
            updateData()
            Dim loadConfig As CLoadConfig

            ' Checks the wizard's SourceDeviceManagementInfo, not the list entries this panel
            ' edits.
            loadConfig = m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)

            ' A load that is switched on, marked IsNoAccess and set to LOAD_LASTACCESS makes this
            ' step fail.
            If loadConfig.DoLoad AndAlso loadConfig.IsNoAccess AndAlso loadConfig.LoadOption = ELoadOption.LOAD_LASTACCESS Then
                IsSuccess = False
            End If

            loadConfig = m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
            If loadConfig.DoLoad AndAlso loadConfig.IsNoAccess AndAlso loadConfig.LoadOption = ELoadOption.LOAD_LASTACCESS Then
                IsSuccess = False
            End If

            If IsSuccess = False Then
                ' Shown only once, even when both the Address and the Authentication checks fail.
                CMessageBox.ShowError(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonErrorNoLastAccessData)
            End If

            ' True only when neither check failed.
            Return IsSuccess

        End Function


        '***********************************************************************************************************
        ' Method     : Private Sub btnChangePassword_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Function   : パスワード変更ボタンクリック時の処理
        ' Returns    : void
        ' Arguments  : sender : 
        '              e : 
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub btnChangePassword_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword_AcsD.Click
            Dim index As Integer
            Dim deviceManagementInfo As CDeviceManagementInfo
            Dim fAdminPassword_dia As CommonForm.FAdminPassword
            ' Each highlighted row gets its own password dialog, one after another.
            For Each listItem As ListViewItem In Me.lstDevice.SelectedItems
                index = Convert.ToInt32(listItem.Tag)
                deviceManagementInfo = Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(index)
                fAdminPassword_dia = New CommonForm.FAdminPassword
                Try
                fAdminPassword_dia.TargetDeviceManagementInfo = deviceManagementInfo
                CFormUtility.SetChildFormPosition(Me.ParentForm, fAdminPassword_dia)

                If fAdminPassword_dia.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    ' Cancel leaves the whole method, so any remaining highlighted rows are
                    ' skipped; the Finally block still disposes this dialog.
                    Exit Sub
                Else
                    ' Replaces the list entry with a copy of the dialog's data, then sets
                    ' ResultStatus to NOT_YET_EXECUTE, replacing the earlier result.
                    Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(index) = fAdminPassword_dia.TargetDeviceManagementInfo.Copy
                    Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(index).ResultStatus = CDeviceManagementInfo.EResultStatus.NOT_YET_EXECUTE

                    updateSelectedLabel()
                    updateButtonEnableDisable()
                End If
                Finally
                    ' Runs on every path, including the Exit Sub taken on Cancel.
                    fAdminPassword_dia.Dispose()
                End Try
            Next
        End Sub

        Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

        '***********************************************************************************************************
        ' Method     : Private Sub lblDeviceList_Acs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDeviceList_Acs.MouseUp
        ' Function   : デバイス一覧クリック時の処理
        ' Returns    : void
        ' Arguments  : sender : deviceList
        '              e : 
        ' Exceptions :
        ' Note       :
        '***********************************************************************************************************
        Private Sub lblDeviceList_Acs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDeviceList_Acs.MouseUp


        End Sub

        Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

        Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
#End Region

        ''' <summary>The device list's columns: the row's status, then the device's names, network and address.</summary>
        Private Sub initListView()
            ' These column names are the ones updateListView matches in its Select Case;
            ' "SelectStatus" is the first column and is filled from the row's Text.
            m_ListViewControl = CGuiUtility.InitListView(lstDevice, "SelectStatus", "GroupName", "RegisterName", "TypeOfNetwork", "SysName", "HostAddress", "ModelName")
            ' Sorting is wired up here, after m_ListViewControl exists, because
            ' listView_ColumnClick calls into it.
            AddHandler lstDevice.ColumnClick, AddressOf listView_ColumnClick
        End Sub

    End Class



End Namespace
