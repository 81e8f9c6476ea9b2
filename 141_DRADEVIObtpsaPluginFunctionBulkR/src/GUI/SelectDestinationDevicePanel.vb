' Wizard panel that lists the external certificates held in the wizard's maintenance device data
' and lets the user add one picked from a dialog, delete rows or mark them for deletion, and open
' a detail view. Each list row stores in its Tag the index of its certificate in DeviceData's
' ExternalCertificateInfoList, and the same index addresses the parallel MaintenanceDevice lists
' (DeviceDataB02's certificate list, TargetDeviceCollection, TargetRelationListList, DataSelected,
' DataSync), which are appended together when a certificate is added and removed through
' CMaintenanceDataUtility.UserRemoveAt. WizardSetting must be assigned before the Load event,
' because loading fills the list from it. After every selection change or edit,
' ButtonEnableControl recomputes the button states and raises OnButtonEnableChanged so the host
' can re-read EnableNext. A newly picked certificate becomes a data entry through SetExCertDate,
' which splits its issuer and subject names with fSplit2.
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library.GUIDefine
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library.CommonForm
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.GUI
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.MaintenanceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports System.Text
Imports System.IO

Namespace GUI
Partial Public Class SelectDestinationDevicePanel
    Implements IWizardPanel

    ''' <summary>
    ''' Wrapper that CGuiUtility.InitListView returns for ltvDeviceList; in this class it is used
    ''' only to sort by a clicked column header.
    ''' </summary>
    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' Holds -1 until a column header is clicked, then the index of the last clicked column.
    ''' </summary>
    Private m_SortColumn As Integer = -1
    ''' <summary>
    ''' Written only by ButtonEnableControl and read by EnableNext. Its default is False, so Next
    ''' stays disabled until Load runs the first recompute.
    ''' </summary>
    Private m_NextEnable As Boolean
    ''' <summary>
    ''' Shared wizard state. Every row's Tag indexes into its MaintenanceDevice lists, so it must be
    ''' set through the WizardSetting property before Load and before any getter call.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting
    Private m_DeviceList As CDeviceList
    ''' <summary>
    ''' State image indexes for the list view's image list. Root, Intermediate, Entity, Untrusted
    ''' and NEW all share the value 1, REGISTERED is 2 and DELETE is 3. NO_ENTRY (0) is used for
    ''' edit flags that the mappings below do not name.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0
    Private Const IMAGE_INDEX_Root As Integer = 1
    Private Const IMAGE_INDEX_Intermediate As Integer = 1
    Private Const IMAGE_INDEX_Entity As Integer = 1
    Private Const IMAGE_INDEX_Untrusted As Integer = 1
    Private Const IMAGE_INDEX_REGISTERED As Integer = 2
    Private Const IMAGE_INDEX_NEW As Integer = 1
    Private Const IMAGE_INDEX_DELETE As Integer = 3
    ''' <summary>
    ''' The status texts are read from resources once, when the instance is built. setImageIndex
    ''' writes them into column 0 of a row according to the certificate's EditFlag.
    ''' </summary>
    Private m_strEditStatus_NOEDIT As String = CResourceUtility.GetResourceMessage("ConstLABEL_SELECT_REGISTERD")
    Private m_strEditStatus_APPEND As String = CResourceUtility.GetResourceMessage("EditStatus_APPEND")
    Private m_strEditStatus_DELETE As String = CResourceUtility.GetResourceMessage("EditStatus_DELETE")
    Private m_strEditStatus_MODIFY As String = CResourceUtility.GetResourceMessage("EditStatus_MODIFY")
    Private m_strEditStatus_ERROR As String = CResourceUtility.GetResourceMessage("EditStatus_ERROR")

    ''' <summary>
    ''' Create SelectDestinationDevicePanel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは、ユーザー コントロール デザイン フォームで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しのあとで、初期化を追加します。
        CFormUtility.InitFont(Controls)
    End Sub
    ''' <summary>
    ''' Add colon mark ':' after label
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
        ' lblCertList is the only control that gets the colon mark on this panel.
        CFormUtility.AddColonMark(New Control() {lblCertList})
    End Sub


#Region "IWizardPanel Members"

    ''' <summary>
    ''' Get caption in Cancel button
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>not use</remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            ' Returns an empty string, so this panel supplies no Cancel caption of its own.
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Get caption in Next button
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>not use</remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            ' Returns an empty string, so this panel supplies no Next caption of its own.
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Get panel caption, display as Wizard step
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            ' The step title is read from resources on every call; nothing is cached.
            Return CResourceUtility.GetResourceMessage("BulkRootCertificateSettingTitleSelectDestinationDevicePanel")
        End Get
    End Property

    ''' <summary>
    ''' Do cancel action
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>not use</remarks>
    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        ' Always True, so this panel never vetoes a cancel.
        Return True
    End Function

    ''' <summary>
    ''' Do action when next button click
    ''' </summary>
    ''' <returns>if true ,go to next step ,otherwise false</returns>
    ''' <remarks>not use</remarks>
    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
        ' Always True. Leaving the panel is never blocked here; whether Next can be pressed at all
        ' is decided by EnableNext instead.
        Return True
    End Function

    ''' <summary>
    ''' Is enable back button
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>not use</remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            ' The Back button is always disabled while this panel is shown.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Is enable cancel button
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>not use</remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            ' The Cancel button is always enabled on this panel.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Is enable next button
    ''' </summary>
    ''' <value></value>
    ''' <returns>retorn true if have client chosen ,otherwise false</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Reflects the last ButtonEnableControl run. The host should read it again after
            ' OnButtonEnableChanged fires.
            Return m_NextEnable
        End Get
    End Property

    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            ' Returns an empty string, so this panel gives no tooltip for the Next button.
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Occur when back button click
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnBackEvent As IWizardPanel.OnBackEventEventHandler Implements IWizardPanel.OnBackEvent
    ''' <summary>
    ''' Occur when next button click
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
    ''' <summary>
    ''' OnButtonEnableChanged is the only one of these events that this class raises, at the end of
    ''' ButtonEnableControl.
    ''' </summary>
    Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged

    ''' <summary>
    ''' Setting WizardSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            ' updateData runs before the value is returned, and it dereferences m_WizardSetting.
            ' Reading this property before it has been set therefore fails with a null reference.
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            ' The field must be stored before updateDisplay runs, because updateDisplay reads it
            ' through getCurrentSourceDevice.
            m_WizardSetting = value
            updateDisplay()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Sync input data to wizard setting
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateData()
        ' Looks up the currently selected target device and returns early when none is selected.
        Dim deviceInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        deviceInfo = getCurrentSourceDevice()
        If deviceInfo Is Nothing Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Get choosed client
    ''' </summary>
    ''' <returns>choosen client</returns>
    ''' <remarks></remarks>
    Private Function getCurrentSourceDevice() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        ' Linear scan in list order. The first entry with IsSelected1 set wins, so with several
        ' selected only the lowest index is returned. An empty list, or one with nothing selected,
        ' gives Nothing.
        For idx As Integer = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            If m_WizardSetting.TargetDeviceManagementInfoList(idx).IsSelected1 Then
                Return m_WizardSetting.TargetDeviceManagementInfoList(idx)
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Sync wizard setting to display control
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateDisplay()
        ' Performs the same selected-device lookup as updateData, with the same early return when
        ' nothing is selected.
        Dim deviceInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        deviceInfo = getCurrentSourceDevice()
        If deviceInfo Is Nothing Then
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Setting when panel load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SelectDestinationDevicePanel_Load(sender As Object, e As EventArgs) Handles Me.Load
        '外部証明書一覧
        CResourceUtility.SetResource(Me, ToolTip1, Nothing)
        ' The three context menu items are given their names before SetResourceContext is called
        ' for ctmDataList.
        Me.ctmSearch.Name = "ctmSearch"
        Me.ctmSelect.Name = "ctmSelect"
        Me.ctmUnselect.Name = "ctmUnselect"
        CResourceUtility.SetResourceContext(Me, Me.ctmDataList)
        ' The row count label stays hidden on this panel.
        Me.lblListCount.Visible = False

        ' The columns must exist before rows are added, so initListView comes first.
        ' showDeviceManagementInfoCollection then reads m_WizardSetting, which therefore has to be
        ' assigned before Load.
        initListView()
        showDeviceManagementInfoCollection()

        m_DeviceList = m_WizardSetting.DeviceList
        ' The first recompute sets m_NextEnable from the loaded rows and raises
        ' OnButtonEnableChanged.
        ButtonEnableControl()
    End Sub

    Private Sub initListView()
        ' Creates six columns. Column 0 is the item text, which setImageIndex fills with the edit
        ' status. Subitems 1 to 5 follow this order: type, issuer, subject, validity, count. The
        ' row builders and updateList address cells by these positions.
        m_ListViewControl = CGuiUtility.InitListView(ltvDeviceList, "Status", "CertType", "Issuer", "Subject", "DateLimit", "RegistCount")
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' Remembers the clicked column, then lets the list view wrapper reorder the rows by it.
        m_SortColumn = e.Column

        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub
    ''' <summary>
    ''' Initialize listview
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showDeviceManagementInfoCollection()
        ' Rebuilds every row from ExternalCertificateInfoList, in list order, replacing whatever
        ' the list view held before.
        Dim items As System.Windows.Forms.ListViewItem
        Dim colItems As ArrayList = New ArrayList
        Dim i As Integer
        Dim iHit As Integer

        ' The loop index i is used both for the certificate list and for
        ' TargetDeviceCollection(i). The two lists must therefore stay the same length and in the
        ' same order.
        For i = 0 To m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1

            Dim oCertinfo As CExternalCertificateInfo = m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(i)

            items = New System.Windows.Forms.ListViewItem(String.Empty)
            ' The Tag keeps the data index. Sorting or removing rows changes row positions but not
            ' Tags, so handlers always map a row back to its certificate through the Tag.
            items.Tag = i
            ' getImageIndex sets the image first. setImageIndex on the next lines overwrites both
            ' text and image, except for MODIFY, which keeps the REGISTERED image set here.
            items.StateImageIndex = getImageIndex(oCertinfo)
            items.SubItems.Add(GetCertTypeString(oCertinfo.CertType))
            items.SubItems.Add(oCertinfo.ExternalCertificateDetails.Issuer.CommonName)
            items.SubItems.Add(oCertinfo.ExternalCertificateDetails.Subject.CommonName)
            items.SubItems.Add(oCertinfo.ValidStart.GetDateStrings & " - " & oCertinfo.ValidEnd.GetDateStrings)
            ' Shows the number of target devices for this certificate over the total number of
            ' devices. For example, 3 targets out of 10 devices gives "3/10".
            items.SubItems.Add(m_WizardSetting.MaintenanceDevice.TargetDeviceCollection(i).Count.ToString & "/" & m_WizardSetting.DeviceList.Count.ToString) ' 適用対象

            Call setImageIndex(items, oCertinfo)
            colItems.Add(items)
        Next i

        ' When there are no certificates the upper bound is -1, which gives an empty array.
        ' AddRange then adds nothing and the list ends up cleared.
        Dim targetItems(colItems.Count - 1) As System.Windows.Forms.ListViewItem
        For iHit = 0 To colItems.Count - 1
            targetItems(iHit) = CType(colItems(iHit), System.Windows.Forms.ListViewItem)
        Next
        ltvDeviceList.BeginUpdate()
        ' Clear and AddRange sit inside BeginUpdate and EndUpdate, so the whole rebuild repaints
        ' once.
        ltvDeviceList.Items.Clear()
        ltvDeviceList.Items.AddRange(targetItems)
        ltvDeviceList.EndUpdate()

    End Sub

    ''' <summary>
    ''' Maps EditFlag to a state image: NOEDIT and MODIFY give REGISTERED, DELETE gives DELETE,
    ''' APPEND gives NEW.
    ''' </summary>
    Private Function getImageIndex(ByVal cert As CExternalCertificateInfo) As Integer
        Select Case cert.EditFlag
            Case EEditFlag.NOEDIT
                Return IMAGE_INDEX_REGISTERED
            Case EEditFlag.DELETE
                Return IMAGE_INDEX_DELETE
            Case EEditFlag.MODIFY
                Return IMAGE_INDEX_REGISTERED
            Case EEditFlag.APPEND
                Return IMAGE_INDEX_NEW
            Case Else
                ' Any other flag, such as CERT_AUTOADD or CERT_AUTODELETE, gets image 0.
                Return IMAGE_INDEX_NO_ENTRY
        End Select
    End Function


    ''' <summary>
    ''' get dispaly string of certtype
    ''' </summary>
    ''' <param name="sCertType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCertTypeString(ByVal sCertType As String) As String
        ' The display text comes entirely from CConst.GetCertTypeString; this wrapper adds
        ' nothing.
        Return CConst.GetCertTypeString(sCertType)
    End Function
    ''' <summary>
    ''' Add certificate
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

        ' Asks for a certificate type and certificate, builds an APPEND entry from them, appends
        ' matching entries to every parallel MaintenanceDevice list, and then shows the new entry
        ' as a selected row.
        Dim iResult As Integer

        '外部証明書選択
        Dim selectCert As CommonForm.FSelectCertType = New CommonForm.FSelectCertType
        Dim certtype As String = ""
        Dim oCert As X509Certificate = Nothing

        Try
            With selectCert
                ' Cancelling, an empty type or missing certificate data ends the handler. A Return
                ' inside Try still runs Finally, so the dialog is disposed on every path.
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If .CertType Is Nothing OrElse .CertType.Length = 0 Then '証明書タイプ
                        Return
                    End If
                    certtype = .CertType
                    If .CertData Is Nothing Then
                        Return
                    End If
                    oCert = .CertData
                Else
                    Return
                End If
            End With
        Catch ex As Exception
        Finally
            selectCert.Dispose()
            selectCert = Nothing
        End Try

        Dim oExCertinfo As New CExternalCertificateInfo
        Dim oExCertinfoList As New CExternalCertificateInfoList
        Dim oExCertinfoListHistory As New CExternalCertificateInfoList
        Dim moData As IO.MemoryStream = Nothing

        Try
            Dim bData As Byte() = oCert.GetRawCertData()
            moData = New IO.MemoryStream()
            moData.Write(bData, 0, bData.Length)
            moData.Position = 0
        Catch ex As Exception

        End Try

        ' Fills type, issuer and subject strings, the validity period, the parsed name parts and
        ' the raw bytes from the chosen certificate.
        SetExCertDate(oExCertinfo, oCert, certtype)
        ' The APPEND flag gives the row the NEW image and status. It also lets Delete remove the
        ' entry outright instead of only marking it.
        oExCertinfo.EditFlag = EEditFlag.APPEND
        oExCertinfoList.Add(oExCertinfo)
        oExCertinfoListHistory.Add(oExCertinfo)

        ' All six lists grow by one entry in the same call order, which keeps index N pointing at
        ' the same certificate in each of them. Each certificate list gets the result of its own
        ' Copy call.
        iResult = m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(oExCertinfo.Copy)
        iResult = m_WizardSetting.MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Add(oExCertinfo.Copy)
        iResult = m_WizardSetting.MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
        iResult = m_WizardSetting.MaintenanceDevice.TargetRelationListList.Add(New CTargetRelationCollection)
        iResult = m_WizardSetting.MaintenanceDevice.DataSelected.Add(True)
        iResult = m_WizardSetting.MaintenanceDevice.DataSync.Add(True)
        ' The value from the last Add is passed on as the new certificate's index. This only works
        ' while every parallel list has the same length.
        appendList(iResult)

        ' The new row is now selected, so the button states are recomputed for that selection.
        Call ButtonEnableControl()

    End Sub
    ''' <summary>
    ''' edit to list_view one item
    ''' </summary>
    ''' <param name="dataIndex"></param>
    ''' <remarks></remarks>
    Private Sub appendList(ByVal dataIndex As Integer)

        ' Builds one row for the entry at dataIndex with the same six-column layout as
        ' showDeviceManagementInfoCollection. It then makes that row the only selected and focused
        ' row.
        Dim oCertinfo As CExternalCertificateInfo = m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex)
        Dim item As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem
        item = New System.Windows.Forms.ListViewItem(String.Empty)
        item.Tag = dataIndex
        Call setImageIndex(item, oCertinfo)

        item.SubItems.Add(GetCertTypeString(oCertinfo.CertType))
        item.SubItems.Add(oCertinfo.ExternalCertificateDetails.Issuer.CommonName)
        item.SubItems.Add(oCertinfo.ExternalCertificateDetails.Subject.CommonName)
        item.SubItems.Add(oCertinfo.ValidStart.GetDateStrings() & " - " & oCertinfo.ValidEnd.GetDateStrings())
        ' A freshly added entry has an empty target collection, so this cell reads "0/N", for
        ' example "0/10" with ten devices.
        item.SubItems.Add(m_WizardSetting.MaintenanceDevice.TargetDeviceCollection(dataIndex).Count.ToString & "/" & m_WizardSetting.DeviceList.Count.ToString) ' 適用対象

        ltvDeviceList.BeginUpdate()        ' 「ビジー状態にしない
        ' Items.Add returns the row as stored in the list, and later selection calls act on that
        ' row.
        item = ltvDeviceList.Items.Add(item)
        Dim lvItem As System.Windows.Forms.ListViewItem
        ' Every other row is deselected first, so the new row ends up as the sole selection that
        ' ButtonEnableControl then inspects.
        For Each lvItem In ltvDeviceList.Items
            lvItem.Selected = False
            lvItem.Focused = False
        Next
        item.Selected = True
        item.Focused = True
        item.EnsureVisible()            ' 選択した行が表示領域にない場合コントロール領域に表示するようスクロール
        ltvDeviceList.EndUpdate()       ' ビジー状態にする

    End Sub

    ''' <summary>
    ''' edit to list_view append Item
    ''' </summary>
    ''' <param name="dataIndexList"></param>
    ''' <remarks></remarks>
    Private Sub appendList(ByVal dataIndexList As ArrayList)
        ' Builds rows for several data indexes and adds them to the end of the list. The last row
        ' built becomes the selected, focused and visible one.
        Dim item As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem
        Dim colItems As ArrayList = New ArrayList

        For Each iLength As Integer In dataIndexList
            Dim oCertinfo As CExternalCertificateInfo = m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(iLength)
            item = New System.Windows.Forms.ListViewItem(String.Empty)
            item.Tag = iLength
            Call setImageIndex(item, oCertinfo)
            ' In these rows subitem 1 holds a sync status taken from DataSync: the APPEND resource
            ' text when it is True, "-" otherwise. Type, issuer, subject and validity follow it,
            ' and no target count column is written.
            If m_WizardSetting.MaintenanceDevice.DataSync(iLength) Then
                item.SubItems.Add(CResourceUtility.GetResource("EditStatus_APPEND"))
            Else
                item.SubItems.Add("-")
            End If

            item.SubItems.Add(GetCertTypeString(oCertinfo.CertType))
            item.SubItems.Add(oCertinfo.ExternalCertificateDetails.Issuer.CommonName)
            item.SubItems.Add(oCertinfo.ExternalCertificateDetails.Subject.CommonName)
            item.SubItems.Add(oCertinfo.ValidStart.GetDateStrings() & " - " & oCertinfo.ValidEnd.GetDateStrings())
            colItems.Add(item)

        Next

        ' The ArrayList is copied into a typed array because AddRange takes ListViewItem().
        Dim targetItems(colItems.Count - 1) As System.Windows.Forms.ListViewItem
        Dim iHit As Integer

        For iHit = 0 To colItems.Count - 1
            targetItems(iHit) = CType(colItems(iHit), System.Windows.Forms.ListViewItem)
        Next

        ltvDeviceList.BeginUpdate()            ' 「ビジー状態にしない
        ltvDeviceList.Items.AddRange(targetItems)
        Dim lvItem As System.Windows.Forms.ListViewItem
        For Each lvItem In ltvDeviceList.Items
            lvItem.Selected = False
            lvItem.Focused = False
        Next
        ' Only the last row built is selected. Every other row, old or new, is deselected by the
        ' loop above.
        item.Selected = True
        item.Focused = True
        item.EnsureVisible()                ' 選択した行が表示領域にない場合コントロール領域に表示するようスクロール
        ltvDeviceList.EndUpdate()           ' ビジー状態にする

    End Sub
    ''' <summary>
    ''' Set image index for listview
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="oCertinfo"></param>
    ''' <remarks></remarks>
    Private Sub setImageIndex(ByVal item As System.Windows.Forms.ListViewItem, ByVal oCertinfo As CExternalCertificateInfo)
        ' Sets column 0's status text and the state image from EditFlag. MODIFY changes only the
        ' text, so that row keeps whatever image it already had.
        Select Case oCertinfo.EditFlag
            Case EEditFlag.NOEDIT
                item.StateImageIndex = IMAGE_INDEX_REGISTERED
                item.Text = m_strEditStatus_NOEDIT
            Case EEditFlag.DELETE
                item.StateImageIndex = IMAGE_INDEX_DELETE
                item.Text = m_strEditStatus_DELETE
            Case EEditFlag.MODIFY
                item.Text = m_strEditStatus_MODIFY
            Case EEditFlag.APPEND
                item.StateImageIndex = IMAGE_INDEX_NEW
                item.Text = m_strEditStatus_APPEND
            Case Else
                item.StateImageIndex = IMAGE_INDEX_NO_ENTRY
                ' Flags outside the four named cases, such as CERT_AUTOADD and CERT_AUTODELETE,
                ' show the error status text and image 0.
                item.Text = m_strEditStatus_ERROR
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes which buttons and context menu items are usable, from the current selection,
    ''' every row's EditFlag, the DataSync flags and the devices' security levels. It stores the
    ''' Next state in m_NextEnable and raises OnButtonEnableChanged.
    ''' </summary>
    Private Sub ButtonEnableControl()
        '初期化
        Dim detailBtnEnable As Boolean = True
        Dim deleteBtnEnable As Boolean = True
        Dim selectBtnEnable As Boolean = True
        Dim unselectBtnEnable As Boolean = True
        Dim nextBtnEnable As Boolean = True
        Dim bisNoEDIT As Boolean = True
        Dim bisNoEDITAll As Boolean

        '選択行　無
        If ltvDeviceList.SelectedItems.Count = 0 Then
            ' With no row selected, detail and delete are turned off.
            detailBtnEnable = False
            selectBtnEnable = False
            deleteBtnEnable = False
            unselectBtnEnable = False
            bisNoEDIT = False
        End If
        '選択行　複数
        If ltvDeviceList.SelectedItems.Count > 1 Then
            ' With more than one row selected, detail is turned off, because the detail view shows
            ' only one certificate.
            unselectBtnEnable = False
            detailBtnEnable = False
        End If

        Dim dataIndex As Integer
        Dim rowIndex As Integer
        Dim bSecuityFlag As Boolean
        Dim bisSelectNoEDIT As Boolean = True
        ' Checks whether every selected row is still NOEDIT, and turns select off for a multiple
        ' selection that contains an APPEND, CERT_AUTODELETE or CERT_AUTOADD entry.
        For Each selefItem As System.Windows.Forms.ListViewItem In ltvDeviceList.SelectedItems
            rowIndex = selefItem.Index
            dataIndex = Convert.ToInt32(selefItem.Tag)
            If m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag <> EEditFlag.NOEDIT Then
                bisSelectNoEDIT = False
            End If
            ' AndAlso binds tighter than OrElse, so this reads as: more than one row selected and
            ' the flag is APPEND, or CERT_AUTODELETE, or CERT_AUTOADD.
            If ltvDeviceList.SelectedItems.Count > 1 AndAlso m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.APPEND _
                OrElse (ltvDeviceList.SelectedItems.Count > 1 AndAlso m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.CERT_AUTODELETE _
                    OrElse ltvDeviceList.SelectedItems.Count > 1 AndAlso m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.CERT_AUTOADD) Then
                selectBtnEnable = False
            End If
        Next

        ' When all selected rows are unedited, or nothing is selected, bisNoEDIT ends False.
        If bisSelectNoEDIT = True Then
            bisNoEDIT = False
        End If

        ' First pass: bisNoEDITAll stays True only if every row in the list, selected or not, is
        ' NOEDIT.
        bisNoEDITAll = True
        For Each selefItem As System.Windows.Forms.ListViewItem In ltvDeviceList.Items
            rowIndex = selefItem.Index
            dataIndex = Convert.ToInt32(selefItem.Tag)
            If m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag <> EEditFlag.NOEDIT Then
                bisNoEDITAll = False
                Exit For
            End If
        Next
        '削除ボタンを押下することで、登録があったはずのクライアントの登録情報が
        '全て登録無しに戻ってしまう場合、syncボタンを非活性にする

        If m_WizardSetting.MaintenanceDevice.DataSync IsNot Nothing Then

            ' Any True entry in DataSync counts as a pending change, even when every row is
            ' NOEDIT.
            Dim intFrom As Integer = 0
            Dim intTo As Integer = m_WizardSetting.MaintenanceDevice.DataSync.Count - 1
            Dim intIndex As Integer

            For intIndex = intFrom To intTo
                If m_WizardSetting.MaintenanceDevice.DataSync(intIndex) = True Then
                    bisNoEDITAll = False
                    Exit For
                End If
            Next
        End If

        ' A single CERT_AUTOADD row forces the "nothing to do" state back on, overriding the two
        ' checks above.
        For Each selefItem As System.Windows.Forms.ListViewItem In ltvDeviceList.Items
            rowIndex = selefItem.Index
            dataIndex = Convert.ToInt32(selefItem.Tag)
            If m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.CERT_AUTOADD Then
                bisNoEDITAll = True
                Exit For
            End If
        Next

        ' Next is enabled only when some row is edited or some DataSync entry is True, and no row
        ' is CERT_AUTOADD. Examples: all rows NOEDIT with DataSync all False gives Next off;
        ' adding one APPEND row turns it on; any CERT_AUTOADD row turns it off again. An empty
        ' list with an empty DataSync also leaves Next off.
        If bisNoEDITAll = True Then
            nextBtnEnable = False
        End If

        ' The flag is set when a selected row is marked DELETE, or when anything is selected while
        ' the maintenance device's security level is "High". The second test is reached only
        ' inside the loop, so it needs at least one selected row.
        bSecuityFlag = False
        For Each selefItem As System.Windows.Forms.ListViewItem In ltvDeviceList.SelectedItems
            rowIndex = selefItem.Index
            dataIndex = Convert.ToInt32(selefItem.Tag)
            If m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.DELETE Then
                bSecuityFlag = True
                Exit For
            ElseIf m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals("High") Then
                bSecuityFlag = True
                Exit For
            End If
        Next
        ' A "High" security level on any device in DeviceList also sets the flag, with or without
        ' a selection.
        For Each client As CDevice In m_WizardSetting.DeviceList
            If client.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals("High") Then
                bSecuityFlag = True
                Exit For
            End If
        Next

        ' In a single-line If, every statement after Then that is joined by colons is conditional.
        ' All three flags are cleared only when the security flag is set.
        If bSecuityFlag Then selectBtnEnable = False : unselectBtnEnable = False : deleteBtnEnable = False

        ' These flags record whether the selection holds an APPEND entry, or an automatic add or
        ' delete entry. Either case clears bisNoEDIT.
        Dim bSELECTERROR As Boolean = False
        Dim bSELECTERROR2 As Boolean = False
        For Each selefItem As System.Windows.Forms.ListViewItem In ltvDeviceList.SelectedItems
            rowIndex = selefItem.Index
            dataIndex = Convert.ToInt32(selefItem.Tag)
            If m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.APPEND Then
                bSELECTERROR = True
                Exit For
            Else
                If m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.CERT_AUTOADD _
                    OrElse m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).EditFlag = EEditFlag.CERT_AUTODELETE Then
                    bSELECTERROR2 = True
                    Exit For
                End If
            End If
        Next

        If bSELECTERROR OrElse bSELECTERROR2 Then
            bisNoEDIT = False
        End If

        ' The add button and its menu item are enabled on every run, whatever the computed flags
        ' say.
        Me.btnSelect_Acs.Enabled = True
        Me.ctmSelect.Enabled = True
        Me.btnDelete_Acs.Enabled = deleteBtnEnable
        ' ctmSearch follows the delete button's state because its click performs the delete.
        Me.ctmSearch.Enabled = deleteBtnEnable
        Me.btnDetail_Acs.Enabled = detailBtnEnable
        ' ctmUnselect follows the detail button's state because its click opens the detail view.
        ' In effect, detail is usable only with exactly one row selected, and delete with at least
        ' one row and the security flag clear.
        Me.ctmUnselect.Enabled = detailBtnEnable
        m_NextEnable = nextBtnEnable
        ' The host is notified after m_NextEnable has been updated, so reading EnableNext in the
        ' handler gives the new value.
        RaiseEvent OnButtonEnableChanged()

    End Sub
    ''' <summary>
    ''' split string
    ''' </summary>
    ''' <param name="myString">target string</param>
    ''' <param name="mySeparator">separator</param>
    ''' <param name="myChar">double quot</param>
    ''' <param name="myCompare">find type</param>
    ''' <returns>array after spliting</returns>
    ''' <remarks></remarks>
    Function fSplit2(ByRef myString As String, Optional ByRef mySeparator As String = ",", Optional ByVal myChar As String = """", Optional ByVal myCompare As CompareMethod = vbBinaryCompare) As String()
        ' fSplit2 функция замены стандартной функции split
        '
        ' Описание параметров функции:
        ' ------------------------
        ' myString     - строка, которую нужно разделить на подстроки
        ' mySeparator  - разделитель заменяющей подстроки (обязательно!)
        ' [mySeparator = ","] - если разделитель - запятая, то писать его необязательно
        ' myChar       - спецсимвол, в котором могут находиться разделители
        ' [myChar = ControlChars.Quot] - если спецсимвол - кавычка, то писать его необязательно
        ' [myCompare = vbBinaryCompare]
        ' - если спецсимвол любого регистра, то пишем без [myCompare = vbBinaryCompare]
        ' - или пишем [myCompare = vbTextCompare]

        Try
            ' Splits myString at mySeparator, skipping separators that lie between pairs of
            ' myChar. For 'CN=a, O="x, y", C=JP' the result is 'CN=a', ' O="x, y"' and ' C=JP'.
            ' The leading spaces are kept, which is why callers trim each part. Positions are
            ' 1-based, as InStr and Mid use.
            Dim m As Integer = 1                             ' Положение в стоке
            Dim i As Integer                              ' Количество совпадений
            Dim myArrValueIndex As Integer
            Dim mySeparatorLength As Integer = Len(mySeparator)    ' Размер разделителя
            Dim iChar1 As Integer                          ' Позиция первого спецсимвола
            Dim myArr() As String                              ' Найденные элементы

            ' i is the next separator position and iChar1 the next quote position, both searched
            ' from m. InStr returns 0 when nothing is found.
            i = InStr(m, myString, mySeparator, myCompare)
            iChar1 = InStr(m, myString, myChar, myCompare)

            While i > 0
                ' Without a quote, iChar1 is moved to the end of the string, so the separator is
                ' always taken as a real split point.
                If iChar1 = 0 Then
                    iChar1 = Len(myString)
                End If
                ' A quote before the separator opens a quoted run. In the example, m=6 and i=11
                ' with the quote at 9, so the closing quote at 14 is found, and the search for the
                ' next separator restarts after it at 15.
                If iChar1 < (i - 1) Then
                    iChar1 = InStr(iChar1 + 1, myString, myChar, myCompare)
                    i = InStr(iChar1 + 1, myString, mySeparator, myCompare)
                Else
                    ' The array grows by one element per field, and the text from m up to the
                    ' separator is stored. m then jumps past the separator, so its length matters
                    ' for multi-character separators.
                    ReDim Preserve myArr(0 To myArrValueIndex)      ' Добавляем элемент в массив
                    myArr(myArrValueIndex) = Mid(myString, m, i - m)
                    myArrValueIndex = myArrValueIndex + 1
                    m = i + mySeparatorLength
                    i = InStr(m, myString, mySeparator, myCompare)
                    iChar1 = InStr(m, myString, myChar, myCompare)
                End If
            End While

            ' The text after the last separator is always appended. A string with no separator
            ' gives a single element holding the whole string, and an empty string gives one empty
            ' element. If anything throws, the Catch falls through and the function returns
            ' Nothing, which callers test for.
            ReDim Preserve myArr(0 To myArrValueIndex)          ' Добавляем последний элемент в массив

            myArr(myArrValueIndex) = Mid(myString, m, Len(myString) - m + 1)
            Return (myArr)
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' set certificate info to ListView
    ''' </summary>
    ''' <param name="oExCertinfo"></param>
    ''' <param name="oCert"></param>
    ''' <param name="sCertType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetExCertDate(ByRef oExCertinfo As CExternalCertificateInfo, ByVal oCert As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal sCertType As String) As Boolean

        ' Copies type, issuer, subject, validity period, split name parts and raw bytes from the
        ' certificate into oExCertinfo. The result is True on every path, including when an
        ' exception stops the filling part-way.
        Try
            With oExCertinfo
                .CertType = sCertType
                .Issuer = oCert.Issuer
                .Subject = oCert.Subject

                ' The validity dates go through the culture-formatted local-time strings of
                ' X509Certificate and back to DateTime. Each part is stored as text: four digits
                ' for the year, two zero-padded digits for the rest, with HH on a 24-hour clock.
                Dim sd As DateTime = CType(oCert.GetEffectiveDateString, DateTime)
                With .ValidStart
                    .Year = sd.ToString("yyyy")
                    .Month = sd.ToString("MM")
                    .Day = sd.ToString("dd")
                    .Hour = sd.ToString("HH")
                    .Minute = sd.ToString("mm")
                    .Second = sd.ToString("ss")
                End With
                Dim fd As DateTime = CType(oCert.GetExpirationDateString, DateTime)
                With .ValidEnd
                    .Year = fd.ToString("yyyy")
                    .Month = fd.ToString("MM")
                    .Day = fd.ToString("dd")
                    .Hour = fd.ToString("HH")
                    .Minute = fd.ToString("mm")
                    .Second = fd.ToString("ss")
                End With

                With .ExternalCertificateDetails
                    '発行者
                    With .Issuer
                        ' Splits the issuer name at commas outside quotes. A quoted part such as
                        ' 'O="x, y"' stays whole, and its value keeps the quotes.
                        Dim iseprc As String() = fSplit2(oCert.Issuer)
                        Dim iIndex As Integer = -1

                        ' The issuer fields are reset only when the split succeeded. If fSplit2
                        ' fails they keep their earlier values.
                        If iseprc IsNot Nothing Then
                            .CommonName = ""
                            .Organization = ""
                            .OrganizationUnit = ""
                            .CityName = ""
                            .StateName = ""
                            .CountryCode = ""

                            For i As Integer = 0 To iseprc.Length - 1
                                iseprc(i) = LTrim(iseprc(i))
                                ' Each part goes through the keys in the order CN, O, OU, L, S,
                                ' ST, C. The first key found anywhere in the part wins, and the
                                ' value is the part minus its first 2 or 3 characters. For
                                ' example, "CN=Root CA" gives CommonName "Root CA".
                                iIndex = InStr(iseprc(i), "CN=", CompareMethod.Binary)
                                If iIndex > 0 Then
                                    If .CommonName.Length > 0 Then
                                        ' A repeated key is joined with commas, so two parts
                                        ' "OU=A" and "OU=B" give OrganizationUnit "A,B".
                                        .CommonName = .CommonName & "," & iseprc(i).Substring(3, iseprc(i).Length - 3)
                                    Else
                                        .CommonName = iseprc(i).Substring(3, iseprc(i).Length - 3)
                                    End If
                                Else
                                    iIndex = InStr(iseprc(i), "O=", CompareMethod.Binary)
                                    If iIndex > 0 Then
                                        If .Organization.Length > 0 Then
                                            .Organization = .Organization & "," & iseprc(i).Substring(2, iseprc(i).Length - 2)
                                        Else
                                            .Organization = iseprc(i).Substring(2, iseprc(i).Length - 2)
                                        End If
                                    Else
                                        iIndex = InStr(iseprc(i), "OU=", CompareMethod.Binary)
                                        If iIndex > 0 Then
                                            If .OrganizationUnit.Length > 0 Then
                                                .OrganizationUnit = .OrganizationUnit & "," & iseprc(i).Substring(3, iseprc(i).Length - 3)
                                            Else
                                                .OrganizationUnit = iseprc(i).Substring(3, iseprc(i).Length - 3)
                                            End If
                                        Else
                                            iIndex = InStr(iseprc(i), "L=", CompareMethod.Binary)
                                            If iIndex > 0 Then
                                                If .CityName.Length > 0 Then
                                                    .CityName = .CityName & "," & iseprc(i).Substring(2, iseprc(i).Length - 2)
                                                Else
                                                    .CityName = iseprc(i).Substring(2, iseprc(i).Length - 2)
                                                End If
                                            Else
                                                iIndex = InStr(iseprc(i), "S=", CompareMethod.Binary)
                                                If iIndex > 0 Then
                                                    If .StateName.Length > 0 Then
                                                        .StateName = .StateName & "," & iseprc(i).Substring(2, iseprc(i).Length - 2)
                                                    Else
                                                        .StateName = iseprc(i).Substring(2, iseprc(i).Length - 2)
                                                    End If
                                                Else
                                                    ' Both S= and ST= feed StateName, so a name carrying
                                                    ' both gets the two values joined with a comma.
                                                    iIndex = InStr(iseprc(i), "ST=", CompareMethod.Binary)
                                                    If iIndex > 0 Then
                                                        If .StateName.Length > 0 Then
                                                            .StateName = .StateName & "," & iseprc(i).Substring(3, iseprc(i).Length - 3)
                                                        Else
                                                            .StateName = iseprc(i).Substring(3, iseprc(i).Length - 3)
                                                        End If
                                                    Else
                                                        ' Parts that match none of the seven keys are
                                                        ' ignored.
                                                        iIndex = InStr(iseprc(i), "C=", CompareMethod.Binary)
                                                        If iIndex > 0 Then
                                                            If .CountryCode.Length > 0 Then
                                                                .CountryCode = .CountryCode & "," & iseprc(i).Substring(2, iseprc(i).Length - 2)
                                                            Else
                                                                .CountryCode = iseprc(i).Substring(2, iseprc(i).Length - 2)
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next i

                        End If

                    End With

                    'サブジェクト
                    With .Subject
                        ' The subject is parsed with the same key chain as the issuer. Here the
                        ' fields are cleared before the split result is checked, and each part is
                        ' trimmed on both sides rather than only on the left.
                        Dim subprc As String() = fSplit2(oCert.Subject)
                        Dim iIndex As Integer = -1

                        .CommonName = ""
                        .Organization = ""
                        .OrganizationUnit = ""
                        .CityName = ""
                        .StateName = ""
                        .CountryCode = ""
                        If subprc IsNot Nothing Then
                            For i As Integer = 0 To subprc.Length - 1
                                subprc(i) = subprc(i).Trim()
                                iIndex = InStr(subprc(i), "CN=", CompareMethod.Binary)
                                If iIndex > 0 Then
                                    If .CommonName.Length > 0 Then
                                        .CommonName = .CommonName & "," & subprc(i).Substring(3, subprc(i).Length - 3)
                                    Else
                                        .CommonName = subprc(i).Substring(3, subprc(i).Length - 3)
                                    End If
                                Else
                                    iIndex = InStr(subprc(i), "O=", CompareMethod.Binary)
                                    If iIndex > 0 Then
                                        If .Organization.Length > 0 Then
                                            .Organization = .Organization & "," & subprc(i).Substring(2, subprc(i).Length - 2)
                                        Else
                                            .Organization = subprc(i).Substring(2, subprc(i).Length - 2)
                                        End If
                                    Else
                                        iIndex = InStr(subprc(i), "OU=", CompareMethod.Binary)
                                        If iIndex > 0 Then
                                            If .OrganizationUnit.Length > 0 Then
                                                .OrganizationUnit = .OrganizationUnit & "," & subprc(i).Substring(3, subprc(i).Length - 3)
                                            Else
                                                .OrganizationUnit = subprc(i).Substring(3, subprc(i).Length - 3)
                                            End If
                                        Else
                                            iIndex = InStr(subprc(i), "L=", CompareMethod.Binary)
                                            If iIndex > 0 Then
                                                If .CityName.Length > 0 Then
                                                    .CityName = .CityName & "," & subprc(i).Substring(2, subprc(i).Length - 2)
                                                Else
                                                    .CityName = subprc(i).Substring(2, subprc(i).Length - 2)
                                                End If
                                            Else
                                                iIndex = InStr(subprc(i), "S=", CompareMethod.Binary)
                                                If iIndex > 0 Then
                                                    If .StateName.Length > 0 Then
                                                        .StateName = .StateName & "," & subprc(i).Substring(2, subprc(i).Length - 2)
                                                    Else
                                                        .StateName = subprc(i).Substring(2, subprc(i).Length - 2)
                                                    End If
                                                Else
                                                    iIndex = InStr(subprc(i), "ST=", CompareMethod.Binary)
                                                    If iIndex > 0 Then
                                                        If .StateName.Length > 0 Then
                                                            .StateName = .StateName & "," & subprc(i).Substring(3, subprc(i).Length - 3)
                                                        Else
                                                            .StateName = subprc(i).Substring(3, subprc(i).Length - 3)
                                                        End If
                                                    Else
                                                        iIndex = InStr(subprc(i), "C=", CompareMethod.Binary)
                                                        If iIndex > 0 Then
                                                            If .CountryCode.Length > 0 Then
                                                                .CountryCode = .CountryCode & "," & subprc(i).Substring(2, subprc(i).Length - 2)
                                                            Else
                                                                .CountryCode = subprc(i).Substring(2, subprc(i).Length - 2)
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next i
                        End If
                    End With
                End With
                ' The raw certificate bytes are stored last, after all the parsing.
                .CertRawData = oCert.GetRawCertData()
            End With

        Catch ex As Exception
        End Try
        ' The result is always True, so it tells the caller nothing about whether every field was
        ' filled.
        Return True
    End Function
    ''' <summary>
    ''' button show detail for certificate click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDetail_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail_Acs.Click


        ' Reads the first selected row's data index. ButtonEnableControl enables the detail button
        ' only when exactly one row is selected.
        Dim iLength As Integer = Convert.ToInt32(ltvDeviceList.SelectedItems(0).Tag)
        Dim oCertinfo As CExternalCertificateInfo
        oCertinfo = m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(iLength)

        '信頼するルート証明書一覧詳細ダイアログは初期表示時、「OK」を押下でダイアログを閉じる
        Dim DetailCertificate As New FShowCertInfoDetail(FShowCertInfoDetail.DialogType.ShowInfo)

        ' Fills the dialog's text fields from the stored entry and shows it modally. The dialog's
        ' result is not used, and Finally disposes it even when filling throws.
        Try
            With DetailCertificate
                '発行者
                .Issuer = MakeIssuer(oCertinfo.ExternalCertificateDetails.Issuer)
                'サブジェクト
                .Subject = MakeSubject(oCertinfo.ExternalCertificateDetails.Subject)
                '公開キー使用法
                .ExUsage = MakeExUsage(oCertinfo.ExternalCertificateDetails.Subject.ExUsage)
                'タイプ
                .CertType = oCertinfo.CertType
                '有効期間
                .Term = oCertinfo.ValidStart.GetDateStrings & " - " & oCertinfo.ValidEnd.GetDateStrings
                'ダイアログ表示
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                End If
            End With
        Catch ex As Exception
        Finally
            DetailCertificate.Dispose()
            DetailCertificate = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Formats the issuer as six "KEY = value" lines in the order CN, O, OU, L, ST(S), C. The last
    ''' line has no line break after it.
    ''' </summary>
    Private Function MakeIssuer(ByVal oInfo As CIssuer) As String
        Dim oStringBuilder As New StringBuilder

        oStringBuilder.AppendLine("CN = " & oInfo.CommonName)
        oStringBuilder.AppendLine("O = " & oInfo.Organization)
        oStringBuilder.AppendLine("OU = " & oInfo.OrganizationUnit)
        oStringBuilder.AppendLine("L = " & oInfo.CityName)
        oStringBuilder.AppendLine("ST(S) = " & oInfo.StateName)
        oStringBuilder.Append("C = " & oInfo.CountryCode)

        Return oStringBuilder.ToString

    End Function

    ''' <summary>
    ''' Formats the subject in the same layout as MakeIssuer, with a seventh SAN line at the end.
    ''' </summary>
    Private Function MakeSubject(ByVal oInfo As CSubject) As String
        Dim oStringBuilder As New StringBuilder

        oStringBuilder.AppendLine("CN = " & oInfo.CommonName)
        oStringBuilder.AppendLine("O = " & oInfo.Organization)
        oStringBuilder.AppendLine("OU = " & oInfo.OrganizationUnit)
        oStringBuilder.AppendLine("L = " & oInfo.CityName)
        oStringBuilder.AppendLine("ST(S) = " & oInfo.StateName)
        oStringBuilder.AppendLine("C = " & oInfo.CountryCode)
        oStringBuilder.Append("SAN = " & oInfo.SAN)

        Return oStringBuilder.ToString

    End Function

    ''' <summary>
    ''' Each line pairs a resource label with the resource whose key is "ExUsage_" followed by the
    ''' field's value. For example, a Server value of X looks up "ExUsage_X". The last line has no
    ''' line break after it.
    ''' </summary>
    Private Function MakeExUsage(ByVal oInfo As CExUsage) As String
        Dim oStringBuilder As New StringBuilder

        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_ExtendedFunctions") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.Disable))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_Server") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.Server))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_Client") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.Client))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_EmailProtection") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.EmailProtection))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_CodeSigning") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.CodeSigning))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_Sgc") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.Sgc))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_OcspSigning") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.OcspSigning))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_TimeStamping") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.TimeStamping))
        oStringBuilder.AppendLine(CResourceUtility.GetResourceMessage("ExUsage_Dvcs") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.Dvcs))
        oStringBuilder.Append(CResourceUtility.GetResourceMessage("ExUsage_AnyUsage") & " = " & CResourceUtility.GetResourceMessage("ExUsage_" & oInfo.AnyUsage))

        Return oStringBuilder.ToString

    End Function

    ''' <summary>
    ''' button delete click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Selected APPEND or CERT_AUTOADD entries exist only in this session, so their rows and
        ' data are removed. Any other selected entry stays in the data, is marked DELETE and has
        ' DataSync cleared.
        Dim dataLength As Integer
        Dim dataIndex As Integer

        '２重ループになるので、for全てよりfor eachを使う場合
        'ListViewは削除を高速に行えないため、一旦退避
        Dim dataIndexSC As New SortedList
        Dim deleteDataLength As Integer
        Dim deleteDataIndex As Integer
        ' A SortedList keeps its keys in ascending order, so reading it from the last index
        ' backwards processes the largest index first. Row indexes and Tags are unique per row, so
        ' no key is added twice.
        Dim deleteDataLengthSC As New SortedList

        'delete when append only
        Dim rowIndex As Integer
        For Each selefItem As System.Windows.Forms.ListViewItem In ltvDeviceList.SelectedItems

            rowIndex = selefItem.Index
            dataLength = Convert.ToInt32(selefItem.Tag)

            ' Each row's Tag is read to find the entry's edit flag in the certificate list.
            If m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataLength).EditFlag = EEditFlag.APPEND _
                OrElse m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataLength).EditFlag = EEditFlag.CERT_AUTOADD Then

                ' The row index and data index are queued rather than removed here, because
                ' removing rows while enumerating SelectedItems would change the collection being
                ' looped over.
                dataIndexSC.Add(rowIndex, rowIndex)
                deleteDataLengthSC.Add(dataLength, dataLength)

            Else
                ' The entry stays in every list, so no index shifts. The row is redrawn with the
                ' DELETE status, and its cell 5 shows "-" because DataSync is now False.
                m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataLength).EditFlag = EEditFlag.DELETE
                m_WizardSetting.MaintenanceDevice.DataSync(dataLength) = False
                updateList(rowIndex, dataLength)
            End If
        Next

        ltvDeviceList.BeginUpdate()        ' 「ビジー状態にしない
        'ListViewは削除を高速に行えないため、後ろから実行
        'なので逆ループ

        For idx As Integer = dataIndexSC.Count - 1 To 0 Step -1
            ' Rows are removed from the highest index down, so earlier removals do not shift later
            ' ones. For example, with rows 1 and 3 selected, removing row 1 first would move row 3
            ' to 2.
            deleteDataIndex = Convert.ToInt32(dataIndexSC.GetByIndex(idx))
            ltvDeviceList.Items.RemoveAt(deleteDataIndex)
        Next
        ltvDeviceList.EndUpdate()       ' ビジー状態にする

        ' For each removed data index, largest first, every remaining row with a larger Tag is
        ' moved down by one, and then that index is removed from the maintenance data. For
        ' example, with Tags 0 to 4 and entries 1 and 3 removed, the remaining rows end with Tags
        ' 0, 1 and 2.
        For idx As Integer = deleteDataLengthSC.Count - 1 To 0 Step -1
            deleteDataLength = Convert.ToInt32(deleteDataLengthSC.GetByIndex(idx))
            For Each lvItem As System.Windows.Forms.ListViewItem In ltvDeviceList.Items
                dataIndex = Convert.ToInt32(lvItem.Tag)
                If dataIndex > deleteDataLength Then
                    dataIndex = dataIndex - 1
                    lvItem.Tag = dataIndex
                End If
            Next

            ' Removal goes through CMaintenanceDataUtility.UserRemoveAt, and doing the largest
            ' index first keeps the smaller queued indexes valid.
            CMaintenanceDataUtility.UserRemoveAt(m_WizardSetting.MaintenanceDevice, Convert.ToInt32(deleteDataLengthSC.GetByIndex(idx)))
        Next

        ' Selection and flags have changed, so the button states are recomputed.
        ButtonEnableControl()

    End Sub

    'List行の更新
    Private Sub updateList(ByVal rowIndex As Integer, ByVal dataIndex As Integer)
        ' Redraws one existing row in place from the entry at dataIndex, keeping its Tag. The row
        ' must already have the six cells that showDeviceManagementInfoCollection and
        ' appendList(Integer) create.
        Dim item As System.Windows.Forms.ListViewItem
        Dim oCertinfo As CExternalCertificateInfo = m_WizardSetting.MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex)

        item = ltvDeviceList.Items.Item(rowIndex)
        Call setImageIndex(item, oCertinfo)

        item.SubItems.Item(1).Text = GetCertTypeString(oCertinfo.CertType)
        item.SubItems.Item(2).Text = oCertinfo.ExternalCertificateDetails.Issuer.CommonName
        item.SubItems.Item(3).Text = oCertinfo.ExternalCertificateDetails.Subject.CommonName
        item.SubItems.Item(4).Text = oCertinfo.ValidStart.GetDateStrings() & " - " & oCertinfo.ValidEnd.GetDateStrings()

        ' Cell 5 is rewritten with the sync status: the APPEND resource text when DataSync is
        ' True, "-" otherwise. This replaces the target count text that row previously showed.
        If (m_WizardSetting.MaintenanceDevice.DataSync(dataIndex)) Then
            item.SubItems.Item(5).Text = CResourceUtility.GetResource("EditStatus_APPEND")
        Else
            item.SubItems.Item(5).Text = "-"
        End If
    End Sub

    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick
        ' Double-clicking a row opens the same detail view as the detail button.
        Call btnDetail_Acs.PerformClick()
    End Sub

    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
        ' Keyboard navigation can change the selection, so the button states are recomputed after
        ' each key release.
        ButtonEnableControl()
    End Sub

    Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
        ' Clicks can change the selection, so the button states are recomputed after each mouse
        ' release.
        ButtonEnableControl()
    End Sub

    Private Sub ctmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSelect.Click
        ' The ctmSelect menu item runs the add-certificate button.
        Call btnSelect_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        ' Despite its name, ctmSearch runs the delete button.
        Call btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUnselect.Click
        ' Despite its name, ctmUnselect opens the detail view.
        Call btnDetail_Acs.PerformClick()
    End Sub

End Class
End Namespace
