' Shows the wizard step where the user confirms the maintenance write before it starts. LoadData
' reads the shared device data, buttons, tooltip and list settings from the parent form through
' IWizardMain. That means the control must already sit on a form that implements IWizardMain
' before LoadData is called. LoadData then builds the list view and fills it with one row per
' device and network, including the delete, update and append counts taken from the maintenance
' data. Clicking a column header sorts the rows through the CListViewControl that initListView
' creates.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports System

Namespace Wizard.abbr
    Partial Public Class StartConfirm
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel
 
        ''' <summary>
        ''' Shared collection taken from the parent form in LoadData; each row looks up its host
        ''' address here to get group, register, system and model names.
        ''' </summary>
        Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
        ''' <summary>
        ''' Devices to list, in the order rows are built; each device's TypeOfOperation decides how
        ''' many rows it gets.
        ''' </summary>
        Private m_DeviceList As CDeviceList
        Private myNextButton As Button
        Private myBackButton As Button
        Private myToolTip As ToolTip
        ''' <summary>
        ''' Format string for the row-count label, filled with the number of rows added (not the
        ''' number of devices).
        ''' </summary>
        Private listCountLable As String = Resource.CResourceUtility.getResource("Count_Device")
        ''' <summary>
        ''' Maintenance data passed to CMaintenanceDataUtility to count deletes, updates and appends
        ''' per host address and network.
        ''' </summary>
        Private m_MaintenanceDevice As CMaintenanceDevice
        Private m_StatusHash As New Hashtable

        'デバイス状態ステータスのイメージインデックス
        '待機中:0
        '更新中:1
        '完了:2
        '失敗:3	
        Private Const IMG_INDEX_WAIT As Integer = 0
        Private Const IMG_INDEX_PROCESS As Integer = 1
        Private Const IMG_INDEX_SUCCESS As Integer = 2
        Private Const IMG_INDEX_ERROR As Integer = 3

        ''' <summary>
        ''' Column layout and display settings from the parent form; it must be set before
        ''' initListView runs.
        ''' </summary>
        Private m_DeviceListSetting As CAppGuiSetting

        ''' <summary>
        ''' Index of the last clicked column, or -1 before any header click.
        ''' </summary>
        Private m_SortColumn As Integer = -1
        ''' <summary>
        ''' Wrapper created by initListView; it supplies the displayed column definitions and does
        ''' the sorting.
        ''' </summary>
        Private m_ListViewControl As CListViewControl


        ''' <summary>
        ''' InitFont runs after InitializeComponent so that the designer-created controls exist when
        ''' their fonts are set.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            common.CUtil.InitFont(Me.Controls)
        End Sub

        ''' <summary>The page's device list (its first column the row's own text).</summary>
        Private Sub initListView()
            ' Passes the three count column names along with the saved settings to the shared list
            ' view setup.
            m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "DeleteCount", "UpdateCount", "AppendCount")
            ' Each LoadData call runs initListView again; removing the handler first keeps a
            ' single ColumnClick subscription, so one click does not sort more than once.
            RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
            AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        End Sub

        Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

            ' Keeps the clicked column so the sort state can be read later, then lets the list
            ' view wrapper sort by it.
            m_SortColumn = e.Column
            m_ListViewControl.SortColumn(m_SortColumn)

        End Sub
        Public Sub LoadData() Implements IWizardPanel.LoadData
            ' リソースからの文字の読込み
            Resource.CResourceUtility.SetResource(Me, ToolTip1, Nothing)

            ' Every value below comes from the hosting form, so a ParentForm that is not an
            ' IWizardMain makes these casts fail.
            Me.m_DeviceManagementInfoCollection = CType(Me.ParentForm(), IWizardMain).DeviceManagementInfoCollection
            m_DeviceList = CType(Me.ParentForm(), IWizardMain).DeviceList
            myNextButton = CType(Me.ParentForm(), IWizardMain).WizrardNextButton()
            myBackButton = CType(Me.ParentForm(), IWizardMain).WizrardBackButton()
            myToolTip = CType(Me.ParentForm(), IWizardMain).ControlToolTip()
            CType(Me.ParentForm(), IWizardMain).WizrardBackButton.Enabled = False
            m_MaintenanceDevice = CType(Me.ParentForm(), IWizardMain).MaintenanceDevice

            myNextButton.Enabled = True
            ' On this step the Next button starts the write, so its label and tooltip change to
            ' say so.
            myNextButton.Text = Resource.CResourceUtility.getResource("Button_Start")
            myToolTip.SetToolTip(myNextButton, Resource.CResourceUtility.getResource("Info_Start_WriteToDevice"))

            myBackButton.Enabled = True

            ' Read before initListView, which passes this setting to the list view setup.
            m_DeviceListSetting = CType(Me.ParentForm(), IWizardMain).DeviceListSetting

            ' リストビュー
            Call initListView()


            'リストに値をセットする
            showDeviceManagementInfoCollection()

        End Sub


        ''' <summary>
        ''' Rebuilds every row from scratch. The rows are collected first and then added in one
        ''' AddRange call, and the count label is updated at the end.
        ''' </summary>
        Private Sub showDeviceManagementInfoCollection()
            Dim mInfo As CDeviceManagementInfo

            Dim copyListViewArray As ArrayList = New ArrayList
            Dim count As Integer = 0
            ' Only the displayed columns are used, in display order; column 0 becomes the item
            ' text and each later column is appended as a subitem, so the cells line up with the
            ' headers.
            Dim colDefineColl As CListViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection
            ltvDeviceList.Items.Clear()
            Dim out As String = ""
            For Each mDevice As CDevice In m_DeviceList
                ' The device's management info is matched by host address; the lookup returns
                ' Nothing when there is no match.
                mInfo = getManagementInfobyHostAddress(mDevice.HostAddress)
                ' A device with operation NONE gets one row with "-" as its network, and its
                ' counts are taken for NW1.
                If mDevice.TypeOfOperation.Equals(CDevice.VLANCase.NONE) Then
                    Dim item As ListViewItem = New ListViewItem
                    ' The host address goes in the Tag so that each row still maps to its device
                    ' after sorting.
                    item.Tag = mDevice.HostAddress
                    For i As Integer = 0 To colDefineColl.Count - 1
                        Dim name As String = colDefineColl.Item(i).ColumnName
                        If name = "GroupName" Then
                            out = mInfo.GroupName
                        ElseIf name = "RegisterName" Then
                            out = mInfo.RegisterName
                        ElseIf name = "TypeOfNetwork" Then
                            out = "-"
                        ElseIf name = "SysName" Then
                            out = mInfo.SysName
                        ElseIf name = "HostAddress" Then
                            out = mInfo.HostAddress
                        ElseIf name = "ModelName" Then
                            out = mInfo.ModelName
                        ElseIf name = "DeleteCount" Then
                            out = CMaintenanceDataUtility.GetCountDeleteAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW1).ToString
                        ElseIf name = "UpdateCount" Then
                            out = CMaintenanceDataUtility.GetCountUpdateAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW1).ToString
                        ElseIf name = "AppendCount" Then
                            out = CMaintenanceDataUtility.GetCountAppendAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW1).ToString
                        End If
                        If i = 0 Then
                            item.Text = out
                        Else
                            item.SubItems.Add(out)
                        End If
                    Next
                    ' Counts rows, not devices. For example, a BOTH device and an NW1 device give
                    ' 2 + 1 = 3 rows, so the label shows 3.
                    count += 1
                    copyListViewArray.Add(item)
                End If
                ' These are separate If blocks rather than ElseIf, so a BOTH device passes both
                ' this NW1 block and the NW2 block below and gets two rows.
                If mDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW1) Or mDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then
                    Dim item As ListViewItem = New ListViewItem
                    item.Tag = mDevice.HostAddress
                    For i As Integer = 0 To colDefineColl.Count - 1
                        Dim name As String = colDefineColl.Item(i).ColumnName
                        If name = "GroupName" Then
                            out = mInfo.GroupName
                        ElseIf name = "RegisterName" Then
                            out = mInfo.RegisterName
                        ElseIf name = "TypeOfNetwork" Then
                            out = "NW1"
                        ElseIf name = "SysName" Then
                            out = mInfo.SysName
                        ElseIf name = "HostAddress" Then
                            out = mInfo.HostAddress
                        ElseIf name = "ModelName" Then
                            out = mInfo.ModelName
                        ElseIf name = "DeleteCount" Then
                            out = CMaintenanceDataUtility.GetCountDeleteAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW1).ToString
                        ElseIf name = "UpdateCount" Then
                            out = CMaintenanceDataUtility.GetCountUpdateAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW1).ToString
                        ElseIf name = "AppendCount" Then
                            out = CMaintenanceDataUtility.GetCountAppendAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW1).ToString
                        End If
                        If i = 0 Then
                            item.Text = out
                        Else
                            item.SubItems.Add(out)
                        End If
                    Next
                    count += 1
                    copyListViewArray.Add(item)
                End If
                ' NW2 rows use the NW2 counts, shown under the "NW2" network label.
                If mDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW2) Or mDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then
                    Dim item As ListViewItem = New ListViewItem
                    item.Tag = mDevice.HostAddress
                    For i As Integer = 0 To colDefineColl.Count - 1
                        Dim name As String = colDefineColl.Item(i).ColumnName
                        If name = "GroupName" Then
                            out = mInfo.GroupName
                        ElseIf name = "RegisterName" Then
                            out = mInfo.RegisterName
                        ElseIf name = "TypeOfNetwork" Then
                            out = "NW2"
                        ElseIf name = "SysName" Then
                            out = mInfo.SysName
                        ElseIf name = "HostAddress" Then
                            out = mInfo.HostAddress
                        ElseIf name = "ModelName" Then
                            out = mInfo.ModelName
                        ElseIf name = "DeleteCount" Then
                            out = CMaintenanceDataUtility.GetCountDeleteAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW2).ToString
                        ElseIf name = "UpdateCount" Then
                            out = CMaintenanceDataUtility.GetCountUpdateAbbr(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW2).ToString
                        ElseIf name = "AppendCount" Then
                            ' The NW2 append count comes from GetCountAppendAbbrVLAN, while the
                            ' other rows use GetCountAppendAbbr.
                            out = CMaintenanceDataUtility.GetCountAppendAbbrVLAN(m_MaintenanceDevice, mInfo.HostAddress, CDevice.VLANCase.NW2).ToString
                        End If
                        If i = 0 Then
                            item.Text = out
                        Else
                            item.SubItems.Add(out)
                        End If
                    Next
                    count += 1
                    copyListViewArray.Add(item)
                End If
            Next
            ' Copies the rows into a typed array for AddRange; with no rows the upper bound is -1,
            ' which gives a zero-length array.
            Dim l(copyListViewArray.Count - 1) As ListViewItem
            For i As Integer = 0 To copyListViewArray.Count - 1
                l(i) = CType(copyListViewArray.Item(i), ListViewItem)
            Next
            ltvDeviceList.Items.AddRange(l)
            'ListBoxにデバイス数表示
            lblListCount.Text = String.Format(listCountLable, count)

        End Sub
        ''' <summary>
        ''' Linear scan that returns the first entry whose HostAddress equals the given address
        ''' exactly (case-sensitive String.Equals), or Nothing if none matches.
        ''' </summary>
        Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo
            Dim managementInfo As CDeviceManagementInfo = Nothing
            For Each mInfo As CDeviceManagementInfo In m_DeviceManagementInfoCollection
                If hostAddress.Equals(mInfo.HostAddress) Then
                    managementInfo = mInfo
                    Exit For
                End If
            Next
            Return managementInfo
        End Function
        ''' <summary>
        ''' The events are declared to implement IWizardPanel; this class contains no RaiseEvent for
        ''' them.
        ''' </summary>
        Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

        Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

        Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
    End Class
End Namespace
