' Shows, before writing to devices starts, each selected device with the number of users that will
' be deleted, updated and added on it. LoadData must run first: it takes the device list,
' management info, maintenance data, wizard buttons, tooltip and list settings from the parent
' form, turns Next into the start button, then builds and fills the list view. Filling walks the
' device list, finds each device's management info by host address, and writes one row per device
' in displayed-column order. Clicking a column header re-sorts through the same list control.
Option Strict On

Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Common

Namespace Wizard.user
Partial Public Class StartConfirm
    Implements IWizardPanel

#Region "メンバー"

    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    Private m_DeviceList As v3.DataObjectV30B.CDeviceList
    Private myNextButton As Button
    Private myBackButton As Button
    Private myToolTip As ToolTip
    ''' <summary>
    ''' Resource format string; String.Format fills it with the number of rows shown.
    ''' </summary>
    Private listCountLable As String = CResourceUtility.getResource("Count_Device")
    Private m_MaintenanceDevice As CMaintenanceDevice
    Private m_StatusHash As New Hashtable

    Private Const IMG_INDEX_WAIT As Integer = 0
    Private Const IMG_INDEX_PROCESS As Integer = 1
    Private Const IMG_INDEX_SUCCESS As Integer = 2
    Private Const IMG_INDEX_ERROR As Integer = 3

    Private m_DeviceListSetting As CAppGuiSetting

#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Initialize fonts
        Common.CUtil.InitFont(Me.Controls)

    End Sub


#End Region

    ''' <summary>
    ''' Stays -1 until the first header click, then holds the last clicked column index.
    ''' </summary>
    Private m_SortColumn As Integer = -1
    Private m_ListViewControl As CListViewControl

    ''' <summary>The page's device list: the users deleted, changed and added on each device, then the device columns.</summary>
    Private Sub initListView()
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "DeleteCount", "UpdateCount", "AppendCount")
        ' Removing before adding leaves exactly one handler even if LoadData runs again, so one
        ' click sorts once.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

        m_SortColumn = e.Column
        m_ListViewControl.SortColumn(m_SortColumn)

    End Sub

    Public Sub LoadData() Implements IWizardPanel.LoadData

        CResourceUtility.SetResource(Me, ToolTip1, Nothing)
        ' Each cast requires the parent form to implement IWizardMain, or it throws
        ' InvalidCastException.
        m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
        m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
        myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
        myBackButton = CType(Me.ParentForm, IWizardMain).WizrardBackButton
        myToolTip = CType(Me.ParentForm, IWizardMain).ControlToolTip
        m_DeviceListSetting = CType(Me.ParentForm, IWizardMain).DeviceListSetting

        CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = False

        m_MaintenanceDevice = CType(Me.ParentForm, IWizardMain).MaintenanceDevice

        myNextButton.Enabled = True
        myNextButton.Text = CResourceUtility.getResource("Button_Start")
        myToolTip.SetToolTip(myNextButton, CResourceUtility.getResource("Info_Start_WriteToDevice"))
        myBackButton.Enabled = True

        ' Must come before filling, because filling reads the column definitions from
        ' m_ListViewControl.
        initListView()

        showDeviceManagementInfoCollection()

    End Sub

    Private Sub showDeviceManagementInfoCollection()
        Dim mi As CDeviceManagementInfo
        Dim colArray As ArrayList = New ArrayList()
        Dim cCount As Integer = 0
        ' Only displayed columns, in display order; the first becomes the item text and the rest
        ' become subitems.
        Dim columnDefines As CListViewColumnDefineCollection = CType(m_ListViewControl.ListViewColumnDefineCollection, CListViewColumnDefineCollection).GetDisplayColumnDefineCollection

        ltvDeviceList.Items.Clear()

        Dim txt As String = ""

        For Each dev As v3.DataObjectV30B.CDevice In m_DeviceList
            ' Assumes every device has management info with the same host address; otherwise mi is
            ' Nothing and reading its members throws.
            mi = getManagementInfobyHostAddress(dev.HostAddress)
            Dim lvitem As New ListViewItem
            ' The host address in Tag identifies the row whatever order sorting leaves it in.
            lvitem.Tag = dev.HostAddress
            For i As Integer = 0 To columnDefines.Count - 1
                Select Case columnDefines(i).ColumnName
                    Case "GroupName"
                        txt = mi.GroupName
                    Case "RegisterName"
                        txt = mi.RegisterName
                    Case "TypeOfNetwork"
                        ' Network type comes from the device, not the management info: toNone
                        ' shows "-", toNW1 shows "NW1", and any other value shows "NW2".
                        If dev.TypeOfOperation.Equals(v3.DataObjectV30B.CDevice.VLANCase.toNone) Then
                            txt = "-"
                        ElseIf dev.TypeOfOperation.Equals(v3.DataObjectV30B.CDevice.VLANCase.toNW1) Then
                            txt = "NW1"
                        Else
                            txt = "NW2"
                        End If
                    Case "SysName"
                        txt = mi.SysName
                    Case "HostAddress"
                        txt = mi.HostAddress
                    Case "ModelName"
                        txt = mi.ModelName
                    Case "DeleteCount"
                        ' mi.HostAddress equals dev.HostAddress by the lookup, so the counts
                        ' belong to this device's maintenance data.
                        txt = CMaintenanceDataUtility.GetCountDeleteUser(m_MaintenanceDevice, mi.HostAddress).ToString
                    Case "UpdateCount"
                        txt = CMaintenanceDataUtility.GetCountUpdateUser(m_MaintenanceDevice, mi.HostAddress).ToString
                    Case "AppendCount"
                        txt = CMaintenanceDataUtility.GetCountAppendUser(m_MaintenanceDevice, mi.HostAddress).ToString
                End Select
                ' With columns GroupName, HostAddress and DeleteCount, the group name becomes the
                ' item text and the address and count become two subitems; a column name not
                ' handled above reuses the previous txt.
                If i = 0 Then
                    lvitem.Text = txt
                Else
                    lvitem.SubItems.Add(txt)
                End If
            Next

            ' Ends equal to colArray.Count, the number of devices listed.
            cCount += 1
            colArray.Add(lvitem)

        Next

        '項目をListViewに追加
        Dim viArray(colArray.Count - 1) As ListViewItem
        ' Copying into an array lets AddRange add all rows in one call; with no devices the array
        ' is empty and nothing is added.
        For i As Integer = 0 To (colArray.Count - 1)
            viArray(i) = CType(colArray.Item(i), ListViewItem)
        Next

        ltvDeviceList.Items.AddRange(viArray)

        '件数設定
        lblListCount.Text = String.Format(listCountLable, cCount)

    End Sub

    ''' <summary>
    ''' Linear search returning the first exact, case-sensitive host address match, or Nothing when
    ''' none matches.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo

        For Each deviceManagementInfo As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If hostAddress.Equals(deviceManagementInfo.HostAddress) Then
                Return deviceManagementInfo
            End If
        Next
        Return Nothing
    End Function

#Region " IWizardPanel メンバー "

    ''' <summary>
    ''' These events are declared to satisfy IWizardPanel.
    ''' </summary>
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

#End Region

End Class
End Namespace
