' Fills a wizard page's device list: one row per target device, showing the chosen device columns
' and that device's counts of tracks to delete, update and append, taken from maintenance data.
' LoadData pulls every shared object from the parent wizard form, relabels Next with the Start
' text and tooltip, then calls initListView and showDeviceManagementInfoCollection in that order.
' The second call depends on the list view control the first one creates. Column header clicks
' re-sort the rows through that same control.
Option Strict On

Namespace Wizard.track
Partial Public Class StartConfirm
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Common.CUtil.InitFont(Me.Controls)

    End Sub

#End Region

#Region "メンバー"

    ''' <summary>
    ''' Set in LoadData from the parent; each row's device is matched to an entry here by host
    ''' address.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection  ' デバイス管理情報
    Private m_DeviceList As v3.DataObjectV30B.CDeviceList    ' 対象デバイス
    Private myNextButton As System.Windows.Forms.Button
    Private myBackButton As System.Windows.Forms.Button
    Private myToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Format string read once when the control is constructed; showDeviceManagementInfoCollection
    ''' fills it with the number of rows built.
    ''' </summary>
    Private listCountLable As String = Resource.CResourceUtility.getResource("Count_Device")
    Private m_MaintenanceDevice As MaintenanceData.CMaintenanceDevice
    Private m_StatusHash As New Hashtable


    Private Const IMG_INDEX_WAIT As Integer = 0
    Private Const IMG_INDEX_PROCESS As Integer = 1
    Private Const IMG_INDEX_SUCCESS As Integer = 2
    Private Const IMG_INDEX_ERROR As Integer = 3

    Dim m_DeviceListSetting As v2.Library.AppSetting.CAppGuiSetting
    ''' <summary>
    ''' Stays -1 until a column header is clicked, then holds the last clicked column index.
    ''' </summary>
    Dim m_SortColumn As Integer = -1
    ''' <summary>
    ''' Created by initListView; showDeviceManagementInfoCollection reads its display columns, so
    ''' initListView must run before it.
    ''' </summary>
    Dim m_ListViewControl As v2.Library.GUI.ListViewLibrary.CListViewControl


#End Region

#Region "メソッド"

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' 機能： カラム押下時
    ''' <summary>The page's device list: the tracks deleted, changed and added on each device, then the device columns.</summary>
    Private Sub initListView()
        ' The three names are the count columns that showDeviceManagementInfoCollection fills per
        ' device.
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "DeleteCount", "UpdateCount", "AppendCount")
        ' LoadData can run more than once, and removing first keeps the header click handler from
        ' stacking.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

        m_SortColumn = e.Column
        ' Sorting is left to the list view control, using the index of the clicked column.
        m_ListViewControl.SortColumn(m_SortColumn)

    End Sub


    ' IWizardPanel.LoadData実装
    Public Sub LoadData() Implements IWizardPanel.LoadData

        ' リソース適用
        Resource.CResourceUtility.SetResource(Me, ToolTip1, Nothing)

        ' Every value cached below is read from this cast, so the hosting form must implement
        ' IWizardMain.
        Dim parent As IWizardMain = CType(Me.ParentForm, IWizardMain)

        m_DeviceManagementInfoCollection = parent.DeviceManagementInfoCollection
        m_DeviceList = parent.DeviceList
        myNextButton = parent.WizrardNextButton
        myBackButton = parent.WizrardBackButton
        myToolTip = parent.ControlToolTip
        ' Must be assigned before initListView, which passes it on to InitListView.
        m_DeviceListSetting = parent.DeviceListSetting


        parent.WizrardBackButton.Enabled = False

        ' Supplies the per-device delete, update and append counts shown in the list.
        m_MaintenanceDevice = parent.MaintenanceDevice

        myNextButton.Enabled = True
        myNextButton.Text = Resource.CResourceUtility.getResource("Button_Start")
        myToolTip.SetToolTip(myNextButton, Resource.CResourceUtility.getResource("Info_Start_WriteToDevice"))

        myBackButton.Enabled = True

        ' 機器一覧設定用のCListViewControlオブジェクトを生成
        initListView()

        showDeviceManagementInfoCollection()

    End Sub


    Private Sub showDeviceManagementInfoCollection()
        Dim deviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Dim itemArrayList As New ArrayList
        Dim count As Integer = 0
        Dim beforeHostAddress As String = ""
        Dim columnCollection As v2.Library.GUI.ListViewLibrary.CListViewColumnDefineCollection

        ' Only displayed columns are used, and their order fixes the order of each row's subitems.
        columnCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        Me.ltvDeviceList.Items.Clear()

        Dim value As String = ""

        Dim device As v3.DataObjectV30B.CDevice
        For Each device In m_DeviceList
            deviceManagementInfo = getManagementInfobyHostAddress(device.HostAddress)

            Dim deviceItem As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem
            ' The host address in Tag ties the row back to its device.
            deviceItem.Tag = device.HostAddress

            ' The first display column becomes the item text and the rest become subitems. For
            ' example, with columns HostAddress, ModelName and DeleteCount, the text is the host
            ' address and the two subitems are the model name and the delete count.
            For i As Integer = 0 To columnCollection.Count - 1
                Dim columnName As String = columnCollection.Item(i).ColumnName
                If columnName = "GroupName" Then
                    value = deviceManagementInfo.GroupName
                ElseIf columnName = "RegisterName" Then
                    value = deviceManagementInfo.RegisterName
                ElseIf columnName = "SysName" Then
                    value = deviceManagementInfo.SysName
                ElseIf columnName = "HostAddress" Then
                    value = deviceManagementInfo.HostAddress
                ElseIf columnName = "ModelName" Then
                    value = deviceManagementInfo.ModelName
                ElseIf columnName = "DeleteCount" Then
                    ' Each count is computed from the maintenance data for this device's host
                    ' address alone.
                    value = CMaintenanceDataUtility.GetCountDeleteTrack(m_MaintenanceDevice, deviceManagementInfo.HostAddress).ToString()
                ElseIf columnName = "UpdateCount" Then
                    value = CMaintenanceDataUtility.GetCountUpdateTrack(m_MaintenanceDevice, deviceManagementInfo.HostAddress).ToString()
                ElseIf columnName = "AppendCount" Then
                    value = CMaintenanceDataUtility.GetCountAppendTrack(m_MaintenanceDevice, deviceManagementInfo.HostAddress).ToString()
                End If

                If i = 0 Then
                    deviceItem.Text = value
                Else
                    deviceItem.SubItems.Add(value)
                End If
            Next


            count += 1

            itemArrayList.Add(deviceItem)
        Next
        ' With no devices the upper bound is -1, so an empty array is made, AddRange adds nothing
        ' and the label shows 0.
        Dim items(itemArrayList.Count - 1) As System.Windows.Forms.ListViewItem
        For i As Integer = 0 To itemArrayList.Count - 1
            items(i) = CType(itemArrayList.Item(i), System.Windows.Forms.ListViewItem)
        Next
        ' All rows go into the list in one call rather than one at a time.
        Me.ltvDeviceList.Items.AddRange(items)

        ' count rises once per device, so three devices give a label formatted with 3.
        lblListCount.Text = String.Format(listCountLable, count)


    End Sub


    ''' <summary>
    ''' Scans the collection in order and returns the first entry whose HostAddress equals the
    ''' argument by exact, case-sensitive string comparison, or Nothing when no entry matches.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        For Each managementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If hostAddress.Equals(managementInfo.HostAddress) Then
                Return managementInfo
            End If
        Next

        Return Nothing
    End Function


    ' IWizardPanel.OnChangeDeviceManagementInfoイベント実装
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ' IWizardPanel.OnDeviceAccessEventイベント実装
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent


    ' IWizardPanel.OnDeviceLockEventイベント実装
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

#End Region


End Class
End Namespace
