' Shows a wizard step where the user picks the destination devices for a bulk copy from the
' wizard's target device list, beside a summary of the source device and of which settings will be
' loaded. All state lives in the shared CWizardSetting, which must be assigned through
' WizardSetting before the control loads: IsSelected1 marks the source entry and IsSelected2 the
' chosen destinations. Each list row's Tag holds its index into TargetDeviceManagementInfoList, so
' the Select, Unselect and Change password handlers can reach the entry behind each highlighted
' row. After each change the row labels are redrawn, the button states are recomputed, and
' OnButtonEnableChanged tells the wizard host to reread EnableNext.
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library.CommonForm
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace GUI
Public Class SelectDestinationDevicePanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel


    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        CFormUtility.InitFont(Me.Controls)
    End Sub

    ''' <summary>
    ''' Returned by CGuiUtility.InitListView; it supplies the displayed column definitions that
    ''' updateListView walks, and it does the column sorting.
    ''' </summary>
    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' Last clicked column index, or -1 before any header click.
    ''' </summary>
    Private m_SortColumn As Integer = -1
    ''' <summary>
    ''' Backing value for EnableNext; only updateButtonEnableDisable and updateListView set it.
    ''' </summary>
    Private m_NextEnable As Boolean
    Private m_NextFormName As String = "FDestinationDeviceConnect"

    'WizardSetting
    Private m_SourceDevice As CDevice
    Private m_LogFileName As String
    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent
    Private m_WizardSetting As CWizardSetting
    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged
    Public Event OnBackEvent() Implements IWizardPanel.OnBackEvent
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

#Region "フォームロード処理"
    ''' <summary>
    ''' The call order matters: updateDisplay and updateListView both read m_WizardSetting, so
    ''' WizardSetting must already be set, and the list must be built before rows are selected and
    ''' button states computed.
    ''' </summary>
    Private Sub ChildDeviceForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'リソース設定
        CResourceUtility.SetResource(Me, ToolTip1, Nothing)

        ' Fills the source device summary and the skip-confirm checkbox before the list is built.
        updateDisplay()
        initDeviceListView()
        updateListView()
        'コントロールの初期化

        If Me.lstDevice.Items.Count > 0 Then
            Me.lstDevice.Items(0).Selected = True
        End If

        ' Recomputes the button states after the list is rebuilt, because updateListView leaves
        ' Next disabled.
        updateButtonEnableDisable()

    End Sub
#End Region


    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
        ' Passes the caption labels to CFormUtility.AddColonMark for the wizard host to decorate.
        CFormUtility.AddColonMark(New Control() {lbllblSourceDevice, lbllblAuthSetting, lbllblAddressSetting, Me.lblDeviceList_Acs})
    End Sub

    ''' <summary>
    ''' Fills the source summary from the wizard settings; each setting group shows a dash when the
    ''' wizard will not load that function.
    ''' </summary>
    Private Sub updateDisplay()
        ' Authentication data comes from the source device's B02 device data, not from its
        ' management info.
        Dim DeviceData As v3.DataObjectV30B.Device.CDeviceData = m_WizardSetting.SourceDeviceV30B.DeviceDataB02

        ' Shows the source as "RegisterName:HostAddress".
        Me.lblSourceDevice_No.Text = String.Format("{0}:{1}", _
                     m_WizardSetting.SourceDeviceManagementInfo.RegisterName, _
                     m_WizardSetting.SourceDeviceManagementInfo.HostAddress)

        ' Auth setting 
        If (m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth).DoLoad = True) Then
            Me.lblSourceDeviceAuthSetting_No.Text = CMessage.GetAuthModeDisplayExpression(DeviceData.Authentication.AuthSetting) 
        Else
            Me.lblSourceDeviceAuthSetting_No.Text = "-" 
        End If

        ' Address setting 
        If (m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).DoLoad = True) Then
            ' Each count is boxed to Object so that it binds to the Object arguments of
            ' String.Format; the resource string supplies the layout for the abbreviation, group
            ' and program counts.
            Me.lblSourceDeviceAddress_No.Text = String.Format(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyAddressCount, CType(m_WizardSetting.AbbrCount, Object), CType(m_WizardSetting.GroupCount, Object), CType(m_WizardSetting.ProgramCount, Object))
        Else
            Me.lblSourceDeviceAddress_No.Text = "-"
        End If
        ' Shows the stored skip-confirm choice; updateData writes it back when the host reads
        ' WizardSetting.
        Me.chkSkipConfirm_Acs.Checked = m_WizardSetting.SkipDestinationConfirm
    End Sub

    ''' <summary>
    ''' Copies the checkbox back into the settings; it is called from the WizardSetting getter, so
    ''' the host always reads the current choice.
    ''' </summary>
    Private Sub updateData()
        m_WizardSetting.SkipDestinationConfirm = chkSkipConfirm_Acs.Checked
    End Sub

    ''' <summary>
    ''' Rebuilds the device list from scratch. It keeps only entries that
    ''' CGuiUtility.IsDestinationTargetDevice accepts against the source entry, then drops rows the
    ''' wizard cannot load into, and tags each kept row with its list index.
    ''' </summary>
    Private Sub updateListView()
        Dim deviceCount As Integer = 0
        Dim selectedCount As Integer = 0
        Dim lvColumnCollection As CListViewColumnDefineCollection = Nothing
        lvColumnCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection
        Dim sourceDeviceMgmtInfo As DeviceManagement.CDeviceManagementInfo = Nothing
        ' The first entry with IsSelected1 set is the source; a copy is passed to each destination
        ' check below. If no entry has it, Nothing is passed.
        For i = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            If m_WizardSetting.TargetDeviceManagementInfoList(i).IsSelected1 Then
                sourceDeviceMgmtInfo = m_WizardSetting.TargetDeviceManagementInfoList(i).Copy()
                Exit For
            End If
        Next
        Dim listItemArray As New ArrayList()
        Dim targetDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo

        Me.lstDevice.Items.Clear()
        For i = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            targetDeviceManagementInfo = m_WizardSetting.TargetDeviceManagementInfoList(i)

            If CGuiUtility.IsDestinationTargetDevice(targetDeviceManagementInfo, sourceDeviceMgmtInfo) Then
                ' When addresses are being loaded, devices for which IsSparrow_1_2_SFP_Device is
                ' true never appear in the list.
                If (m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).DoLoad = True) AndAlso v3.DataObjectV30B.CDevice.IsSparrow_1_2_SFP_Device(targetDeviceManagementInfo.SysObjectId) Then
                    Continue For
                End If
                Dim listItem As New ListViewItem()
                ' The index into TargetDeviceManagementInfoList, not the row position; rows are
                ' filtered and sortable, so every handler resolves entries through this Tag.
                listItem.Tag = i
                ' A chosen device whose last result was Fault shows its fault reason in place of
                ' the selected label: a policy error, an unsupported device, or a general
                ' connection error.
                If targetDeviceManagementInfo.IsSelected2 = True AndAlso targetDeviceManagementInfo.ResultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Fault Then
                    If targetDeviceManagementInfo.FaultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.BulkCopyPolicyError Then
                        listItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE
                    ElseIf targetDeviceManagementInfo.FaultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.NotSunSNMP Then
                        listItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectNotSupport
                    Else
                        listItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectError
                    End If

                Else
                    listItem.Text = CGuiUtility.GetSelectedLabel(targetDeviceManagementInfo.IsSelected2)
                End If
                If targetDeviceManagementInfo.IsSelected1 = True Then
                    ' State image 0 marks the source device's own row, if it is listed.
                    listItem.StateImageIndex = 0
                Else
                    listItem.StateImageIndex = -1
                End If
                ' Add subitem '

                For j = 0 To lvColumnCollection.Count - 1
                    Select Case lvColumnCollection(j).ColumnName
                        Case "GroupName"
                            listItem.SubItems.Add(targetDeviceManagementInfo.GroupName)
                        Case "RegisterName"
                            listItem.SubItems.Add(targetDeviceManagementInfo.RegisterName)
                        Case "TypeOfNetwork"
                            listItem.SubItems.Add(targetDeviceManagementInfo.TypeOfNetwork)
                        Case "SysName"
                            listItem.SubItems.Add(targetDeviceManagementInfo.SysName)
                        Case "HostAddress"
                            listItem.SubItems.Add(targetDeviceManagementInfo.HostAddress)
                        Case "ModelName"
                            listItem.SubItems.Add(targetDeviceManagementInfo.ModelName)
                        Case "AccessPermission.AuthenticationFunction"
                            ' The access permission columns show the state label of the entry's
                            ' Auth or Address function.
                            listItem.SubItems.Add(CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList(i).GetFunctionStatus(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth)))
                        Case "AccessPermission.AddressFunction"
                            listItem.SubItems.Add(CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList(i).GetFunctionStatus(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address)))
                    End Select
                Next
                ' Count selected device 
                If targetDeviceManagementInfo.IsSelected1 Then
                    selectedCount += 1
                End If
                ' If authentication is being loaded and the device limits access without Auth
                ' permission, the row is dropped even though it was already built. The Address
                ' check below works the same way.
                If m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth).DoLoad AndAlso targetDeviceManagementInfo.AccessLimitOn AndAlso _
                    targetDeviceManagementInfo.AccessPermissionList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth).HavePermission = False Then
                    Continue For
                End If
                If m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).DoLoad AndAlso targetDeviceManagementInfo.AccessLimitOn AndAlso _
                    targetDeviceManagementInfo.AccessPermissionList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).HavePermission = False Then
                    Continue For
                End If

                deviceCount += 1
                listItemArray.Add(listItem)
            End If

        Next
        ' With no kept rows the upper bound is -1, which declares an empty array, so AddRange adds
        ' nothing.
        Dim listViewItemArray(listItemArray.Count - 1) As ListViewItem
        For i = 0 To listItemArray.Count - 1
            listViewItemArray(i) = CType(listItemArray(i), ListViewItem)
        Next
        Me.lstDevice.Items.AddRange(listViewItemArray)

        ' ListView selected 
        If deviceCount > 0 Then
            Me.lstDevice.Items.Item(0).Selected = True
            Me.lstDevice.Items.Item(0).Focused = True
        End If

        ' Set focus.'
        Me.lstDevice.Focus()

        '　Button Enable/Disable'
        updateButtonEnableDisable()

        ' Forces Next off after a rebuild, overriding the value just computed; it stays off until
        ' updateButtonEnableDisable runs again (on load, on a mouse or key release in the list, or
        ' after a button handler).
        m_NextEnable = False
        RaiseEvent OnButtonEnableChanged()
    End Sub

    ''' <summary>
    ''' Derives the enabled state of every button from the settings and the current highlight.
    ''' Example: three rows, two highlighted, one of them already chosen and not faulted. Then
    ''' deviceCount = 1 and selectedCount = 0, so Select is enabled (1 ≠ 2) and so are Unselect and
    ''' Change password. Next is enabled only if SelectecCount2 &gt; 0 and no listed chosen row is
    ''' faulted.
    ''' </summary>
    Private Sub updateButtonEnableDisable()
        Dim s1Enable As Boolean = True
        Dim s2Enable As Boolean = True
        Dim sNextEnable As Boolean = True
        Dim sBtnChangePasswordEnable As Boolean = True

        ' Next button'
        If Me.m_WizardSetting.TargetDeviceManagementInfoList.SelectecCount2 = 0 Then
            sNextEnable = False
        End If

        ' Select2 button 
        If Me.m_WizardSetting.TargetDeviceManagementInfoList.SelectecCount2 = lstDevice.Items.Count Then
            s1Enable = False
        End If

        Dim deviceCount As Integer = 0
        Dim faultCount As Integer = 0
        Dim selectedCount As Integer = 0

        ' Selected device process mode
        For Each itemSelected As ListViewItem In Me.lstDevice.SelectedItems
            If Me.m_WizardSetting.TargetDeviceManagementInfoList(CInt(itemSelected.Tag)).IsSelected2 = True Then
                deviceCount += 1
                If Me.m_WizardSetting.TargetDeviceManagementInfoList(CInt(itemSelected.Tag)).ResultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Fault Then
                    selectedCount += 1
                End If
            End If
        Next
        ' Selected deivce process mode
        For Each itemChild As ListViewItem In Me.lstDevice.Items
            If Me.m_WizardSetting.TargetDeviceManagementInfoList(CInt(itemChild.Tag)).IsSelected2 = True AndAlso CType(Me.m_WizardSetting.TargetDeviceManagementInfoList(CInt(itemChild.Tag)).ResultStatus, v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus) = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Fault Then
                faultCount += 1
            End If
        Next

        ' Unselect button Enable/Disable' -------------------III
        ' 選択されたデバイスの状態を確認する'
        ' 「選択状態」のすべてを解除する'


        '　Check selected device'
        '  Check "Selected state" '
        '  Check all at the "Selected state"'
        If lstDevice.SelectedIndices.Count = 0 Then
            sBtnChangePasswordEnable = False
        End If

        If deviceCount = 0 Then
            s2Enable = False
        End If

        ' When every highlighted row is already chosen, Select has no effect. This also holds with
        ' nothing highlighted, because 0 = 0.
        If deviceCount = Me.lstDevice.SelectedItems.Count Then
            s1Enable = False
        End If

        ' A highlighted row that is chosen and faulted disables Select; the user must Unselect it
        ' first, which resets its status.
        If selectedCount > 0 Then
            s1Enable = False
        End If

        If faultCount > 0 Then
            sNextEnable = False
        End If

        btnSelect_Acs.Enabled = s1Enable
        btnUnSelect_Acs.Enabled = s2Enable
        m_NextEnable = sNextEnable
        btnChangePassword_AcsD.Enabled = sBtnChangePasswordEnable

        ' The wizard host rereads EnableNext when this event fires.
        RaiseEvent OnButtonEnableChanged()

    End Sub

    ''' <summary>
    ''' A double-click on a row acts as Select if that is enabled, otherwise as Unselect, so it
    ''' toggles a single row.
    ''' </summary>
    Private Sub lstDevice_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDevice.DoubleClick
        ' select 
        If Me.btnSelect_Acs.Enabled = True Then
            Me.btnSelect_Acs.PerformClick()
        ElseIf Me.btnUnSelect_Acs.Enabled = True Then
            Me.btnUnSelect_Acs.PerformClick()
        End If
    End Sub

    Private Sub lstDevice_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstDevice.ColumnClick
        m_SortColumn = e.Column
        ' Sorting only reorders the rows; each row's Tag still maps to its entry.
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub

    ''' <summary>
    ''' Marks each highlighted row as a destination and asks for admin credentials on every device
    ''' without a saved password. Once the dialog's apply-to-others option is taken, later unsaved
    ''' devices get the same credentials without a dialog.
    ''' </summary>
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        If lstDevice.SelectedItems.Count = 0 Then
            Return
        End If
        Dim applyOther As Boolean = False
        Dim enablePass As Boolean = False
        Dim lvIndex As Integer
        ' Starts at the number of highlighted devices without a saved password and is decremented
        ' before each dialog, so the apply-to-others option is offered only while more such
        ' devices remain. Example: three such devices give 2, 1 and 0, so the option is offered on
        ' the first two dialogs and hidden on the last.
        Dim notSavePasswordCount As Integer = getNotSavePasswordCount()
        Dim pass As String = ""
        Dim openApiUserName As String = ""
        Dim openApiPassword As String = ""
        For Each lvItem As ListViewItem In Me.lstDevice.SelectedItems
            lvIndex = CInt(lvItem.Tag)
            Dim deviceMgmtInfo As DeviceManagement.CDeviceManagementInfo = m_WizardSetting.TargetDeviceManagementInfoList(lvIndex)

            ' A device with a saved password skips both branches and keeps its own credentials,
            ' even when apply-to-others is active.
            If Not applyOther AndAlso Not deviceMgmtInfo.AdminInfo.SavePassword Then
                notSavePasswordCount = notSavePasswordCount - 1
                Using frm As New FAdminPassword
                frm.TargetDeviceManagementInfo = deviceMgmtInfo
                If notSavePasswordCount > 0 Then
                    frm.EnalbeApplyOtherMfp = True
                Else
                    frm.EnalbeApplyOtherMfp = False
                End If
                CFormUtility.SetChildFormPosition(Me.ParentForm, frm)
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    ' Cancel stops the loop; devices handled earlier in this loop stay chosen, and
                    ' the labels and buttons are still refreshed below.
                    Exit For
                End If
                ' The entry now becomes a copy of the dialog's result, and that copy replaces the
                ' list entry at the end of the loop.
                deviceMgmtInfo = frm.TargetDeviceManagementInfo.Copy()
                applyOther = frm.ApplyOther
                End Using
                If applyOther Then
                    enablePass = deviceMgmtInfo.AdminInfo.SavePassword
                    pass = deviceMgmtInfo.AdminInfo.Password
                    openApiUserName = deviceMgmtInfo.OpenApiInfo.OpenApiUserName
                    openApiPassword = deviceMgmtInfo.OpenApiInfo.OpenApiPassword
                End If
            ElseIf applyOther AndAlso Not deviceMgmtInfo.AdminInfo.SavePassword Then
                ' Copies the remembered save flag, admin password and OpenAPI credentials onto the
                ' device in place.
                deviceMgmtInfo.AdminInfo.SavePassword = enablePass
                deviceMgmtInfo.AdminInfo.Password = pass
                deviceMgmtInfo.OpenApiInfo.OpenApiUserName = openApiUserName
                deviceMgmtInfo.OpenApiInfo.OpenApiPassword = openApiPassword
            End If

            ' Select one device '
            For index As Integer = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
                If m_WizardSetting.TargetDeviceManagementInfoList(index).HostAddress.Equals(deviceMgmtInfo.HostAddress) = True Then
                    m_WizardSetting.TargetDeviceManagementInfoList(index).IsSelected2 = False
                End If
            Next

            deviceMgmtInfo.IsSelected2 = True
            ' The destination loads the same functions as the wizard: Address, Auth, ProcSet and
            ' AccessControl each copy the wizard's DoLoad flag, and an enabled function is set to
            ' load all of its options.
            deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).DoLoad = m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).DoLoad
            If deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).DoLoad Then
                deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address).LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.All
            End If
            deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth).DoLoad = m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth).DoLoad
            If deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth).DoLoad Then
                deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Auth).LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.All
            End If
            deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ProcSet).DoLoad = m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ProcSet).DoLoad
            If deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ProcSet).DoLoad Then
                deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ProcSet).LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.All
            End If
            deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AccessControl).DoLoad = m_WizardSetting.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AccessControl).DoLoad
            If deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AccessControl).DoLoad Then
                deviceMgmtInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AccessControl).LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.All
            End If
            ' Stores the entry back at its Tag index; this is the step that saves the copy made
            ' from the dialog.
            m_WizardSetting.TargetDeviceManagementInfoList(lvIndex) = deviceMgmtInfo
        Next
        updateSelectedLabel()
        updateButtonEnableDisable()
    End Sub

    ''' <summary>
    ''' Counts highlighted devices with no saved password; btnSelect_Acs_Click uses it as the
    ''' starting count for offering apply-to-others.
    ''' </summary>
    Private Function getNotSavePasswordCount() As Integer
        Dim result As Integer = 0
        For Each lvItem As ListViewItem In Me.lstDevice.SelectedItems
            Dim lvIndex As Integer = CInt(lvItem.Tag)
            Dim deviceMgmtInfo As DeviceManagement.CDeviceManagementInfo = m_WizardSetting.TargetDeviceManagementInfoList(lvIndex)
            If deviceMgmtInfo.AdminInfo.SavePassword = False Then
                result += 1
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Refreshes only the status text of rows already in the list without rebuilding it, so the
    ''' order, highlight and scroll position stay as they are.
    ''' </summary>
    Private Sub updateSelectedLabel()
        Dim targetDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo = Nothing
        For i = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            If m_WizardSetting.TargetDeviceManagementInfoList(i).IsSelected1 Then
                targetDeviceManagementInfo = m_WizardSetting.TargetDeviceManagementInfoList(i).Copy()
                Exit For
            End If
        Next

        Dim listItemList As System.Collections.Hashtable
        Dim listItem As ListViewItem

        lstDevice.BeginUpdate()
        listItemList = New Hashtable()
        ' Maps Tag to row. The Tag is a boxed Integer, and boxed Integers hash and compare by
        ' value, so the lookup by i below finds the row.
        For Each kvp As ListViewItem In lstDevice.Items
            listItemList(kvp.Tag) = kvp
        Next

        For i = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            ' Entries that were filtered out of the list have no row and come back as Nothing; the
            ' check below skips them.
            listItem = CType(listItemList(i), ListViewItem)

            If listItem IsNot Nothing AndAlso CGuiUtility.IsDestinationTargetDevice(m_WizardSetting.TargetDeviceManagementInfoList(i), targetDeviceManagementInfo) Then
                ' Uses the same label rules as updateListView, so rebuilt and refreshed rows show
                ' the same text.
                If m_WizardSetting.TargetDeviceManagementInfoList(i).IsSelected2 = True AndAlso m_WizardSetting.TargetDeviceManagementInfoList(i).ResultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Fault Then
                    If m_WizardSetting.TargetDeviceManagementInfoList(i).FaultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.BulkCopyPolicyError Then
                        listItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE
                    ElseIf m_WizardSetting.TargetDeviceManagementInfoList(i).FaultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.NotSunSNMP Then
                        listItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectNotSupport
                    Else
                        listItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectError
                    End If
                Else
                    listItem.Text = CGuiUtility.GetSelectedLabel(m_WizardSetting.TargetDeviceManagementInfoList(i).IsSelected2)
                End If
            End If
        Next

        ' EndUpdate pairs with BeginUpdate above, so the list redraws once after all the text
        ' changes.
        lstDevice.EndUpdate()

        ' Button Enable/Disable
        updateButtonEnableDisable()

        ' Event send
        RaiseEvent OnButtonEnableChanged()
    End Sub

    ''' <summary>
    ''' Unchooses each highlighted row and resets its result status to Enable, which clears its
    ''' fault label and its block on Next and Select.
    ''' </summary>
    Private Sub btnUnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click

        If Me.lstDevice.SelectedItems.Count = 0 Then
            Return
        End If

        Dim lvIndex As Integer
        For Each lvItem As ListViewItem In Me.lstDevice.SelectedItems
            lvIndex = CInt(lvItem.Tag)

            Dim targetDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo = m_WizardSetting.TargetDeviceManagementInfoList(lvIndex)
            targetDeviceManagementInfo.IsSelected2 = False

            targetDeviceManagementInfo.ResultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Enable

        Next

        updateSelectedLabel()
        updateButtonEnableDisable()
    End Sub

    ''' <summary>
    ''' Lets the user re-enter admin and OpenAPI credentials for every highlighted device, whether
    ''' or not a password is saved. The dialog works like the one in btnSelect_Acs_Click, but the
    ''' selection state is left unchanged.
    ''' </summary>
    Private Sub btnChangePassword_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword_AcsD.Click
        Dim applyOther As Boolean = False
        Dim lvIndex As Integer
        ' Decremented before each dialog, so the apply-to-others option is offered only while
        ' later highlighted rows remain.
        Dim selectedCount As Integer = Me.lstDevice.SelectedItems.Count
        ' Starts as an empty entry so that it is never Nothing; it is replaced by a copy of the
        ' first confirmed entry once apply-to-others is chosen.
        Dim deviceManagementInfoOther As New v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo()
        For Each lvItem As ListViewItem In Me.lstDevice.SelectedItems

            lvIndex = CInt(lvItem.Tag)

            Dim targetDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo = m_WizardSetting.TargetDeviceManagementInfoList(lvIndex)

            If Not applyOther Then
                selectedCount -= 1
                Using frm As New FAdminPassword
                frm.TargetDeviceManagementInfo = targetDeviceManagementInfo
                If selectedCount > 0 Then
                    frm.EnalbeApplyOtherMfp = True
                Else
                    frm.EnalbeApplyOtherMfp = False
                End If
                CFormUtility.SetChildFormPosition(Me.ParentForm, frm)
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    Exit For
                End If
                ' Only the admin and OpenAPI parts are copied from the dialog; the rest of the
                ' list entry is kept.
                targetDeviceManagementInfo.AdminInfo = frm.TargetDeviceManagementInfo.AdminInfo.Copy()
                targetDeviceManagementInfo.OpenApiInfo = frm.TargetDeviceManagementInfo.OpenApiInfo.Copy()
                applyOther = frm.ApplyOther
                End Using
                If applyOther Then
                    deviceManagementInfoOther = targetDeviceManagementInfo.Copy()
                End If
            ElseIf applyOther Then
                ' Later rows receive the admin password and the OpenAPI user name and password,
                ' but not the save-password flag.
                targetDeviceManagementInfo.AdminInfo.Password = deviceManagementInfoOther.AdminInfo.Password
                targetDeviceManagementInfo.OpenApiInfo.OpenApiUserName = deviceManagementInfoOther.OpenApiInfo.OpenApiUserName
                targetDeviceManagementInfo.OpenApiInfo.OpenApiPassword = deviceManagementInfoOther.OpenApiInfo.OpenApiPassword
            End If
        Next
        updateSelectedLabel()
        updateButtonEnableDisable()
    End Sub

    ''' <summary>
    ''' Mouse and key releases can change the highlight, so the button states are recomputed after
    ''' each one.
    ''' </summary>
    Private Sub lstDevice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDevice.MouseUp
        updateButtonEnableDisable()
    End Sub

    Private Sub lstDevice_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDevice.KeyUp
        updateButtonEnableDisable()
    End Sub

    ''' <summary>
    ''' Empty captions here and in CaptionNext and NextButtonToolTip; how the host treats an empty
    ''' string is decided by the host.
    ''' </summary>
    Public ReadOnly Property CaptionCancel() As String Implements v2.Plugin.InterfaceDefine.IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements v2.Plugin.InterfaceDefine.IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Back is never offered from this step, while Cancel always is.
    ''' </summary>
    Public ReadOnly Property EnableBack() As Boolean Implements v2.Plugin.InterfaceDefine.IWizardPanel.EnableBack
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements v2.Plugin.InterfaceDefine.IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Read by the host after OnButtonEnableChanged fires.
    ''' </summary>
    Public ReadOnly Property EnableNext() As Boolean Implements v2.Plugin.InterfaceDefine.IWizardPanel.EnableNext
        Get
            Return m_NextEnable
        End Get
    End Property

    ''' <summary>
    ''' The getter writes the checkbox back before returning the settings object; the setter must
    ''' run before Load, because every method here dereferences m_WizardSetting.
    ''' </summary>
    Public Property WizardSetting() As v2.Plugin.InterfaceDefine.CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal value As v2.Plugin.InterfaceDefine.CWizardSetting)
            m_WizardSetting = value
        End Set
    End Property

    Public ReadOnly Property CaptionTitle() As String Implements v2.Plugin.InterfaceDefine.IWizardPanel.CaptionTitle
        Get
            Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleSelectDestinationDevicePanel
        End Get
    End Property

    ''' <summary>
    ''' Neither Cancel nor Next is vetoed here; the button states alone gate Next.
    ''' </summary>
    Public Function DoCancel() As Boolean Implements v2.Plugin.InterfaceDefine.IWizardPanel.DoCancel
        Return True
    End Function

    Public Function DoNext() As Boolean Implements v2.Plugin.InterfaceDefine.IWizardPanel.DoNext
        Return True
    End Function

    Public ReadOnly Property NextButtonToolTip() As String Implements v2.Plugin.InterfaceDefine.IWizardPanel.NextButtonToolTip
        Get
            Return ""
        End Get
    End Property

    Public Sub RefreshListView() Implements v2.Plugin.InterfaceDefine.IWizardPanel.RefreshListView
        ' NOP -- don't need to implement
    End Sub


    ''' <summary>The device list's columns: the row's status, then the device's names, network and address.</summary>
    Private Sub initDeviceListView()
        ' The column names given here are the names that updateListView matches when it fills the
        ' subitems.
        m_ListViewControl = CGuiUtility.InitListView(lstDevice, "SelectStatus", "GroupName", "RegisterName", "TypeOfNetwork", "SysName", "HostAddress", "ModelName")
    End Sub

End Class
End Namespace
