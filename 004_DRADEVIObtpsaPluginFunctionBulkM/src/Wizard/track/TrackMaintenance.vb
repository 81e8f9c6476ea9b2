' Shows the department (track) entries of the devices being maintained in a list view inside a
' wizard panel, and lets the user edit, add, copy, import, delete or undo them before moving on.
' LoadData pulls the shared maintenance data, device lists and the Next button from the parent
' wizard form, builds a validator from a WSDL file, works out the digit and function-limit modes
' from the selected devices, and fills the list. Each list row's Tag holds the index of its entry
' in a set of parallel collections on the maintenance data, and every action edits those
' collections first and then redraws the affected rows. After each action updateEnableButton
' recomputes which buttons, and the wizard's Next button, may be used.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

Namespace Wizard.track
''' <summary>
''' 部門管理情報画面のデータを持つクラスです。
''' </summary>
Public Class TrackMaintenance
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' メンテナンス対象のデータを保持します。
    ''' </summary>
    Private m_MaintenanceDevice As MaintenanceData.CMaintenanceDevice

    ''' <summary>
    ''' デバイス管理サーバに送信する機器一覧を保持します。
    ''' </summary>
    Private m_DeviceManagementInfoCollection As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection

    ''' <summary>
    ''' 選択された機器一覧を保持します。
    ''' </summary>
    Private m_DeviceList As v3.DataObjectV30B.CDeviceList

    ''' <summary>
    ''' The parent wizard's Next button, taken in LoadData; updateEnableButton enables it only when
    ''' there is at least one pending change and no imported entry is in the APPEND_ERROR state.
    ''' </summary>
    Dim myNextButton As Button

    ''' <summary>
    ''' 件数表示の書式文字列を保持します。
    ''' </summary>
    Private listCountLable As String = Resource.CResourceUtility.getResource("Count_Device_Per_Item")

    ''' <summary>
    ''' パスワードのみかどうか？をラップしています。
    ''' </summary>
    Private m_PasswordOnly As Boolean = False

    ''' <summary>
    ''' テンプレートファイル名を保持します。
    ''' </summary>
    Private m_TemplateFileName As String

    ''' <summary>
    ''' 入力チェックを行うオブジェクトを格納します。
    ''' </summary>
    Private m_ValidateObject As bt.psa.PluginFunction.BulkMaintenance.DataCheck.CValidator

    ''' <summary>
    ''' ヘルプファイルの名前空間を格納します。
    ''' </summary>
    Private m_HelpNamespace As String

    ''' <summary>
    ''' ヘルプファイルのキーワードを格納します。
    ''' </summary>
    Private m_HelpKeyword As String

    ''' <summary>
    ''' Listview 用　イメージリストのインデックス
    ''' </summary>
    ''' <remarks>データ編集無し</remarks>
    Const IMG_INDEX_NOEDIT As Integer = 0

    ''' <summary>
    ''' Listview 用　イメージリストのインデックス
    ''' </summary>
    ''' <remarks>データ新規追加</remarks>
    Const IMG_INDEX_APPEND As Integer = 1

    ''' <summary>
    ''' Listview 用　イメージリストのインデックス
    ''' </summary>
    ''' <remarks>データ編集</remarks>
    Const IMG_INDEX_EDITED As Integer = 2

    ''' <summary>
    ''' Listview 用　イメージリストのインデックス
    ''' </summary>
    ''' <remarks>データ削除</remarks>
    Const IMG_INDEX_DELETE As Integer = 3

    ''' <summary>
    ''' Listview 用　イメージリストのインデックス
    ''' </summary>
    ''' <remarks>データ入力値異常</remarks>
    Const IMG_INDEX_ERROR As Integer = 4

    ''' <summary>
    ''' タグデータ
    ''' </summary>
    ''' <value>データ編集無し</value>
    Dim m_strEditStatus_NOEDIT As String = Resource.CResourceUtility.getResource("EditStatus_NO_EDIT")

    ''' <summary>
    ''' タグデータ
    ''' </summary>
    ''' <value>データ新規追加</value>
    Dim m_strEditStatus_APPEND As String = Resource.CResourceUtility.getResource("EditStatus_APPEND")

    ''' <summary>
    ''' タグデータ
    ''' </summary>
    ''' <value>データ削除</value>
    Dim m_strEditStatus_DELETE As String = Resource.CResourceUtility.getResource("EditStatus_DELETE")

    ''' <summary>
    ''' タグデータ
    ''' </summary>
    ''' <value>データ更新</value>
    Dim m_strEditStatus_MODIFY As String = Resource.CResourceUtility.getResource("EditStatus_MODIFY")

    ''' <summary>
    ''' タグデータ
    ''' </summary>
    ''' <value>データ入力値異常</value>
    Dim m_strEditStatus_ERROR As String = Resource.CResourceUtility.getResource("EditStatus_ERROR")


    ''' <summary>
    ''' 機器管理情報を変更する際のイベントです。
    ''' </summary>
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' デバイスアクセス時のイベントです。
    ''' </summary>
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

    ''' <summary>
    ''' デバイスロック時のイベントです。
    ''' </summary>
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

    ''' <summary>
    ''' 処理対象の機種において使用可能なユーザー認証機能文字列桁数の状態を保持します。
    ''' </summary>
    Private m_DigitsStatus As bt.psa.PluginFunction.BulkMaintenance.Wizard.common.CUtil.e_DigitsStatus

    ''' <summary>
    ''' 処理対象の機種においてLATIN文字が使用可能かどうかの状態を保持します。
    ''' </summary>
    Private m_CanUseLatin As bt.psa.PluginFunction.BulkMaintenance.Wizard.common.CUtil.e_LatinStatus

    ''' <summary>
    ''' Comma-separated RegisterName values of the devices that SetCanUseLatin found without an
    ''' OpenAPI version of 4 or more; reset to empty at the start of each run of that method.
    ''' </summary>
    Private m_NotSuppoteDevLst As String = String.Empty

    ''' <summary>
    ''' ユーザー認証機能の制限モードを保持します。
    ''' </summary>
    Private m_FuctionLimitStyle As bt.psa.PluginFunction.BulkMaintenance.Wizard.common.CUtil.FunctinLimitTypeEnum

    ''' <summary>
    ''' Application options taken from the parent wizard in LoadData and handed unchanged to every
    ''' FTrackEdit dialog this panel opens.
    ''' </summary>
    Private m_AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption

    ''' <summary>
    ''' InitFont runs after InitializeComponent because it walks Me.Controls, which holds no child
    ''' controls until the designer code has created them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        common.CUtil.InitFont(Me.Controls)
    End Sub

    ''' <summary>
    ''' Sets up four columns: edit status, then track name or password (depending on
    ''' m_PasswordOnly), registered device count, and the bulk-add marker. It must run after
    ''' m_PasswordOnly is read from the parent form, since the second column's header depends on it,
    ''' and every row builder in this class adds sub items in this same column order.
    ''' </summary>
    Private Sub initListView()
        ltvDeviceList.View = View.Details
        ltvDeviceList.MultiSelect = True
        ltvDeviceList.GridLines = True
        ltvDeviceList.CheckBoxes = False
        ltvDeviceList.HideSelection = False
        ltvDeviceList.FullRowSelect = True
        ltvDeviceList.HoverSelection = False
        ltvDeviceList.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ltvDeviceList.Columns.Clear()
        ltvDeviceList.Columns.Add(Resource.CResourceUtility.getResource("Column_EditStatus"), 80, HorizontalAlignment.Left)
        If m_PasswordOnly Then
            ltvDeviceList.Columns.Add(Resource.CResourceUtility.getResource("Column_Password"), 120, HorizontalAlignment.Left)
        Else
            ltvDeviceList.Columns.Add(Resource.CResourceUtility.getResource("Column_TrackName"), 120, HorizontalAlignment.Left)
        End If
        ltvDeviceList.Columns.Add(Resource.CResourceUtility.getResource("Column_EntryDeviceCount"), 80, HorizontalAlignment.Right)
        ltvDeviceList.Columns.Add(Resource.CResourceUtility.getResource("Column_AddAll"), 100, HorizontalAlignment.Center)
        ' The IMG_INDEX_* constants are indexes into ImageList1, so the images in that list must
        ' stay in the order no-edit, append, edited, delete, error.
        ltvDeviceList.StateImageList = ImageList1
    End Sub

    ''' <summary>
    ''' Entry point called by the wizard when this panel is shown. The order matters: resources and
    ''' context menu names are set first, shared state is copied from the parent IWizardMain, the
    ''' validator is built, SetCanEightDigits fixes the digit and function-limit modes that the
    ''' editors later receive, initListView builds columns from m_PasswordOnly, showTrackList fills
    ''' rows, and updateEnableButton runs last because it reads the rows and myNextButton.
    ''' </summary>
    Public Sub LoadData() Implements IWizardPanel.LoadData
        Resource.CResourceUtility.SetResource(Me, ToolTip1, Nothing)
        ' The context menu items are given explicit names before SetResourceContext is called on
        ' ctmDataEdit, the menu that holds them.
        ctmEdit.Name = "ctmEdit"
        ctmDelete.Name = "ctmDelete"
        ctmAppend.Name = "ctmAppend"
        ctmAppendFromCopy.Name = "ctmAppendFromCopy"
        ctmUndo.Name = "ctmUndo"
        ctmFileImport.Name = "ctmFileImport"
        Resource.CResourceUtility.SetResourceContext(Me, ctmDataEdit)
        CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = True
        ' These fields keep references to the parent form's objects, so edits made through this
        ' panel land in the wizard's shared maintenance data rather than in a private copy.
        m_PasswordOnly = CType(Me.ParentForm, IWizardMain).TrackTypeIsPasswordOnly
        m_MaintenanceDevice = CType(Me.ParentForm, IWizardMain).MaintenanceDevice
        m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
        m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
        m_TemplateFileName = CType(Me.ParentForm, IWizardMain).TemplateFileName
        myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
        m_HelpNamespace = CType(Me.ParentForm, IWizardMain).HelpName
        m_HelpKeyword = CType(Me.ParentForm, IWizardMain).HelpKeyword
        m_AppOption = CType(Me.ParentForm, IWizardMain).AppOption
        Dim wsdlPath As String
        ' The WSDL that defines the Track field rules is looked up under the user's local
        ' application data folder; the validator is built from it together with the key list from
        ' CDefineTrack.
        Dim appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        appDataPath &= "\SYVOZA JALNEVO\PSDA"
        wsdlPath = appDataPath & "\Systemdata\Data\Define\Bulkmaintenance\WSDL\SetTrackSetting.wsdl"
        m_ValidateObject = New DataCheck.CValidator(wsdlPath, "Track", DataCheck.CDefineTrack.GetDefineKeyList())
        ' Init is called once here, before any editor dialog receives m_ValidateObject through
        ' SetValidateObject and before validImportTrack uses its KeyList and DoCheck.
        m_ValidateObject.Init()
        SetCanEightDigits()
        initListView()
        showTrackList()
        updateEnableButton()
    End Sub

    ''' <summary>
    ''' Rebuilds all rows from scratch. It walks every entry of the track collection but only
    ''' creates rows where DataSelected is True, so a row's position and its data index can differ;
    ''' the data index is stored in Tag. For example, with DataSelected = {True, False, True}, the
    ''' rows get Tags 0 and 2 at row positions 0 and 1.
    ''' </summary>
    Private Sub showTrackList()
        Dim item As ListViewItem
        Dim items As ListViewItem()
        Dim itemList As New ArrayList
        ltvDeviceList.Items.Clear()
        Dim track As CTrackInfo
        Dim i, j As Integer
        For i = 0 To m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Count - 1
            track = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(i)
            If m_MaintenanceDevice.DataSelected(i) Then
                item = New ListViewItem("")
                item.Tag = i
                ' The edit flag picks both the state image and the status text; any flag not
                ' listed, such as APPEND_ERROR or MODIFY_ERROR, is shown with the error image and
                ' text. The same mapping is repeated in updateList and both appendList overloads.
                Select Case track.EditFlag
                    Case CEnumDefine.EEditFlag.NO_EDIT
                        item.StateImageIndex = IMG_INDEX_NOEDIT
                        item.Text = m_strEditStatus_NOEDIT
                    Case CEnumDefine.EEditFlag.APPEND
                        item.StateImageIndex = IMG_INDEX_APPEND
                        item.Text = m_strEditStatus_APPEND
                    Case CEnumDefine.EEditFlag.DELETE
                        item.StateImageIndex = IMG_INDEX_DELETE
                        item.Text = m_strEditStatus_DELETE
                    Case CEnumDefine.EEditFlag.MODIFY
                        item.StateImageIndex = IMG_INDEX_EDITED
                        item.Text = m_strEditStatus_MODIFY
                    Case Else
                        item.StateImageIndex = IMG_INDEX_ERROR
                        item.Text = m_strEditStatus_ERROR
                End Select
                If m_PasswordOnly Then
                    item.SubItems.Add(track.TrackSetting.TrackPassword)
                Else
                    item.SubItems.Add(track.TrackSetting.TrackName)
                End If
                ' The third column shows how many devices are registered for this entry, read from
                ' the TargetDeviceCollection element at the same data index.
                item.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(i).Count.ToString())
                ' The fourth column shows the APPEND resource text when DataSync is set for this
                ' entry and "-" otherwise.
                If m_MaintenanceDevice.DataSync(i) Then
                    item.SubItems.Add(Resource.CResourceUtility.getResource("EditStatus_APPEND"))
                Else
                    item.SubItems.Add("-")
                End If
                itemList.Add(item)
            End If
        Next
        ' The rows are gathered first and added with one AddRange call; with no selected entries
        ' the array has length zero and nothing is added.
        items = New ListViewItem(itemList.Count - 1) {}
        For j = 0 To itemList.Count - 1
            items(j) = CType(itemList(j), ListViewItem)
        Next
        ltvDeviceList.Items.AddRange(items)
        ' The first row is selected and focused so that the edit buttons have a selection to act
        ' on right after loading.
        If ltvDeviceList.Items.Count > 0 Then
            ltvDeviceList.Items(0).Selected = True
            ltvDeviceList.Items(0).Focused = True
        End If
        ltvDeviceList.Focus()
        updateCountLabel()
    End Sub

    ''' <summary>
    ''' The format string receives the total number of maintained devices as its first argument and
    ''' the number of rows currently in the list as its second.
    ''' </summary>
    Private Sub updateCountLabel()
        lblListCount.Text = String.Format(listCountLable, m_DeviceList.Count.ToString(), ltvDeviceList.Items.Count)
    End Sub

    ''' <summary>
    ''' Redraws an existing row in place from the entry at dataIndex; rowIndex is the row's position
    ''' in the list, which can differ from dataIndex. Only the status, key text and sync columns are
    ''' rewritten; the device count column is left as it was.
    ''' </summary>
    Private Sub updateList(ByVal rowIndex As Integer, ByVal dataIndex As Integer)
        Dim item As ListViewItem
        Dim track As CTrackInfo = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex)
        item = ltvDeviceList.Items(rowIndex)
        Select Case track.EditFlag
            Case CEnumDefine.EEditFlag.NO_EDIT
                item.StateImageIndex = IMG_INDEX_NOEDIT
                item.Text = m_strEditStatus_NOEDIT
            Case CEnumDefine.EEditFlag.APPEND
                item.StateImageIndex = IMG_INDEX_APPEND
                item.Text = m_strEditStatus_APPEND
            Case CEnumDefine.EEditFlag.DELETE
                item.StateImageIndex = IMG_INDEX_DELETE
                item.Text = m_strEditStatus_DELETE
            Case CEnumDefine.EEditFlag.MODIFY
                item.StateImageIndex = IMG_INDEX_EDITED
                item.Text = m_strEditStatus_MODIFY
            Case Else
                item.StateImageIndex = IMG_INDEX_ERROR
                item.Text = m_strEditStatus_ERROR
        End Select
        If m_PasswordOnly Then
            item.SubItems(1).Text = track.TrackSetting.TrackPassword
        Else
            item.SubItems(1).Text = track.TrackSetting.TrackName
        End If
        If m_MaintenanceDevice.DataSync(dataIndex) Then
            item.SubItems(3).Text = Resource.CResourceUtility.getResource("EditStatus_APPEND")
        Else
            item.SubItems(3).Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Adds one row for a newly added entry at dataIndex. The device count column shows "-" because
    ''' a new entry has no registered devices yet. Every other row is deselected and the new row is
    ''' selected, focused and scrolled into view, with BeginUpdate and EndUpdate keeping the list
    ''' from redrawing during the change.
    ''' </summary>
    Private Sub appendList(ByVal dataIndex As Integer)
        Dim item As ListViewItem
        Dim track As CTrackInfo = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex)
        item = New ListViewItem("")
        item.Tag = dataIndex
        Select Case track.EditFlag
            Case CEnumDefine.EEditFlag.NO_EDIT
                item.StateImageIndex = IMG_INDEX_NOEDIT
                item.Text = m_strEditStatus_NOEDIT
            Case CEnumDefine.EEditFlag.APPEND
                item.StateImageIndex = IMG_INDEX_APPEND
                item.Text = m_strEditStatus_APPEND
            Case CEnumDefine.EEditFlag.DELETE
                item.StateImageIndex = IMG_INDEX_DELETE
                item.Text = m_strEditStatus_DELETE
            Case CEnumDefine.EEditFlag.MODIFY
                item.StateImageIndex = IMG_INDEX_EDITED
                item.Text = m_strEditStatus_MODIFY
            Case Else
                item.StateImageIndex = IMG_INDEX_ERROR
                item.Text = m_strEditStatus_ERROR
        End Select
        If m_PasswordOnly Then
            item.SubItems.Add(track.TrackSetting.TrackPassword)
        Else
            item.SubItems.Add(track.TrackSetting.TrackName)
        End If
        item.SubItems.Add("-")
        If m_MaintenanceDevice.DataSync(dataIndex) Then
            item.SubItems.Add(Resource.CResourceUtility.getResource("EditStatus_APPEND"))
        Else
            item.SubItems.Add("-")
        End If
        ltvDeviceList.BeginUpdate()
        item = ltvDeviceList.Items.Add(item)
        For Each listItem As ListViewItem In ltvDeviceList.Items
            listItem.Selected = False
            listItem.Focused = False
        Next
        item.Selected = True
        item.Focused = True
        item.EnsureVisible()
        ltvDeviceList.EndUpdate()
    End Sub

    ''' <summary>
    ''' Adds one row per data index in dataIndexList, in list order, with a single AddRange. After
    ''' the add, only the row built last is selected, focused and scrolled into view. The only
    ''' caller in this class passes a list with one entry per imported track and calls it only when
    ''' the import returned at least one track.
    ''' </summary>
    Private Sub appendList(ByVal dataIndexList As ArrayList)
        Dim item As ListViewItem
        Dim items As ListViewItem()
        Dim itemList As New ArrayList
        item = New ListViewItem()
        Dim track As CTrackInfo
        Dim dataIndex, i As Integer
        For Each dataIndex In dataIndexList
            track = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex)
            item = New ListViewItem("")
            item.Tag = dataIndex
            Select Case track.EditFlag
                Case CEnumDefine.EEditFlag.NO_EDIT
                    item.StateImageIndex = IMG_INDEX_NOEDIT
                    item.Text = m_strEditStatus_NOEDIT
                Case CEnumDefine.EEditFlag.APPEND
                    item.StateImageIndex = IMG_INDEX_APPEND
                    item.Text = m_strEditStatus_APPEND
                Case CEnumDefine.EEditFlag.DELETE
                    item.StateImageIndex = IMG_INDEX_DELETE
                    item.Text = m_strEditStatus_DELETE
                Case CEnumDefine.EEditFlag.MODIFY
                    item.StateImageIndex = IMG_INDEX_EDITED
                    item.Text = m_strEditStatus_MODIFY
                Case Else
                    item.StateImageIndex = IMG_INDEX_ERROR
                    item.Text = m_strEditStatus_ERROR
            End Select
            If m_PasswordOnly Then
                item.SubItems.Add(track.TrackSetting.TrackPassword)
            Else
                item.SubItems.Add(track.TrackSetting.TrackName)
            End If
            item.SubItems.Add("-")
            If m_MaintenanceDevice.DataSync(dataIndex) Then
                item.SubItems.Add(Resource.CResourceUtility.getResource("EditStatus_APPEND"))
            Else
                item.SubItems.Add("-")
            End If
            itemList.Add(item)
        Next
        items = New ListViewItem(itemList.Count - 1) {}
        For i = 0 To itemList.Count - 1
            items(i) = CType(itemList(i), ListViewItem)
        Next
        ltvDeviceList.BeginUpdate()
        ltvDeviceList.Items.AddRange(items)
        For Each listItem As ListViewItem In ltvDeviceList.Items
            listItem.Selected = False
            listItem.Focused = False
        Next
        item.Selected = True
        item.Focused = True
        item.EnsureVisible()
        ltvDeviceList.EndUpdate()
    End Sub

    ''' <summary>
    ''' Chooses the editor from the first selected row: an entry still in APPEND or APPEND_ERROR
    ''' state goes to showAppendModeEdit, which edits only that one entry; otherwise a single
    ''' selection opens the full single-entry editor and a multiple selection opens the multi-edit
    ''' dialog. updateEnableButton is called afterwards because the edit may have changed flags.
    ''' </summary>
    Private Sub btnEdit_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click
        Dim dataIndex As Integer = Convert.ToInt32(ltvDeviceList.SelectedItems(0).Tag)
        Dim track As CTrackInfo = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex)
        If track.EditFlag = CEnumDefine.EEditFlag.APPEND OrElse track.EditFlag = CEnumDefine.EEditFlag.APPEND_ERROR Then
            showAppendModeEdit()
        ElseIf ltvDeviceList.SelectedItems.Count = 1 Then
            ShowEditMode()
        Else
            ShowMultiEditMode()
        End If
        updateEnableButton()
    End Sub

    ''' <summary>
    ''' The multi-edit dialog only yields a DoSync choice. On OK, that choice is written to DataSync
    ''' for each selected entry whose flag is MODIFY or NO_EDIT, leaving appended, deleted and error
    ''' entries alone, and every selected row is redrawn. On Cancel the method returns at once, and
    ''' the Finally block still disposes the dialog.
    ''' </summary>
    Private Sub ShowMultiEditMode()
        Dim doSync As Boolean
        Dim dataIndex As Integer
        Dim editForm As New common.FEditMultiData
        doSync = False
        Try
            editForm.HelpProvider1.HelpNamespace = m_HelpNamespace
            editForm.HelpProvider1.SetHelpKeyword(editForm, m_HelpKeyword)
            If editForm.ShowDialog(Me) = DialogResult.OK Then
                doSync = editForm.DoSync
            Else
                Return
            End If
            For Each item As ListViewItem In ltvDeviceList.SelectedItems
                dataIndex = Convert.ToInt32(item.Tag)
                If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.MODIFY OrElse m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.NO_EDIT Then
                    m_MaintenanceDevice.DataSync(dataIndex) = doSync
                End If
                updateList(item.Index, dataIndex)
            Next
        Catch ex As Exception
        Finally
            editForm.Dispose()
            editForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Opens the full editor for the single selected entry. The edit list, the original list and
    ''' the target device list are built by CMaintenanceDataUtility from the selected devices and
    ''' the entry's data index; only element 0 of the edited list is written back into the track
    ''' collection.
    ''' </summary>
    Private Sub ShowEditMode()
        Dim dataIndex As Integer = Convert.ToInt32(ltvDeviceList.SelectedItems(0).Tag)
        Dim editForm As editor.FTrackEdit
        Dim keyList As ArrayList
        Dim originalList As CTrackInfoCollection
        Dim rowIndex As Integer = ltvDeviceList.SelectedIndices(0)
        Dim targetDeviceList As v3.DataObjectV30B.CDeviceList
        Dim editList As CTrackInfoCollection = CMaintenanceDataUtility.GetTrackList(m_DeviceList, m_MaintenanceDevice, dataIndex)
        originalList = CMaintenanceDataUtility.GetOriginalTrackList(m_DeviceList, m_MaintenanceDevice, dataIndex)
        targetDeviceList = CMaintenanceDataUtility.GetTargetDeviceList(dataIndex, m_MaintenanceDevice, m_DeviceManagementInfoCollection, m_DeviceList)
        ' The key list holds the name (or password in password-only mode) of every entry; this
        ' entry's own current value is taken out before it is passed as KeyList. ArrayList.Remove
        ' deletes only the first match, so if another entry has the same value, that value stays
        ' in the list.
        keyList = makeKeyListForEdit()
        If m_PasswordOnly Then
            keyList.Remove(editList(0).TrackSetting.TrackPassword)
        Else
            keyList.Remove(editList(0).TrackSetting.TrackName)
        End If
        editForm = New editor.FTrackEdit
        editForm.HelpProvider1.HelpNamespace = m_HelpNamespace
        editForm.IsSync = m_MaintenanceDevice.DataSync(dataIndex)
        editForm.TargetDeviceList = targetDeviceList
        editForm.MaintenanceDeviceCount = m_DeviceList.Count
        ' The dialog is given Copy() results of both lists, and the model is only written after
        ' OK, so cancelling leaves the track collection as it was.
        editForm.EditTrackList = editList.Copy()
        editForm.SetValidateObject(m_ValidateObject)
        editForm.OriginalTrackList = originalList.Copy()
        editForm.KeyList = keyList
        editForm.StartPosition = FormStartPosition.Manual
        editForm.PasswordOnly = m_PasswordOnly
        editForm.Top = Me.ParentForm.Top + 15
        editForm.Left = Me.ParentForm.Left + 15
        editForm.DigitsStatus = m_DigitsStatus
        editForm.FuctionLimitStyle = m_FuctionLimitStyle
        editForm.AppOption = m_AppOption
        Try
            If editForm.ShowDialog(Me) = DialogResult.OK Then
                m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex) = editForm.EditTrackList(0).Copy()
                Dim currentOriginalList As CTrackInfoCollection = CMaintenanceDataUtility.GetOriginalTrackList(m_DeviceList, m_MaintenanceDevice, dataIndex)
                ' After saving, the entry's flag is decided by comparing the freshly fetched
                ' original list with the edited list: if they are equal the user's changes amount
                ' to nothing and the flag returns to NO_EDIT, otherwise it becomes MODIFY.
                If currentOriginalList.Equals(editForm.EditTrackList) Then
                    m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.NO_EDIT
                Else
                    m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.MODIFY
                End If
                ' Every track in the edited list gets the same flag as the stored entry before
                ' SetTrackList writes the list back for the devices.
                For Each track As CTrackInfo In editForm.EditTrackList
                    track.EditFlag = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag
                Next
                m_MaintenanceDevice.DataSync(dataIndex) = editForm.IsSync
                CMaintenanceDataUtility.SetTrackList(m_DeviceList, m_MaintenanceDevice, dataIndex, editForm.EditTrackList)
            End If
        Catch ex As Exception
        Finally
            editForm.Dispose()
            editForm = Nothing
        End Try
        ' The row is redrawn whether the dialog returned OK or not; on cancel it simply shows the
        ' unchanged entry.
        updateList(rowIndex, dataIndex)
    End Sub

    ''' <summary>
    ''' Undoes each selected entry through CMaintenanceDataUtility.UndoTrackList and clears its
    ''' DataSync flag, redrawing the row in place. updateEnableButton keeps this button disabled for
    ''' selections that contain appended or error entries, or that contain only unedited ones.
    ''' </summary>
    Private Sub btnUndo_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo_Acs.Click
        Dim dataIndex, rowIndex As Integer
        For Each item As ListViewItem In ltvDeviceList.SelectedItems
            rowIndex = item.Index
            dataIndex = Convert.ToInt32(item.Tag)
            CMaintenanceDataUtility.UndoTrackList(m_DeviceList, m_MaintenanceDevice, dataIndex)
            m_MaintenanceDevice.DataSync(dataIndex) = False
            updateList(rowIndex, dataIndex)
        Next
        updateEnableButton()
        updateCountLabel()
    End Sub

    ''' <summary>
    ''' After a Yes answer to the confirmation, entries not yet sent (APPEND or APPEND_ERROR) are
    ''' removed outright, while existing entries are only flagged DELETE and have DataSync cleared
    ''' so their rows stay visible. Removals are gathered first because rows cannot be removed while
    ''' the loop is enumerating SelectedItems.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If MessageBox.Show(Resource.CResourceUtility.getResource("Warning_SelectItemDelete"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
            Return
        End If
        Dim dataIndex, removeDataIndex As Integer
        Dim removeDataList As SortedList
        Dim removeRowIndex As Integer
        Dim removeRowList As New SortedList
        removeDataList = New SortedList
        Dim rowIndex, tagIndex As Integer
        Dim i, j As Integer
        For Each item As ListViewItem In ltvDeviceList.SelectedItems
            rowIndex = item.Index
            dataIndex = Convert.ToInt32(item.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND OrElse m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND_ERROR Then
                removeRowList.Add(rowIndex, rowIndex)
                removeDataList.Add(dataIndex, dataIndex)
            Else
                m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.DELETE
                m_MaintenanceDevice.DataSync(dataIndex) = False
                updateList(rowIndex, dataIndex)
            End If
        Next
        ' SortedList keeps the row indexes in ascending key order, so walking it backwards removes
        ' the highest row first and the lower indexes still point at the right rows.
        ltvDeviceList.BeginUpdate()
        For i = removeRowList.Count - 1 To 0 Step -1
            removeRowIndex = Convert.ToInt32(removeRowList.GetByIndex(i))
            ltvDeviceList.Items.RemoveAt(removeRowIndex)
        Next
        ltvDeviceList.EndUpdate()
        ' Data indexes are removed highest first, and before each removal every remaining row Tag
        ' above the removed index is reduced by one so the Tags keep matching the shrinking
        ' collections. Example: Tags 0,1,2,3,4 with data 1 and 3 removed; removing 3 turns Tag 4
        ' into 3, then removing 1 turns Tags 2 and 3 into 1 and 2, leaving Tags 0,1,2.
        For j = removeDataList.Count - 1 To 0 Step -1
            removeDataIndex = Convert.ToInt32(removeDataList.GetByIndex(j))
            For Each listItem As ListViewItem In ltvDeviceList.Items
                tagIndex = Convert.ToInt32(listItem.Tag)
                If tagIndex > removeDataIndex Then
                    tagIndex = tagIndex - 1
                    listItem.Tag = tagIndex
                End If
            Next
            CMaintenanceDataUtility.TrackRemoveAt(m_MaintenanceDevice, Convert.ToInt32(removeDataList.GetByIndex(j)))
        Next
        updateEnableButton()
        updateCountLabel()
    End Sub

    ''' <summary>
    ''' Double-clicking a row is routed through the Edit button so that it takes the same path as
    ''' the button itself.
    ''' </summary>
    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick
        btnEdit_Acs.PerformClick()
    End Sub

    Private Sub btnAppend_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAppend_Acs.Click
        showAppendMode()
        updateEnableButton()
        updateCountLabel()
    End Sub

    ''' <summary>
    ''' Creates a new entry. A default CTrackInfo is offered to the template selector, which either
    ''' applies its template without asking (TemplateAutoApply) or shows a dialog; cancelling that
    ''' dialog ends the method. If the template step throws, the exception is caught and the default
    ''' track is carried on into the editor.
    ''' </summary>
    Private Sub showAppendMode()
        Dim editForm As editor.FTrackEdit
        Dim editList As CTrackInfoCollection
        Dim templateForm As editor.FSelectTemplate
        Dim track As New CTrackInfo
        track.SetDefault()
        templateForm = Nothing
        Dim originalList As CTrackInfoCollection
        Try
            templateForm = New editor.FSelectTemplate
            templateForm.HelpProvider1.HelpNamespace = m_HelpNamespace
            templateForm.TrackInfo = track.Copy()
            templateForm.TemplateFileName = m_TemplateFileName
            templateForm.loadTemplate()
            If templateForm.TemplateAutoApply Then
                track = templateForm.TrackInfoV50
            Else
                If templateForm.ShowDialog(Me.ParentForm) = DialogResult.OK Then
                    track = templateForm.TrackInfoV50
                Else
                    Return
                End If
            End If
        Catch ex As Exception
        Finally
            ' The template form is disposed in its own Try so that an exception from Dispose
            ' cannot escape the outer Finally, and the reference is cleared either way.
            If templateForm IsNot Nothing Then
                Try
                    templateForm.Dispose()
                Catch ex As Exception
                Finally
                    templateForm = Nothing
                End Try
            End If
        End Try
        editList = New CTrackInfoCollection
        originalList = New CTrackInfoCollection
        ' A new entry is flagged APPEND and paired with a blank CTrackInfo as its original, so the
        ' editor has nothing to compare it against. Its target list is every maintained device.
        track.EditFlag = CEnumDefine.EEditFlag.APPEND
        editList.Add(track)
        originalList.Add(New CTrackInfo)
        editForm = New editor.FTrackEdit
        editForm.HelpProvider1.HelpNamespace = m_HelpNamespace
        editForm.IsAppendMode = True
        editForm.EditTrackList = editList.Copy()
        editForm.TargetDeviceList = m_DeviceList
        editForm.MaintenanceDeviceCount = m_DeviceList.Count
        editForm.SetValidateObject(m_ValidateObject)
        editForm.OriginalTrackList = originalList
        editForm.KeyList = makeKeyListForEdit()
        editForm.PasswordOnly = m_PasswordOnly
        editForm.StartPosition = FormStartPosition.Manual
        editForm.Top = Me.ParentForm.Top + 15
        editForm.Left = Me.ParentForm.Left + 15
        editForm.IsNew = True
        editForm.DigitsStatus = m_DigitsStatus
        editForm.FuctionLimitStyle = m_FuctionLimitStyle
        editForm.AppOption = m_AppOption
        Try
            If editForm.ShowDialog(Me) = DialogResult.OK Then
                ' On OK the new entry is added to all six parallel collections at once, with a
                ' blank CTrackInfo in DeviceDataB02, empty target and relation collections,
                ' DataSelected set True so the row is shown, and the dialog's sync choice.
                ' addIndex ends up as the index returned by the last Add, which is the new entry's
                ' data index as long as the collections stay the same length.
                Dim addIndex As Integer = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Add(editForm.EditTrackList(0).Copy())
                addIndex = m_MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.Add(New CTrackInfo)
                addIndex = m_MaintenanceDevice.TargetDeviceCollection.Add(New v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
                addIndex = m_MaintenanceDevice.TargetRelationListList.Add(New MaintenanceData.CTargetRelationCollection)
                addIndex = m_MaintenanceDevice.DataSelected.Add(True)
                addIndex = m_MaintenanceDevice.DataSync.Add(editForm.IsSync)
                appendList(addIndex)
            End If
        Catch ex As Exception
        Finally
            editForm.Dispose()
            editForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Re-edits an entry that has not been sent yet. The original shown to the editor is the
    ''' DeviceDataB02 element at the same index, which the add paths fill with a blank CTrackInfo.
    ''' The entry's own key is removed from the key list as in ShowEditMode.
    ''' </summary>
    Private Sub showAppendModeEdit()
        Dim dataIndex As Integer = Convert.ToInt32(ltvDeviceList.SelectedItems(0).Tag)
        Dim editForm As editor.FTrackEdit
        Dim editList As CTrackInfoCollection
        Dim keyList As ArrayList
        Dim track As CTrackInfo
        Dim originalList As CTrackInfoCollection
        Dim originalTrack As CTrackInfo
        Dim rowIndex As Integer = ltvDeviceList.SelectedIndices(0)
        track = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex)
        originalTrack = m_MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection(dataIndex)
        editList = New CTrackInfoCollection
        originalList = New CTrackInfoCollection
        editList.Add(track)
        originalList.Add(originalTrack)
        keyList = makeKeyListForEdit()
        If m_PasswordOnly Then
            keyList.Remove(track.TrackSetting.TrackPassword)
        Else
            keyList.Remove(track.TrackSetting.TrackName)
        End If
        editForm = New editor.FTrackEdit
        editForm.HelpProvider1.HelpNamespace = m_HelpNamespace
        editForm.IsAppendMode = True
        editForm.EditTrackList = editList.Copy()
        editForm.TargetDeviceList = m_DeviceList
        editForm.MaintenanceDeviceCount = m_DeviceList.Count
        editForm.SetValidateObject(m_ValidateObject)
        editForm.OriginalTrackList = originalList.Copy()
        editForm.KeyList = keyList
        editForm.PasswordOnly = m_PasswordOnly
        editForm.StartPosition = FormStartPosition.Manual
        editForm.Top = Me.ParentForm.Top + 15
        editForm.Left = Me.ParentForm.Left + 15
        editForm.DigitsStatus = m_DigitsStatus
        editForm.FuctionLimitStyle = m_FuctionLimitStyle
        editForm.AppOption = m_AppOption
        Try
            If editForm.ShowDialog(Me) = DialogResult.OK Then
                m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex) = editForm.EditTrackList(0).Copy()
                ' After saving, the flag is set back to APPEND whatever the editor left in it, so
                ' an imported APPEND_ERROR entry becomes APPEND once it has been saved through
                ' this dialog. DataSync is not changed by this path.
                m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND
                updateList(rowIndex, dataIndex)
            End If
        Catch ex As Exception
        Finally
            editForm.Dispose()
            editForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new entry that starts as a Copy() of the first selected one, flagged APPEND with a
    ''' blank original. Unlike the edit paths, nothing is taken out of the key list, so the source
    ''' entry's name or password is among the keys passed to the editor. On OK it is added to the
    ''' parallel collections in the same way as in showAppendMode.
    ''' </summary>
    Private Sub btnCopyAppend_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyAppend_Acs.Click
        If ltvDeviceList.SelectedItems.Count = 0 Then
            Return
        End If
        Dim dataIndex As Integer = Convert.ToInt32(ltvDeviceList.SelectedItems(0).Tag)
        Dim editForm As editor.FTrackEdit
        Dim editList, originalList As CTrackInfoCollection
        Dim track As CTrackInfo = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).Copy()
        editList = New CTrackInfoCollection
        originalList = New CTrackInfoCollection
        track.EditFlag = CEnumDefine.EEditFlag.APPEND
        editList.Add(track)
        originalList.Add(New CTrackInfo)
        editForm = New editor.FTrackEdit
        editForm.HelpProvider1.HelpNamespace = m_HelpNamespace
        editForm.IsAppendMode = True
        editForm.TargetDeviceList = m_DeviceList
        editForm.MaintenanceDeviceCount = m_DeviceList.Count
        editForm.EditTrackList = editList.Copy()
        editForm.OriginalTrackList = originalList
        editForm.KeyList = makeKeyListForEdit()
        editForm.PasswordOnly = m_PasswordOnly
        editForm.StartPosition = FormStartPosition.Manual
        editForm.SetValidateObject(m_ValidateObject)
        editForm.Top = Me.ParentForm.Top + 15
        editForm.Left = Me.ParentForm.Left + 15
        editForm.DigitsStatus = m_DigitsStatus
        editForm.FuctionLimitStyle = m_FuctionLimitStyle
        editForm.AppOption = m_AppOption
        Try
            If editForm.ShowDialog(Me) = DialogResult.OK Then
                dataIndex = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Add(editForm.EditTrackList(0).Copy())
                dataIndex = m_MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.Add(New CTrackInfo)
                dataIndex = m_MaintenanceDevice.TargetDeviceCollection.Add(New v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
                dataIndex = m_MaintenanceDevice.TargetRelationListList.Add(New MaintenanceData.CTargetRelationCollection)
                dataIndex = m_MaintenanceDevice.DataSelected.Add(True)
                dataIndex = m_MaintenanceDevice.DataSync.Add(editForm.IsSync)
                appendList(dataIndex)
            End If
        Catch ex As Exception
        Finally
            editForm.Dispose()
            editForm = Nothing
        End Try
        updateEnableButton()
        updateCountLabel()
    End Sub

    ''' <summary>
    ''' Collects the name, or the password in password-only mode, of every entry by data index,
    ''' including deleted entries and entries whose rows are hidden. The loop is bounded by the
    ''' DeviceDataB02 count while it reads DeviceData; every add path in this class appends to both
    ''' collections together, and delete removes through TrackRemoveAt.
    ''' </summary>
    Private Function makeKeyListForEdit() As ArrayList
        Dim keyList As New ArrayList
        Dim track As CTrackInfo
        Dim i As Integer
        For i = 0 To m_MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
            track = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(i)
            If m_PasswordOnly Then
                keyList.Add(track.TrackSetting.TrackPassword)
            Else
                keyList.Add(track.TrackSetting.TrackName)
            End If
        Next
        Return keyList
    End Function

    ''' <summary>
    ''' Imports entries from a file. A request is built with the existing keys, the parent wizard
    ''' runs the import, and ExecuteLoad turns the result into tracks plus an error message. A
    ''' "Message_CancelDataLoad" message means the user cancelled: no message box appears and,
    ''' because the success branch is skipped, nothing is added.
    ''' </summary>
    Private Sub btnImportFromFile_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportFromFile_Acs.Click
        Dim importList As CTrackInfoCollection
        Dim keyList As ArrayList
        Dim request As v2.Library.FileImportLib.Data.CRequest
        Dim result As v2.Library.FileImportLib.Data.CResult = Nothing
        keyList = makeKeyListForEdit()
        request = CFileImportControl.MakeRequest(keyList, m_PasswordOnly, Me.ParentForm, m_HelpNamespace)
        CType(Me.ParentForm, IWizardMain).FileImport(request, result)
        Dim errorMessage As String
        errorMessage = ""
        importList = CFileImportControl.ExecuteLoad(request, result, errorMessage)
        If errorMessage <> "" Then
            If Not "Message_CancelDataLoad".Equals(errorMessage) Then
                MessageBox.Show(errorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Else
            If importList.Count > 0 Then
                Dim addIndex As Integer
                Dim addIndexList As ArrayList
                Dim templateForm As editor.FSelectTemplate
                Dim dataList, targetKeyList As StringCollection
                Dim template As New CTrackInfo
                templateForm = Nothing
                Try
                    templateForm = New editor.FSelectTemplate
                    templateForm.HelpProvider1.HelpNamespace = m_HelpNamespace
                    ' The template dialog is shown without a Cancel button, so whether it is
                    ' applied automatically or through the dialog, its TrackInfoV50 is taken as
                    ' the template for every imported track.
                    templateForm.VisibleCancel = False
                    templateForm.TrackInfo = template.Copy()
                    templateForm.TemplateFileName = m_TemplateFileName
                    templateForm.loadTemplate()
                    If templateForm.TemplateAutoApply Then
                        template = templateForm.TrackInfoV50
                    Else
                        templateForm.ShowDialog(Me.ParentForm)
                        template = templateForm.TrackInfoV50
                    End If
                Catch ex As Exception
                Finally
                    If templateForm IsNot Nothing Then
                        Try
                            templateForm.Dispose()
                        Catch ex As Exception
                        Finally
                            templateForm = Nothing
                        End Try
                    End If
                End Try
                addIndexList = New ArrayList
                ' Each imported track gets the template applied and is flagged APPEND, then is
                ' downgraded to APPEND_ERROR if any of its checked fields fails validation. Unlike
                ' the manual add paths, imported entries are added with DataSync set True. Their
                ' data indexes are collected so that all rows can be added in one appendList call.
                For Each track As CTrackInfo In importList
                    CMaintenanceDataUtility.ApplyTemplate(track, template)
                    track.EditFlag = CEnumDefine.EEditFlag.APPEND
                    targetKeyList = getValidTargetKeyList(track)
                    dataList = getValidTargetDataList(track)
                    If Not validImportTrack(targetKeyList, dataList) Then
                        track.EditFlag = CEnumDefine.EEditFlag.APPEND_ERROR
                    End If
                    addIndex = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Add(track.Copy())
                    addIndex = m_MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.Add(New CTrackInfo)
                    addIndex = m_MaintenanceDevice.TargetDeviceCollection.Add(New v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
                    addIndex = m_MaintenanceDevice.TargetRelationListList.Add(New MaintenanceData.CTargetRelationCollection)
                    addIndex = m_MaintenanceDevice.DataSelected.Add(True)
                    addIndex = m_MaintenanceDevice.DataSync.Add(True)
                    addIndexList.Add(addIndex)
                Next
                appendList(addIndexList)
            End If
            updateEnableButton()
            updateCountLabel()
        End If
    End Sub

    ''' <summary>
    ''' Returns the validator keys to check for one track, in the same order as
    ''' getValidTargetDataList returns their values. Example: not password-only with only the total
    ''' print limit on gives TrackName, TrackPassword, TotalPrint.Limit.
    ''' </summary>
    Private Function getValidTargetKeyList(ByVal targetTrack As CTrackInfo) As StringCollection
        Dim keyList As New StringCollection
        If m_PasswordOnly Then
            keyList.Add("TrackInfo")
            keyList.Add("TrackPassword")
        Else
            keyList.Add("TrackName")
            keyList.Add("TrackPassword")
        End If
        If targetTrack.TrackSetting.TotalPrint.IsLimitOn Then
            keyList.Add("TotalPrint.Limit")
        End If
        If targetTrack.TrackSetting.BwPrint.IsLimitOn Then
            keyList.Add("BwPrint.Limit")
        End If
        If targetTrack.TrackSetting.ColorPrint.IsLimitOn Then
            keyList.Add("ColorPrint.Limit")
        End If
        Return keyList
    End Function

    ''' <summary>
    ''' Builds the values that pair with getValidTargetKeyList's keys by position; both methods test
    ''' the same conditions in the same order, so the two lists always have the same length for the
    ''' same track.
    ''' </summary>
    Private Function getValidTargetDataList(ByVal targetTrack As CTrackInfo) As StringCollection
        Dim dataList As New StringCollection
        If m_PasswordOnly Then
            dataList.Add(targetTrack.TrackSetting.TrackInfo)
            dataList.Add(targetTrack.TrackSetting.TrackPassword)
        Else
            dataList.Add(targetTrack.TrackSetting.TrackName)
            dataList.Add(targetTrack.TrackSetting.TrackPassword)
        End If
        If targetTrack.TrackSetting.TotalPrint.IsLimitOn Then
            dataList.Add(targetTrack.TrackSetting.TotalPrint.Limit)
        End If
        If targetTrack.TrackSetting.BwPrint.IsLimitOn Then
            dataList.Add(targetTrack.TrackSetting.BwPrint.Limit)
        End If
        If targetTrack.TrackSetting.ColorPrint.IsLimitOn Then
            dataList.Add(targetTrack.TrackSetting.ColorPrint.Limit)
        End If
        Return dataList
    End Function

    ''' <summary>
    ''' Returns False when the key and value lists differ in length or when the validator's DoCheck
    ''' rejects a value. Keys that the validator's KeyList does not contain are skipped, so such a
    ''' field never causes a failure. Returns True for two empty lists.
    ''' </summary>
    Private Function validImportTrack(ByVal keyList As StringCollection, ByVal dataList As StringCollection) As Boolean
        Dim errStatus As DataCheck.Fixed.ERR_STATUS
        Dim errMessage As String = ""
        Dim itemCount As Integer
        If keyList.Count = dataList.Count Then
            itemCount = keyList.Count
        Else
            Return False
        End If
        Dim i As Integer
        For i = 0 To itemCount - 1
            If m_ValidateObject.KeyList.Contains(keyList(i)) AndAlso Not m_ValidateObject.DoCheck(keyList(i), dataList(i), errStatus, errMessage) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub updateEnableButton()
        Dim noChange, canCopy, canDelete As Boolean
        Dim canEdit As Boolean = True
        canDelete = True
        canCopy = True
        Dim canNext As Boolean
        Dim canUndo As Boolean = True
        canNext = True
        Dim dataIndex As Integer
        Dim selectedCount As Integer = ltvDeviceList.SelectedItems.Count
        If selectedCount = 0 Then
            canEdit = False
            canDelete = False
            canCopy = False
            canUndo = False
        ElseIf selectedCount <> 1 Then
            canCopy = False
        End If
        Dim hasDeleted, hasAppend, hasError As Boolean
        Dim allNoEdit As Boolean = True
        For Each item As ListViewItem In ltvDeviceList.SelectedItems
            dataIndex = Convert.ToInt32(item.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag <> CEnumDefine.EEditFlag.NO_EDIT Then
                allNoEdit = False
            End If
            ' AndAlso binds tighter than OrElse, so this condition is true only when more than one
            ' row is selected and the entry is APPEND, APPEND_ERROR or MODIFY_ERROR; in that case
            ' multi-edit is not offered.
            If ltvDeviceList.SelectedItems.Count > 1 AndAlso m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND OrElse (ltvDeviceList.SelectedItems.Count > 1 AndAlso m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND_ERROR OrElse ltvDeviceList.SelectedItems.Count > 1 AndAlso m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.MODIFY_ERROR) Then
                canEdit = False
            End If
        Next
        If allNoEdit Then
            canUndo = False
        End If
        ' Next is enabled only when something would be sent: a listed entry whose flag is not
        ' NO_EDIT, or any DataSync flag set True across all entries, listed or not. A single
        ' APPEND_ERROR row in the list then disables Next regardless. Example: one MODIFY row and
        ' one APPEND_ERROR row gives noChange True, so Next is off.
        noChange = True
        For Each item As ListViewItem In ltvDeviceList.Items
            dataIndex = Convert.ToInt32(item.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag <> CEnumDefine.EEditFlag.NO_EDIT Then
                noChange = False
            End If
        Next
        Dim i As Integer
        If m_MaintenanceDevice.DataSync IsNot Nothing Then
            For i = 0 To m_MaintenanceDevice.DataSync.Count - 1
                If m_MaintenanceDevice.DataSync(i) Then
                    noChange = False
                    Exit For
                End If
            Next
        End If
        For Each item As ListViewItem In ltvDeviceList.Items
            dataIndex = Convert.ToInt32(item.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND_ERROR Then
                noChange = True
                Exit For
            End If
        Next
        If noChange Then
            canNext = False
        End If
        hasDeleted = False
        For Each item As ListViewItem In ltvDeviceList.SelectedItems
            dataIndex = Convert.ToInt32(item.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.DELETE Then
                hasDeleted = True
                Exit For
            End If
        Next
        If hasDeleted Then
            canEdit = False
            canCopy = False
            canDelete = False
        End If
        hasAppend = False
        hasError = False
        ' The loop stops at the first selected row that is APPEND or is in an error state; either
        ' way Undo is disabled.
        For Each item As ListViewItem In ltvDeviceList.SelectedItems
            dataIndex = Convert.ToInt32(item.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND Then
                hasAppend = True
                Exit For
            End If
            If m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.APPEND_ERROR OrElse m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.MODIFY_ERROR Then
                hasError = True
                Exit For
            End If
        Next
        If hasAppend OrElse hasError Then
            canUndo = False
        End If
        btnEdit_Acs.Enabled = canEdit
        btnDelete_Acs.Enabled = canDelete
        btnCopyAppend_Acs.Enabled = canCopy
        btnUndo_Acs.Enabled = canUndo
        myNextButton.Enabled = canNext
    End Sub

    ''' <summary>
    ''' Key and mouse releases on the list can change the selection, so the button states are
    ''' refreshed after each one.
    ''' </summary>
    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
        updateEnableButton()
    End Sub

    Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
        updateEnableButton()
    End Sub

    ''' <summary>
    ''' The context menu items copy the enabled state of the matching buttons each time the menu
    ''' opens, and each item's Click handler below calls PerformClick on its button so that both
    ''' take the same path.
    ''' </summary>
    Private Sub ctmDataEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDataEdit.Popup
        ctmEdit.Enabled = btnEdit_Acs.Enabled
        ctmDelete.Enabled = btnDelete_Acs.Enabled
        ctmAppend.Enabled = btnAppend_Acs.Enabled
        ctmAppendFromCopy.Enabled = btnCopyAppend_Acs.Enabled
        ctmUndo.Enabled = btnUndo_Acs.Enabled
        ctmFileImport.Enabled = btnImportFromFile_Acs.Enabled
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_Acs.PerformClick()
    End Sub

    Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAppend_Acs.PerformClick()
    End Sub

    Private Sub ctmAppendFromCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAppendFromCopy.Click
        btnCopyAppend_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmUndo.Click
        btnUndo_Acs.PerformClick()
    End Sub

    Private Sub ctmFileImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmFileImport.Click
        btnImportFromFile_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Counts the maintained devices that report CanEightDigit and sets m_FuctionLimitStyle from
    ''' how many have ThreeWayFunctionSetting: Type2 when all do, Type1 when none do, Mixed
    ''' otherwise. The "all" test comes first, so an empty device list gives Type2. Returns the
    ''' eight-digit count for SetCanEightDigits.
    ''' </summary>
    Private Function updateAuthFuncitonStyle() As Integer
        Dim eightDigitCount As Integer = 0
        Dim threeWayCount As Integer = 0
        For Each device As v3.DataObjectV30B.CDevice In m_DeviceList
            If device.CanEightDigit Then
                eightDigitCount += 1
            End If
            If device.DeviceDataB02.Authentication.ThreeWayFunctionSetting Then
                threeWayCount += 1
            End If
        Next
        If threeWayCount = m_DeviceList.Count Then
            m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Type2
        ElseIf threeWayCount = 0 Then
            m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Type1
        Else
            m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Mixed
        End If
        Return eightDigitCount
    End Function

    ''' <summary>
    ''' Sets the digit mode from the count returned above: seven-digit when no device can use eight
    ''' digits, eight-digit when every device can, irregular for a mix. The zero test comes first,
    ''' so an empty device list gives DIGITS_SEVEN_ALL.
    ''' </summary>
    Private Sub SetCanEightDigits()
        Dim eightDigitCount As Integer = updateAuthFuncitonStyle()
        If eightDigitCount = 0 Then
            m_DigitsStatus = common.CUtil.e_DigitsStatus.DIGITS_SEVEN_ALL
        ElseIf eightDigitCount = m_DeviceList.Count Then
            m_DigitsStatus = common.CUtil.e_DigitsStatus.DIGITS_EIGHT_ALL
        Else
            m_DigitsStatus = common.CUtil.e_DigitsStatus.DIGITS_IRREGULARITY
        End If
    End Sub

    ''' <summary>
    ''' Sets m_CanUseLatin from how many managed devices report an OpenAPI version of 4 or more:
    ''' none, all or some. Devices that do not qualify have their RegisterName appended to
    ''' m_NotSuppoteDevLst, joined by commas. An empty collection gives LATIN_NONE.
    ''' </summary>
    Private Sub SetCanUseLatin()
        Dim supportCount As Integer = 0
        m_CanUseLatin = common.CUtil.e_LatinStatus.LATIN_NONE
        m_NotSuppoteDevLst = ""
        For Each info As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If isOverOpenApiVerV4(info.OpenApiInfo.OpenApiVersionList) Then
                supportCount += 1
            ElseIf m_NotSuppoteDevLst = "" Then
                m_NotSuppoteDevLst = info.RegisterName
            Else
                m_NotSuppoteDevLst = m_NotSuppoteDevLst & "," & info.RegisterName
            End If
        Next
        If supportCount = 0 Then
            m_CanUseLatin = common.CUtil.e_LatinStatus.LATIN_NONE
        ElseIf supportCount = m_DeviceManagementInfoCollection.Count Then
            m_CanUseLatin = common.CUtil.e_LatinStatus.LATIN_ALL
        Else
            m_CanUseLatin = common.CUtil.e_LatinStatus.LATIN_INCLUDE
        End If
    End Sub

    ''' <summary>
    ''' Takes a semicolon-separated version list and returns True if any part parses as a number
    ''' from 4 to 99 inclusive; parts above 99 and parts that do not parse are skipped. Example:
    ''' "3.0;4.1" gives True, "3.0;120" gives False. Parsing uses Double.TryParse with the current
    ''' culture, and any exception leads to False.
    ''' </summary>
    Private Function isOverOpenApiVerV4(ByVal strVerList As String) As Boolean
        If strVerList Is Nothing OrElse strVerList.Length = 0 Then
            Return False
        End If
        Dim version As Double
        Dim versions As String() = Nothing
        Dim i As Integer
        Try
            versions = strVerList.Split(";"c)
            For i = 0 To versions.Length - 1
                If Double.TryParse(versions(i), version) Then
                    If version > 99 Then
                        Continue For
                    End If
                    If version >= 4 Then
                        Return True
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

End Class
End Namespace
