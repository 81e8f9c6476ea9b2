' Shows the confirmation step of a wizard that applies certificate changes to many devices. On
' load it lists each target device with its management details and the number of external
' certificates to delete and to append. On Next it decides whether the user must confirm before
' starting. The host must assign WizardSetting before the panel loads, because both the list and
' the check read its DeviceList, TargetDeviceManagementInfoList and MaintenanceDevice. Load runs
' initListView before showDeviceManagementInfoCollection, and column clicks are passed to the list
' view helper for sorting.
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting

Namespace GUI
    Partial Public Class StartConfirm
        Inherits UserControl
        Implements IWizardPanel

#Region "->Event Define"
        Public Event OnBackEvent As IWizardPanel.OnBackEventEventHandler Implements IWizardPanel.OnBackEvent
        Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged
        ''' <summary>
        ''' Notifies a change of the device management information.
        ''' </summary>
        ''' <remarks></remarks>
        Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
        ''' <summary>
        ''' Notifies an access to a device.
        ''' </summary>
        ''' <remarks></remarks>
        Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
        ''' <summary>
        ''' Notifies locking or releasing a device.
        ''' </summary>
        ''' <remarks></remarks>
        Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
#End Region

#Region "->Member Define"
        Private m_NextEnable As Boolean
        Private m_WizardSetting As CWizardSetting
        Private m_ListViewControl As CListViewControl
        ''' <summary>
        ''' Stays -1 until a column header is clicked, then holds the index of that column.
        ''' </summary>
        Private m_SortColumn As Integer = -1
        ''' <summary>
        ''' Read once when the control is constructed and later used as a composite format string
        ''' whose only argument is the device count.
        ''' </summary>
        Private listCountLable As String = CResourceUtility.GetResourceMessage("Count_Device")

#End Region


        ''' <summary>
        ''' Fonts are applied to the designer-created controls, so InitializeComponent has to run
        ''' first.
        ''' </summary>
        Public Sub New()

            InitializeComponent()

            'Font setting
            CFormUtility.InitFont(Me.Controls)

        End Sub

        Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
            ' Only the device list caption label receives the colon mark.
            CFormUtility.AddColonMark(New Control() {lblDeviceList_Acs})
        End Sub

#Region "->Property Define"
        Public ReadOnly Property CaptionCancel As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property
        Public ReadOnly Property CaptionNext As String Implements IWizardPanel.CaptionNext
            Get
                Return CResourceUtility.GetResourceMessage("Button_Start")
            End Get
        End Property

        Public ReadOnly Property CaptionTitle As String Implements IWizardPanel.CaptionTitle
            Get
                Return CResourceUtility.GetResourceMessage("BulkRootCertificateSettingTitleStartConfirm")
            End Get
        End Property

        Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
            Return True
        End Function

        ''' <summary>
        ''' True lets the wizard advance. When CheckTargetDeviceList reports a relevant case, the
        ''' user must answer Yes. Answering No reaches the end of the function without a Return, so
        ''' Visual Basic yields the default False and the panel stays open. In every other case the
        ''' wizard advances without a prompt.
        ''' </summary>
        Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
            Dim ret As Boolean = False
            ret = CheckTargetDeviceList()
            If ret = True Then
                If CMessageBox.ShowYesNoConfirmation(CResourceUtility.GetResourceMessage("StartConfirmWizardConfirmationMessage")) = Windows.Forms.DialogResult.Yes Then
                    Return True
                End If

            Else
                Return True
            End If
        End Function

        Public ReadOnly Property EnableBack As Boolean Implements IWizardPanel.EnableBack
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property EnableCancel As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property EnableNext As Boolean Implements IWizardPanel.EnableNext
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property NextButtonToolTip As String Implements IWizardPanel.NextButtonToolTip
            Get
                Return CResourceUtility.GetResourceMessage("Button_Start_ToolTip")
            End Get
        End Property

        Public Property WizardSetting As CWizardSetting Implements IWizardPanel.WizardSetting
            Get
                Return m_WizardSetting
            End Get
            Set(ByVal value As CWizardSetting)
                m_WizardSetting = value
            End Set
        End Property
#End Region

#Region "->Private Method"
#Region "->Form Event"
        ''' <summary>
        ''' Sets the resources and shows the device list.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub StartConfirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'Resource setting
            CResourceUtility.SetResource(Me, ToolTip1, Nothing)

            'List view setting
            initListView()

            ' Must follow initListView, because this reads the column definitions held by
            ' m_ListViewControl, which initListView creates.
            showDeviceManagementInfoCollection()

        End Sub

        ''' <summary>
        ''' Sorts the list by the clicked column.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub initListView()
            ' Creates the helper that holds the column definitions in this order. The row builder
            ' fills cells only for the names it recognises among the displayed columns.
            m_ListViewControl = CGuiUtility.InitListView(ltvDeviceList, "SelectStatus", "GroupName", "RegisterName", "SysName", "HostAddress", "ModelName", "DeleteCount", "AppendCount")
            AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        End Sub

        Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
            m_SortColumn = e.Column

            ' The helper performs the actual sorting by the clicked column index.
            m_ListViewControl.SortColumn(m_SortColumn)
        End Sub

        ''' <summary>
        ''' Does a linear scan and returns the first entry whose HostAddress equals the argument
        ''' exactly (ordinal, case-sensitive), or Nothing when no entry matches.
        ''' </summary>
        Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As DeviceManagement.CDeviceManagementInfo
            Dim rel As DeviceManagement.CDeviceManagementInfo
            For Each item As DeviceManagement.CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
                If hostAddress.Equals(item.HostAddress) Then
                    rel = item
                    Return rel
                End If

            Next
            Return Nothing

        End Function


#Region "->Initialize withDevice infomation and Load function"

        ''' <summary>
        ''' Shows the device list.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub showDeviceManagementInfoCollection()
            Dim lvi As ListViewItem
            Dim lviCollection As ArrayList = New ArrayList()
            Dim lviArray As ListViewItem()
            Dim revord_counts As Integer = 0

            ' Displayed columns
            Dim columns As CListViewColumnDefineCollection = Me.m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

            ' Add the devices
            Me.ltvDeviceList.Items.Clear()

            Dim Item As String = ""
            Dim dev As CDevice

            Dim deviceInfo As DeviceManagement.CDeviceManagementInfo

            ' Each device is expected to have a management entry with the same host address,
            ' because that entry's fields fill the row without a Nothing check.
            For Each dev In m_WizardSetting.DeviceList

                deviceInfo = getManagementInfobyHostAddress(dev.HostAddress)

                lvi = New ListViewItem()
                ' The Tag keeps the host address, which identifies the row whatever columns are
                ' displayed or however the list is sorted.
                lvi.Tag = dev.HostAddress

                For j As Integer = 0 To columns.Count - 1
                    Select Case columns.Item(j).ColumnName
                        Case "GroupName"
                            Item = deviceInfo.GroupName
                        Case "RegisterName"
                            Item = deviceInfo.RegisterName
                        Case "SysName"
                            Item = deviceInfo.SysName
                        Case "HostAddress"
                            Item = deviceInfo.HostAddress
                        Case "ModelName"
                            Item = deviceInfo.ModelName
                        Case "DeleteCount"
                            ' The delete and append counts come from the maintenance device's data
                            ' for this host address, not from the device itself.
                            Item = CMaintenanceDataUtility.GetCountDeleteExCert(m_WizardSetting.MaintenanceDevice, deviceInfo.HostAddress).ToString
                        Case "AppendCount"
                            Item = CMaintenanceDataUtility.GetCountAppendExCert(m_WizardSetting.MaintenanceDevice, deviceInfo.HostAddress).ToString
                    End Select

                    ' The first displayed column becomes the item text and the rest become
                    ' subitems. For example, with GroupName, SysName and ModelName displayed, Text
                    ' holds the group name, and the sys name and model name follow as further
                    ' subitems.
                    If j = 0 Then
                        lvi.Text = Item
                    Else
                        lvi.SubItems.Add(Item)
                    End If

                Next

                revord_counts += 1
                lviCollection.Add(lvi)

            Next

            ' The upper bound is Count-1, so 3 rows give New ListViewItem(2), with indices 0 to 2.
            ' With no devices the bound is -1, which yields an empty array, so AddRange adds
            ' nothing and the label shows 0.
            lviArray = New ListViewItem(lviCollection.Count - 1) {}
            For i As Integer = 0 To lviCollection.Count - 1
                lviArray(i) = CType(lviCollection(i), ListViewItem)
            Next

            ' All rows are added in one AddRange call after the list was cleared above.
            Me.ltvDeviceList.Items.AddRange(lviArray)

            Me.lblListCount.Text = String.Format(listCountLable, revord_counts)

        End Sub
#End Region
#End Region
#Region "Check List if there is no poseidon ssd forced and Need Reset"

        ''' <summary>
        ''' DeviceList for External Cert exitst or not
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function CheckTargetDeviceList() As Boolean
            ' Returns True only when two conditions hold. At least one target device has
            ' IsOverPoseidon set while its HDD is not installed. The maintenance device also holds
            ' a non-Root external certificate that is marked CollectedForDiff, Edited or Deleted,
            ' or is flagged in DataSync.
            Dim ret As Boolean
            Dim b As Boolean
            Dim cer As ExternalCertificateInfo.CExternalCertificateInfo
            Dim isSync As Boolean

            Try

                ' 1.		Check if poseidon enable and HDD un Install
                b = False
                For Each dev As CDevice In m_WizardSetting.DeviceList
                    If dev.IsOverPoseidon = True AndAlso dev.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                        b = True
                        Exit For
                    End If
                Next
                ' When no device meets the first condition, the certificate list is not examined
                ' and no confirmation is asked.
                If b = False Then
                    Return False
                End If
                '2.		DeviceList for Cert exitst or not
                For i As Integer = 0 To m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1

                    cer = m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(i)
                    ' DataSync is read with the same index as the certificate list, so the two
                    ' lists are treated as parallel. An index past the end of DataSync raises an
                    ' exception, which the Catch turns into False.
                    isSync = m_WizardSetting.MaintenanceDevice.DataSync.Item(i)
                    If cer.EditFlag = Common.CEnumDefine.EEditFlag.CollectedForDiff OrElse cer.EditFlag = Common.CEnumDefine.EEditFlag.Edited OrElse cer.EditFlag = Common.CEnumDefine.EEditFlag.Deleted OrElse isSync = True Then

                        ' "Root".Equals compares ordinally. A certificate of type Root never
                        ' triggers the confirmation, while any other value, including Nothing,
                        ' does.
                        If False = "Root".Equals(cer.CertType) Then
                            Return True
                        End If
                    End If
                Next

            Catch exp As Exception


            End Try

            ' Reached when no certificate qualifies or when any exception was swallowed. DoNext
            ' then advances without asking.
            Return False

        End Function

#End Region
#End Region
    End Class
End Namespace
