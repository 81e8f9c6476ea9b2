' Lets the user review and bulk-edit the address-book entries that a wizard step will push to the
' selected devices. LoadData pulls the shared maintenance device, device lists, help settings and
' the Next button from the parent wizard form, then builds a validator and fills the list view.
' Each row's Tag is a data index into lists of the maintenance device that are kept in step: both
' AbbrCollections, TargetDeviceCollection, TargetRelationListList, DataSelected and DataSync.
' Appending, copying and importing add one element to all six at a time, and deleting an added row
' shifts the higher Tags down by one. Edits go through modal editor dialogs and are written back
' before the affected row is refreshed. After each user action, ButtonEnableControl recomputes the
' enabled state of the buttons from the selected rows' EditFlag and send mode, and the context
' menu copies that state.
Imports System.Windows.Forms
Imports System.Collections
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.abbr.editor
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.DataCheck
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.DataCheck.Fixed
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace Wizard.abbr
Partial Public Class AbbrMaintenance
	Implements IWizardPanel


#Region "variable define"
	''' <summary>
	''' State-image indexes into imgSendMode, applied by setImageIndex. Box, BoxBody and BoxFiery
	''' all use index 1. IMAGE_INDEX_IPFaxT38 has the same value, 13, as
	''' IMAGE_INDEX_AbbrIPAddressFax, and setImageIndex uses the latter for both IPAddressFax and
	''' IPFaxT38.
	''' </summary>
	Const IMAGE_INDEX_NO_ENTRY As Integer = 0
	Const IMAGE_INDEX_Box As Integer = 1
	Const IMAGE_INDEX_Fax As Integer = 2
	Const IMAGE_INDEX_Ftp As Integer = 3
	Const IMAGE_INDEX_Ifax As Integer = 4
	'Email設定
	Const IMAGE_INDEX_Email As Integer = 5
	Const IMAGE_INDEX_Smb As Integer = 6
	Const IMAGE_INDEX_GroupFax As Integer = 7
	Const IMAGE_INDEX_GroupScan As Integer = 8
	Const IMAGE_INDEX_ProgramFax As Integer = 9
	Const IMAGE_INDEX_ProgramScan As Integer = 10
	Const IMAGE_INDEX_DELETE As Integer = 11
	Const IMAGE_INDEX_AbbrSipFax As Integer = 12
	Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
	Const IMAGE_INDEX_Server As Integer = 14
	Const IMAGE_INDEX_IPFaxT38 As Integer = 13

	''' <summary>
	''' Localized texts for the first (status) column, resolved once when the panel is constructed.
	''' setImageIndex chooses one of them from the entry's EditFlag.
	''' </summary>
	Private m_strEditStatus_NOEDIT As String = CResourceUtility.getResource("EditStatus_NO_EDIT")
	Private m_strEditStatus_APPEND As String = CResourceUtility.getResource("EditStatus_APPEND")
	Private m_strEditStatus_DELETE As String = CResourceUtility.getResource("EditStatus_DELETE")
	Private m_strEditStatus_MODIFY As String = CResourceUtility.getResource("EditStatus_MODIFY")
	Private m_strEditStatus_ERROR As String = CResourceUtility.getResource("EditStatus_ERROR")

	''' <summary>
	''' The fields below are assigned in LoadData from the parent wizard form and stay Nothing until
	''' LoadData has run, so every handler depends on LoadData having been called first.
	''' </summary>
	Private m_MaintenanceDevice As CMaintenanceDevice
	Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
	Private m_DeviceList As CDeviceList
	Private myNextButton As Button
	Private m_ValidateObject As CValidator
	''' <summary>
	''' Format string for lblListCount. updateCountLabel fills {0} with the number of devices in
	''' m_DeviceList and {1} with the number of rows in the list.
	''' </summary>
	Private listCountLable As String = CResourceUtility.getResource("Count_Device_Per_Item")

	Private m_HelpNamespace As String
	Private m_HelpKeyword As String

	''' <summary>
	''' Send modes for which a single selected entry may be edited or copied. ButtonEnableControl
	''' reads it, and initEditableSendMode fills it.
	''' </summary>
	Private myEditableSendMode As New StringCollection
	''' <summary>
	''' True when at least one device in m_DeviceList is in PKI mode. It is handed to each IAbbrEdit
	''' editor opened from this panel and stored on the wizard form.
	''' </summary>
	Private m_IncludePKIDevice As Boolean = False

	'from 1 to m_nNormalIndexLimit is normal abbr.
	Public m_nNormalIndexLimit As Integer = 0
#End Region


#Region "constructor"
	''' <summary>
	''' InitFont runs after InitializeComponent so that the controls created by the designer already
	''' exist when their fonts are set.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'この呼び出しはデザイナで必要です。
		InitializeComponent()
		'デザイナの InitializeComponent() 呼び出しの後で初期化を追加します。
		CUtil.InitFont(Me.Controls)
	End Sub

#End Region


#Region "public method"

#Region "initialize and load method"
	''' <summary>
	''' Sets up the list view as a full-row, multi-select detail grid with six fixed columns. The
	''' address column takes the width that is left over. For example, a list 600 pixels wide gives
	''' 600-60-100-50-80-80-25 = 205 pixels to the address column.
	''' </summary>
	Private Sub initListView()
		Me.ltvDeviceList.View = View.Details
		Me.ltvDeviceList.MultiSelect = True
		Me.ltvDeviceList.GridLines = True
		Me.ltvDeviceList.CheckBoxes = False
		Me.ltvDeviceList.HideSelection = False
		Me.ltvDeviceList.FullRowSelect = True
		Me.ltvDeviceList.HoverSelection = False
		Me.ltvDeviceList.HeaderStyle = ColumnHeaderStyle.Nonclickable

		Me.ltvDeviceList.Columns.Clear()
		Dim iLVColWidth() As Integer = {60, 100, 50, 120, 80, 80}
		Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_EditStatus"), iLVColWidth(0), HorizontalAlignment.Left)
		Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_AbbrName"), iLVColWidth(1), HorizontalAlignment.Left)
		Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_SendMode"), iLVColWidth(2), HorizontalAlignment.Left)
		Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_Address"), Me.ltvDeviceList.Width - iLVColWidth(0) - iLVColWidth(1) - iLVColWidth(2) - iLVColWidth(4) - iLVColWidth(5) - 25, HorizontalAlignment.Left)
		Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_EntryDeviceCount"), iLVColWidth(4), HorizontalAlignment.Right)
		Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_AddAll"), iLVColWidth(5), HorizontalAlignment.Center)

		With Me.ltvDeviceList
			' The state image list lets each row's StateImageIndex show a send-mode or delete
			' icon.
			.StateImageList = Me.imgSendMode
		End With

	End Sub

	''' <summary>
	''' Wizard entry point for this panel. It applies resources, takes the shared objects from the
	''' IWizardMain parent, loads the validation rules and detects PKI devices, then builds the
	''' list. The order matters: initListView must create the columns before showAbbrList adds rows.
	''' ButtonEnableControl comes last because it needs myNextButton, myEditableSendMode and the
	''' rows that now exist.
	''' </summary>
	Public Sub LoadData() Implements IWizardPanel.LoadData
		'Resource集
		CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)

		'ユーザー住所録編集Popupメニューの設定
		Me.ctmEdit.Name = "ctmEdit"
		' The menu items are named before SetResourceContext runs over ctmDataEdit.
		Me.ctmAppend.Name = "ctmAppend"
		Me.ctmAppendFromCopy.Name = "ctmAppendFromCopy"
		Me.ctmDelete.Name = "ctmDelete"
		Me.ctmUndo.Name = "ctmUndo"
		Me.ctmFileImport.Name = "ctmFileImport"
		CResourceUtility.SetResourceContext(Me, Me.ctmDataEdit)

		' Entering this panel always re-enables the wizard's Back button.
		CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = True

		'get Object
		m_MaintenanceDevice = CType(Me.ParentForm, IWizardMain).MaintenanceDevice
		' Only the references are kept here. Edits made by this panel change the wizard's shared
		' MaintenanceDevice and device lists directly.
		m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
		m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
		' ButtonEnableControl enables or disables the wizard's own Next button through this
		' reference.
		myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton

		m_HelpNamespace = CType(Me.ParentForm, IWizardMain).HelpName
		m_HelpKeyword = CType(Me.ParentForm, IWizardMain).HelpKeyword

		'Define ルールのロード
		Dim strFilePath As String
		Dim strSystemPath As String
		' The rule file is resolved under the per-user local application data folder. The
		' validator is built from that WSDL file and the key list from CDefineAbbr, and Init must
		' run before CheckValid uses KeyList or DoCheck.
		strSystemPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
		strSystemPath += ("\SYVOZA JALNEVO\PSDA")
		strFilePath = strSystemPath & "\Systemdata\Data\Define\Bulkmaintenance\WSDL\SetAbbr.wsdl"
		m_ValidateObject = New CValidator(strFilePath, "Abbr", CDefineAbbr.GetDefineKeyList)
		m_ValidateObject.Init()

		'check PKI Mode Device
		m_IncludePKIDevice = CheckPKIModeDevice(m_DeviceList)

		' ラッパーオブジェクトの格納
		CType(Me.ParentForm, IWizardMain).IncludePKIDevice = m_IncludePKIDevice

		' Must run before ButtonEnableControl, which tests the selected entry's send mode against
		' this collection.
		initEditableSendMode()
		Call initListView()
		Call showAbbrList()

		Call ButtonEnableControl()
	End Sub

	''' <summary>
	''' A new collection is built on each call, so calling LoadData again does not add to an old
	''' list.
	''' </summary>
	Private Sub initEditableSendMode()
		myEditableSendMode = New StringCollection()
		myEditableSendMode.Add("Email")
		myEditableSendMode.Add("Ftp")
		myEditableSendMode.Add("Smb")
		myEditableSendMode.Add("Fax")
		myEditableSendMode.Add("Ifax")
		myEditableSendMode.Add("SipFax")
		myEditableSendMode.Add("IPAddressFax")
		myEditableSendMode.Add("Box")
		myEditableSendMode.Add("BoxBody")
		myEditableSendMode.Add("BoxFiery")
		myEditableSendMode.Add("Email")
		myEditableSendMode.Add("WebDav")
		myEditableSendMode.Add("IPFaxT38")
	End Sub
#End Region


#Region "Device list related method"
	''' <summary>
	''' Rebuilds every row from scratch. Normal entries use their own index i as data index. VLAN
	''' entries are numbered after all normal ones, at i + AbbrCollection.Count. With 5 normal
	''' entries, VLAN entry 2 gets Tag 7 and is looked up in DataSelected(7). Only entries whose
	''' DataSelected flag is True get a row, so the position of a row can differ from its Tag.
	''' </summary>
	Private Sub showAbbrList()

		Dim listItem As ListViewItem
		Dim abbr As Device.Address.CAbbr
		Dim availableItemList As New ArrayList
		Dim i As Integer
		Dim itemArr As ListViewItem()

		' m_nNormalIndexLimit is recounted here, and the VLAN data index is converted back using
		' it.
		m_nNormalIndexLimit = 0
		For i = 0 To m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Count - 1

			abbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(i)
			If m_MaintenanceDevice.DataSelected(i) Then
				listItem = New ListViewItem("")
				listItem.Tag = i

				setImageIndex(listItem, abbr)
				listItem.SubItems.Add(abbr.Name)
				listItem.SubItems.Add(CResourceUtility.getResource("SendMode_" & abbr.SendConfiguration.AddressInfo.SendMode))
				listItem.SubItems.Add(abbr.SendConfiguration.AddressInfo.GetAddressString())
				' The device count column shows how many target devices are recorded for this
				' entry in TargetDeviceCollection.
				listItem.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(i).Count.ToString())

				' The last column shows the Append text when the entry is set to sync to all
				' devices, and "-" otherwise.
				If m_MaintenanceDevice.DataSync(i) Then
					listItem.SubItems.Add(CResourceUtility.getResource("EditStatus_APPEND"))
				Else
					listItem.SubItems.Add("-")
				End If
				availableItemList.Add(listItem)

			End If
			' Counted for every normal entry, selected or not, so after the loop it equals
			' AbbrCollection.Count.
			m_nNormalIndexLimit += 1
		Next

		For i = 0 To m_MaintenanceDevice.DeviceData.Address.AbbrCollectionVLAN.Count - 1

			abbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollectionVLAN(i)
			' VLAN entries share the same per-entry lists, offset by the normal entry count.
			If m_MaintenanceDevice.DataSelected(i + m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Count) Then
				listItem = New ListViewItem("")
				listItem.Tag = i + m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Count

				setImageIndex(listItem, abbr)
				listItem.SubItems.Add(abbr.Name)
				listItem.SubItems.Add(CResourceUtility.getResource("SendMode_" & abbr.SendConfiguration.AddressInfo.SendMode))
				listItem.SubItems.Add(abbr.SendConfiguration.AddressInfo.GetAddressString())
				listItem.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(i + m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Count).Count.ToString())

				If m_MaintenanceDevice.DataSync(i + m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Count) Then
					listItem.SubItems.Add(CResourceUtility.getResource("EditStatus_APPEND"))
				Else
					listItem.SubItems.Add("-")
				End If
				availableItemList.Add(listItem)

			End If

		Next


		' Rows are gathered first and added with one AddRange call. When no entry is selected, the
		' bounds of -1 give an empty array, and the list is simply cleared.
		itemArr = New ListViewItem(availableItemList.Count - 1) {}
		For i = 0 To availableItemList.Count - 1
			itemArr(i) = CType(availableItemList(i), ListViewItem)
		Next

		' BeginUpdate and EndUpdate suspend repainting while all rows are replaced.
		Me.ltvDeviceList.BeginUpdate()

		Me.ltvDeviceList.Items.Clear()
		Me.ltvDeviceList.Items.AddRange(itemArr)

		Me.ltvDeviceList.EndUpdate()

		' Selecting and focusing the first row gives ButtonEnableControl a selection to work from
		' right after loading.
		If Me.ltvDeviceList.Items.Count > 0 Then

			Me.ltvDeviceList.Items(0).Selected = True

			Me.ltvDeviceList.Items(0).Focused = True
		End If
		Me.ltvDeviceList.Focus()

		updateCountLabel()

	End Sub

	Private Sub updateCountLabel()
		' For example, 3 devices and 10 rows put "3" in {0} and 10 in {1}.
		Me.lblListCount.Text = String.Format(Me.listCountLable, m_DeviceList.Count.ToString(), Me.ltvDeviceList.Items.Count)
	End Sub

	''' <summary>
	''' Works in two steps. First it sets the status text from EditFlag. A Delete entry gets the
	''' delete icon and returns at once, so its send-mode icon never replaces the delete icon. Any
	''' other flag not listed, such as OriginalDevice or CopyAppend, shows the error status text.
	''' The second Select then chooses the icon from the send mode.
	''' </summary>
	Private Sub setImageIndex(ByVal item As ListViewItem, ByVal abbr As Device.Address.CAbbr)

		'initialize
		Select Case abbr.EditFlag
			Case Device.Common.CEnumDefine.EEditFlag.NoEdit
				item.Text = m_strEditStatus_NOEDIT

			Case Device.Common.CEnumDefine.EEditFlag.Delete
				item.StateImageIndex = IMAGE_INDEX_DELETE
				item.Text = m_strEditStatus_DELETE
				Return

			Case Device.Common.CEnumDefine.EEditFlag.Modify
				item.Text = m_strEditStatus_MODIFY

			Case Device.Common.CEnumDefine.EEditFlag.Append
				item.Text = m_strEditStatus_APPEND

			Case Else
				' This icon is replaced right away by the send-mode Select below. Only the error
				' text remains from this branch.
				item.StateImageIndex = IMAGE_INDEX_NO_ENTRY
				item.Text = m_strEditStatus_ERROR
		End Select

		' Send modes that are not listed, and an empty send mode, fall to the no-entry icon.
		Select Case abbr.SendConfiguration.AddressInfo.SendMode
			Case "Email"
				item.StateImageIndex = IMAGE_INDEX_Email
			Case "Ftp"
				item.StateImageIndex = IMAGE_INDEX_Ftp
			Case "Smb"
				item.StateImageIndex = IMAGE_INDEX_Smb
			Case "Fax"
				item.StateImageIndex = IMAGE_INDEX_Fax
			Case "Ifax"
				item.StateImageIndex = IMAGE_INDEX_Ifax
			Case "SipFax"
				item.StateImageIndex = IMAGE_INDEX_AbbrSipFax
			Case "IPAddressFax"
				item.StateImageIndex = IMAGE_INDEX_AbbrIPAddressFax
			Case "Box"
				item.StateImageIndex = IMAGE_INDEX_Box
			Case "BoxBody"
				item.StateImageIndex = IMAGE_INDEX_Box
			Case "BoxFiery"
				item.StateImageIndex = IMAGE_INDEX_Box
			Case "WebDav"
				item.StateImageIndex = IMAGE_INDEX_Server
			Case "IPFaxT38"
				item.StateImageIndex = IMAGE_INDEX_AbbrIPAddressFax
			Case Else
				item.StateImageIndex = IMAGE_INDEX_NO_ENTRY
		End Select

	End Sub

	''' <summary>
	''' Refreshes an existing row in place after an edit, undo or delete. The status text, icon,
	''' name, address and sync columns are rewritten, while the send-mode text and device count
	''' columns keep their old values. The entry is read from AbbrCollection at dataIndex, and
	''' rowIndex must be the row's current position in the list.
	''' </summary>
	Private Sub updateList(ByVal rowIndex As Integer, ByVal dataIndex As Integer)

		Dim abbr As Device.Address.CAbbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex)
		Dim target As ListViewItem = Me.ltvDeviceList.Items(rowIndex)

		setImageIndex(target, abbr)

		target.SubItems(1).Text = abbr.Name
		target.SubItems(3).Text = abbr.SendConfiguration.AddressInfo.GetAddressString()

		If m_MaintenanceDevice.DataSync(dataIndex) Then
			target.SubItems(5).Text = CResourceUtility.getResource("EditStatus_APPEND")
		Else
			target.SubItems(5).Text = "-"
		End If
	End Sub

	''' <summary>
	''' Same refresh for a VLAN entry. The combined data index is mapped back to the VLAN list by
	''' subtracting m_nNormalIndexLimit; with a limit of 5, data index 7 reads
	''' AbbrCollectionVLAN(2). DataSync is still read with the combined index.
	''' </summary>
	Private Sub updateListVLAN(ByVal rowIndex As Integer, ByVal dataIndex As Integer)

		Dim abbr As Device.Address.CAbbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollectionVLAN(dataIndex - m_nNormalIndexLimit)
		Dim target As ListViewItem = Me.ltvDeviceList.Items(rowIndex)

		setImageIndex(target, abbr)

		target.SubItems(1).Text = abbr.Name
		target.SubItems(3).Text = abbr.SendConfiguration.AddressInfo.GetAddressString()

		If m_MaintenanceDevice.DataSync(dataIndex) Then
			target.SubItems(5).Text = CResourceUtility.getResource("EditStatus_APPEND")
		Else
			target.SubItems(5).Text = "-"
		End If
	End Sub

	''' <summary>
	''' Adds one row for an entry just appended to the data lists. The device count column shows
	''' "-". Every other row is deselected and the new row is selected, focused and scrolled into
	''' view, so ButtonEnableControl afterwards works only on the new entry.
	''' </summary>
	Private Sub appendList(ByVal dataIndex As Integer)
		Dim abbr As Device.Address.CAbbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex)
		Dim item As New ListViewItem
		item = New ListViewItem("")
		item.Tag = dataIndex

		setImageIndex(item, abbr)

		item.SubItems.Add(abbr.Name)
		item.SubItems.Add(CResourceUtility.getResource("SendMode_" & abbr.SendConfiguration.AddressInfo.SendMode))
		item.SubItems.Add(abbr.SendConfiguration.AddressInfo.GetAddressString())

		item.SubItems.Add("-")

		If m_MaintenanceDevice.DataSync(dataIndex) Then
			item.SubItems.Add(CResourceUtility.getResource("EditStatus_APPEND"))
		Else
			item.SubItems.Add("-")
		End If


		Me.ltvDeviceList.BeginUpdate()

		' Items.Add returns the item that was added, and that item is selected below.
		item = Me.ltvDeviceList.Items.Add(item)

		Dim i As ListViewItem
		For Each i In Me.ltvDeviceList.Items
			i.Selected = False
			i.Focused = False
		Next
		item.Selected = True
		item.Focused = True

		item.EnsureVisible()

		Me.ltvDeviceList.EndUpdate()

	End Sub

	''' <summary>
	''' Batch form of appendList used by the file import. All rows are added in one AddRange call.
	''' After the loop, item refers to the last row built, so the last imported entry becomes the
	''' only selection and is scrolled into view.
	''' </summary>
	Private Sub appendList(ByVal dataIndexList As ArrayList)
		Dim abbr As Device.Address.CAbbr
		Dim item As New ListViewItem
		Dim itemArr As ListViewItem()
		Dim i, j As Integer
		Dim availableItemList As New ArrayList
		' Each element of dataIndexList is an Integer data index produced by the import loop.
		For Each i In dataIndexList

			abbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(i)
			item = New ListViewItem("")
			item.Tag = i

			setImageIndex(item, abbr)

			item.SubItems.Add(abbr.Name)
			item.SubItems.Add(CResourceUtility.getResource("SendMode_" & abbr.SendConfiguration.AddressInfo.SendMode))
			item.SubItems.Add(abbr.SendConfiguration.AddressInfo.GetAddressString())

			item.SubItems.Add("-")

			If m_MaintenanceDevice.DataSync(i) Then
				item.SubItems.Add(CResourceUtility.getResource("EditStatus_APPEND"))
			Else
				item.SubItems.Add("-")
			End If
			availableItemList.Add(item)
		Next

		itemArr = New ListViewItem(availableItemList.Count - 1) {}
		For j = 0 To availableItemList.Count - 1
			itemArr(j) = CType(availableItemList(j), ListViewItem)
		Next

		Me.ltvDeviceList.BeginUpdate()
		Me.ltvDeviceList.Items.AddRange(itemArr)

		Dim iter As ListViewItem
		For Each iter In Me.ltvDeviceList.Items
			iter.Selected = False
			iter.Focused = False
		Next
		item.Selected = True
		item.Focused = True

		item.EnsureVisible()

		Me.ltvDeviceList.EndUpdate()

	End Sub

#End Region

#Region "button click method"
	''''''''''''''''''''''''''''''''' Edit Button Click
	Private Sub btnEdit_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_Acs.Click
		' The route is chosen from the first selected row only. Entries flagged Append or
		' OriginalDevice open the append-mode editor, so they keep the Append flag. Otherwise one
		' selected row opens the full editor, and several selected rows open the dialog that only
		' sets synchronisation.
		Dim dataIndex As Integer = CType(Me.ltvDeviceList.SelectedItems(0).Tag, Integer)
		Dim abbr As Device.Address.CAbbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex)

		If abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Append _
			OrElse abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.OriginalDevice Then
			'修正フラグが"Append"または"OriginalDevice"の場合、追加フローを呼ぶ
			showAppendModeEdit()

		ElseIf Me.ltvDeviceList.SelectedItems.Count = 1 Then
			' Edit stays disabled for multiple selections that contain Append, CopyAppend or
			' OriginalDevice rows, so ShowMultiEditMode sees only other rows.
			ShowEditMode()
		Else
			ShowMultiEditMode()

		End If

		Call ButtonEnableControl()
	End Sub

	''' <summary>
	''' Asks only for the sync choice. It is applied to the selected rows whose flag is Modify or
	''' NoEdit, and every selected row is refreshed. Cancel leaves everything unchanged. Exceptions
	''' are caught without a message, and the dialog is always disposed.
	''' </summary>
	Private Sub ShowMultiEditMode()
		Dim frmDialog As New FEditMultiData()
		Dim doSync As Boolean = False
		Dim dataIndex As Integer
		Dim item As ListViewItem

		Try
			frmDialog.HelpProvider1.HelpNamespace = Me.m_HelpNamespace
			frmDialog.HelpProvider1.SetHelpKeyword(frmDialog, Me.m_HelpKeyword)

			If frmDialog.ShowDialog(Me) = DialogResult.OK Then
				doSync = frmDialog.DoSync
			Else
				Exit Sub
			End If

			' Rows flagged Delete are refreshed but keep their DataSync value.
			For Each item In Me.ltvDeviceList.SelectedItems
				dataIndex = CType(item.Tag, Integer)
				If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modify OrElse _
				m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.NoEdit Then
					m_MaintenanceDevice.DataSync(dataIndex) = doSync
				End If
				updateList(item.Index, dataIndex)
			Next

		Catch ex As Exception
		Finally
			frmDialog.Dispose()
			frmDialog = Nothing
		End Try

	End Sub

	''' <summary>
	''' Edits one existing entry across its target devices. It gathers the per-device entry list and
	''' the original list for the data index, the target devices and their management info, and the
	''' OpenAPI versions present. If any original entry is linked to forwarding or TSI, the user
	''' must confirm a warning first, and answering No returns before any editor is created.
	''' </summary>
	Private Sub ShowEditMode()

		Dim dataIndex As Integer = CType(Me.ltvDeviceList.SelectedItems(0).Tag, Integer)

		Dim frmDialog As IAbbrEdit
		Dim abbrList As CAbbrCollection
		Dim index As Integer = Me.ltvDeviceList.SelectedIndices(0)

		abbrList = CMaintenanceDataUtility.GetAbbrList(m_DeviceList, m_MaintenanceDevice, dataIndex, 0)

		Dim originalAbbrList As CAbbrCollection = CMaintenanceDataUtility.GetOriginalAbbrList(m_DeviceList, m_MaintenanceDevice, dataIndex, 0)
		Dim isMarketAreaJapan As Boolean = False
		Dim targetDeviceList As CDeviceList = CMaintenanceDataUtility.GetTargetDeviceList(dataIndex, m_MaintenanceDevice, m_DeviceList)
		Dim targetDeviceManagementList As CDeviceManagementInfoCollection = CMaintenanceDataUtility.GetTargetDeviceManagementList(dataIndex, m_MaintenanceDevice, m_DeviceManagementInfoCollection)
		Dim IsV3 As Boolean = False
		Dim IsV4 As Boolean = False
		Dim IsV5 As Boolean = False
		' The editor is told which OpenAPI generations occur among all devices in m_DeviceList,
		' not just the target devices.
		GetDeviceOpenAPIVersion(IsV3, IsV4, IsV5)

		' isMarketAreaJapan becomes True as soon as one target device reports the market area
		' "Japan".
		For Each targetDevice As CDevice In targetDeviceList
			If targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals("Japan") Then
				isMarketAreaJapan = True
				Exit For
			End If
		Next

		Dim containJpmailAbbr As Boolean = False
		For Each abbr As CAbbr In originalAbbrList
			If abbr.IsLinkedToForward OrElse abbr.IsLinkedToTsi Then
				containJpmailAbbr = True
				Exit For
			End If
		Next

		If containJpmailAbbr Then
			If MessageBox.Show(CResourceUtility.getResource("Warning_TransferSetting"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
				Return
			End If
		End If

		' The editor implementation is chosen by CEditorFactory from the entry list it receives.
		frmDialog = CEditorFactory.CreateEditor(abbrList.Copy)

		frmDialog.HelpNamespace = Me.m_HelpNamespace

		frmDialog.IsSync = m_MaintenanceDevice.DataSync(dataIndex)

		'set object
		frmDialog.SetValidateObject(Me.m_ValidateObject)
		frmDialog.OriginalAbbrList = originalAbbrList.Copy
		frmDialog.IsMarketAreaJapan = isMarketAreaJapan
		frmDialog.DeviceManagementInfoCollection = targetDeviceManagementList.Copy
		CType(frmDialog, Form).StartPosition = FormStartPosition.Manual
		CType(frmDialog, Form).Top = Me.ParentForm.Top + 15
		CType(frmDialog, Form).Left = Me.ParentForm.Left + 15

		frmDialog.IsOpenAPIV3 = IsV3
		frmDialog.IsOpenAPIV4andCitrine = IsV4
		frmDialog.IsOpenAPIV5 = IsV5
		frmDialog.IsPKIDevice = m_IncludePKIDevice
		Try
			If CType(frmDialog, Form).ShowDialog(Me) = DialogResult.OK Then
				' The first edited entry replaces the stored entry. The flag is then set by
				' comparing the edited list with a fresh original list: equal gives NoEdit and
				' different gives Modify. That flag is copied onto every edited per-device entry
				' before SetAbbrList stores them.
				m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex) = frmDialog.EditAbbrList(0).Copy()
				Dim oriAbbrList As CAbbrCollection = CMaintenanceDataUtility.GetOriginalAbbrList(m_DeviceList, m_MaintenanceDevice, dataIndex, m_nNormalIndexLimit)
				If oriAbbrList.Equals(frmDialog.EditAbbrList) Then
					m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.NoEdit
				Else
					m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modify

				End If
				For Each abbrTmp As CAbbr In frmDialog.EditAbbrList
					abbrTmp.EditFlag = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag
				Next

				' The sync choice made in the editor is kept per entry and shown in the last
				' column.
				m_MaintenanceDevice.DataSync(dataIndex) = frmDialog.IsSync
				CMaintenanceDataUtility.SetAbbrList(m_DeviceList, m_MaintenanceDevice, dataIndex, frmDialog.EditAbbrList, m_nNormalIndexLimit)
			End If
		Catch ex As Exception
		Finally
			CType(frmDialog, Form).Dispose()
			frmDialog = Nothing
		End Try
		' The row is refreshed after the dialog closes, whether the user pressed OK or cancelled.
		updateList(index, dataIndex)
	End Sub

	''' <summary>
	''' For each selected row, UndoAbbrList restores the entry's data, sync is cleared, and the row
	''' is refreshed. ButtonEnableControl disables Undo whenever an Append, CopyAppend or
	''' OriginalDevice row is selected, so this handler only sees existing entries.
	''' </summary>
	Private Sub btnUndo_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUndo_Acs.Click
		Dim index As Integer
		Dim dataIndex As Integer
		Dim item As ListViewItem
		'Restore
		For Each item In Me.ltvDeviceList.SelectedItems
			index = item.Index
			dataIndex = CType(item.Tag, Integer)
			CMaintenanceDataUtility.UndoAbbrList(m_DeviceList, m_MaintenanceDevice, dataIndex, m_nNormalIndexLimit)
			m_MaintenanceDevice.DataSync(dataIndex) = False

			updateList(index, dataIndex)
		Next

		Call ButtonEnableControl()

		updateCountLabel()

	End Sub

	''''''''''''''''''''''''''''''''' Delete Button Click
	Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
		' First pass: if any selected entry's original per-device list contains an entry linked to
		' forwarding or TSI, the stronger link warning is shown. Otherwise the plain delete
		' confirmation is shown. Answering No returns before anything is changed.
		Dim jPassAbbr As Boolean = False
		For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems()
			Dim checkIndex As Integer
			checkIndex = CType(item.Tag, Integer)
			Dim abbrList As CAbbrCollection = CMaintenanceDataUtility.GetOriginalAbbrList(m_DeviceList, m_MaintenanceDevice, checkIndex, m_nNormalIndexLimit)
			For Each abbr As CAbbr In abbrList
				If abbr.IsLinkedToForward OrElse abbr.IsLinkedToTsi Then
					jPassAbbr = True
					Exit For
				End If
			Next
		Next
		If jPassAbbr = True Then
			If MessageBox.Show(CResourceUtility.getResource("Warning_LinkSetting"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
				Return
			End If
		Else
			If MessageBox.Show(CResourceUtility.getResource("Warning_SelectItemDelete"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
				Return
			End If
		End If

		Dim dataIndex, deletedIndex As Integer
		Dim deletedDeviceTableKey As New SortedList
		Dim deletedDataIndexTable As New SortedList
		Dim newDataIndex, newDeleteKey As Integer

		' Second pass. Added rows (Append or OriginalDevice) are queued for real removal, keyed by
		' row position and by data index. Existing entries are only flagged Delete, lose sync, and
		' keep their row so that Undo can restore them.
		For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems()
			''初期化
			deletedIndex = item.Index
			dataIndex = CType(item.Tag, Integer)

			If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Append _
			 OrElse m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.OriginalDevice Then

				''Append(追加リスト)の場合、削除指定された場合、リストからItemを削除
				'リストから削除する
				deletedDeviceTableKey.Add(deletedIndex, deletedIndex)
				' Each data index occurs only once in a selection, so SortedList.Add does not get
				' the same key twice.
				deletedDataIndexTable.Add(dataIndex, dataIndex)
			Else
				''Original場合[Delete]に更新する
				'削除フラグを設定
				m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Delete
				m_MaintenanceDevice.DataSync(dataIndex) = False

				updateList(deletedIndex, dataIndex)

			End If
		Next

		'追加ﾃﾞｰﾀ削除
		Me.ltvDeviceList.BeginUpdate()
		' SortedList keeps the row positions in ascending order. Walking it backwards removes the
		' highest row first, so each later RemoveAt still points at the right row. For example,
		' rows 2 and 5 are removed as 5 and then 2.
		For newDeleteKey = deletedDeviceTableKey.Count - 1 To 0 Step -1
			newDataIndex = CType(deletedDeviceTableKey.GetByIndex(newDeleteKey), Integer)
			Me.ltvDeviceList.Items.RemoveAt(newDataIndex)
		Next
		Me.ltvDeviceList.EndUpdate()

		'データの属性を更新
		Dim newDeleteOfIndex As Integer

		' Data entries are removed from the highest index down. Before each removal, every
		' remaining Tag above the removed index is lowered by one. For example, Tags 3, 6 and 8
		' with deletions 4 and 7 become 3, 6, 7 after 7 and then 3, 5, 6 after 4, matching the
		' shifted data lists.
		For newDeleteOfIndex = deletedDataIndexTable.Count - 1 To 0 Step -1
			deletedIndex = CType(deletedDataIndexTable.GetByIndex(newDeleteOfIndex), Integer)

			'新しいインテクスを設定
			For Each item As ListViewItem In Me.ltvDeviceList.Items()
				dataIndex = CType(item.Tag, Integer)
				If dataIndex > deletedIndex Then
					dataIndex -= 1
					item.Tag = dataIndex
				End If
			Next

			' UserRemoveAt removes the entry at this data index from the maintenance device data
			' once the Tags have been adjusted.
			CMaintenanceDataUtility.UserRemoveAt(m_MaintenanceDevice, CType(deletedDataIndexTable.GetByIndex(newDeleteOfIndex), Integer))
		Next

		Call ButtonEnableControl()

		updateCountLabel()
	End Sub

	''' <summary>
	''' PerformClick raises Click only while the button is enabled, so a double-click on a row that
	''' cannot be edited does nothing.
	''' </summary>
	Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ltvDeviceList.DoubleClick
		Me.btnEdit_Acs.PerformClick()
	End Sub

	Private Sub btnAppend_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAppend_Acs.Click
		showAppendMode()

		Call ButtonEnableControl()

		updateCountLabel()
	End Sub

	''' <summary>
	''' Each device is classed as V5, or else V4AndCitrine, or else V3, and the three flags record
	''' which classes occur. The loop stops early once all three have been seen. For example,
	''' devices [V5, V3] give V3 True, V4 False and V5 True, and an empty device list leaves all
	''' three False.
	''' </summary>
	Private Sub GetDeviceOpenAPIVersion(ByRef IsV3 As Boolean, ByRef IsV4 As Boolean, ByRef IsV5 As Boolean)

		Dim bIsV3 As Boolean = False
		Dim bIsV4 As Boolean = False
		Dim bIsV5 As Boolean = False

		For i As Integer = 0 To m_DeviceList.Count - 1
			If bIsV5 AndAlso bIsV4 AndAlso bIsV3 Then
				'--OpenAPI V4デバイスとOpenAPI V3デバイスが取得済みだったらbreak処理入る
				Exit For
			End If
			'----OpenAPI V5
			If m_DeviceList.Item(i).IsOpenAPIVer5 Then
				bIsV5 = True
				'----OpenAPIV4AndCitrine
			ElseIf m_DeviceList.Item(i).IsOpenAPIVer4AndCitrine Then
				bIsV4 = True
			Else
				bIsV3 = True

			End If
		Next
		IsV3 = bIsV3
		IsV4 = bIsV4
		IsV5 = bIsV5

	End Sub

	''' <summary>
	''' Adds a new entry. The user first picks a send mode and colour model; cancelling that dialog
	''' returns without changes. A default CAbbr flagged Append is built and edited in append mode
	''' against the host-level management list. On OK the result is appended to all six per-entry
	''' lists, with sync taken from the editor.
	''' </summary>
	Private Sub showAppendMode()

		'select model
		Dim model As String = ""
		Dim isColor As Boolean

		Dim frmSelectSendMode As New FSelectSendMode
		frmSelectSendMode.HelpNamespace = m_HelpNamespace
		Try
			If frmSelectSendMode.ShowDialog(Me) = DialogResult.OK Then
				model = frmSelectSendMode.SendMode
				isColor = frmSelectSendMode.IsModelColor
			Else
				Return
			End If
		Catch ex As Exception

		Finally

			' The send-mode dialog is disposed even if showing it failed, and a failure while
			' disposing is ignored.
			If frmSelectSendMode IsNot Nothing Then
				Try
					frmSelectSendMode.Dispose()
				Catch ex1 As Exception

				End Try

				frmSelectSendMode = Nothing
			End If

		End Try

		Dim IsV3 As Boolean = False
		Dim IsV4 As Boolean = False
		Dim IsV5 As Boolean = False

		GetDeviceOpenAPIVersion(IsV3, IsV4, IsV5)

		Dim frmDialog As IAbbrEdit
		Dim tmpAbbr As New CAbbr
		Dim abbrList As New CAbbrCollection
		Dim originalAbbrList As New CAbbrCollection
		' The same tmpAbbr object goes into both the edit list and the original list.
		tmpAbbr.SetDefault(True)
		tmpAbbr.SendConfiguration.AddressInfo.SendMode = model
		If isColor Then
			tmpAbbr.FaxConfiguration.NetworkFaxMode.Model = "Color"
		Else
			tmpAbbr.FaxConfiguration.NetworkFaxMode.Model = "Monochrome"
		End If
		Dim targetDeviceManagementList As CDeviceManagementInfoCollection = CMaintenanceDataUtility.GetTargetDeviceManagementListforHost(m_DeviceList, m_DeviceManagementInfoCollection)
		tmpAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Append
		abbrList.Add(tmpAbbr)
		originalAbbrList.Add(tmpAbbr)

		frmDialog = CEditorFactory.CreateEditor(abbrList)

		frmDialog.HelpNamespace = Me.m_HelpNamespace

		frmDialog.IsAppendMode = True

		'set object
		frmDialog.SetValidateObject(Me.m_ValidateObject)
		frmDialog.EditAbbrList = abbrList.Copy()
		frmDialog.OriginalAbbrList = originalAbbrList.Copy
		frmDialog.DeviceManagementInfoCollection = targetDeviceManagementList.Copy
		CType(frmDialog, Form).StartPosition = FormStartPosition.Manual
		CType(frmDialog, Form).Top = Me.ParentForm.Top + 15
		CType(frmDialog, Form).Left = Me.ParentForm.Left + 15

		frmDialog.IsOpenAPIV3 = IsV3
		frmDialog.IsOpenAPIV4andCitrine = IsV4
		frmDialog.IsOpenAPIV5 = IsV5
		frmDialog.IsPKIDevice = m_IncludePKIDevice
		Try
			If CType(frmDialog, Form).ShowDialog(Me) = DialogResult.OK Then
				' All six Add calls must run together so that one index addresses the same entry
				' in every list. The index returned by the last Add is used as the new row's Tag.
				Dim index As Integer = m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Add(frmDialog.EditAbbrList(0).Copy())
				index = m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollection.Add(frmDialog.EditAbbrList(0).Copy())
				index = m_MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
				index = m_MaintenanceDevice.TargetRelationListList.Add(New CTargetRelationCollection)
				index = m_MaintenanceDevice.DataSelected.Add(True)
				index = m_MaintenanceDevice.DataSync.Add(frmDialog.IsSync)
				appendList(index)
			End If
		Catch ex As Exception
		Finally
			CType(frmDialog, Form).Dispose()
			frmDialog = Nothing
		End Try
	End Sub

	''' <summary>
	''' Reopens a row that has not yet been sent to devices (Append or OriginalDevice). The current
	''' entry is edited against the copy at the same index in DeviceDataB02. On OK the result is
	''' stored and always flagged Append, so an imported entry that failed validation leaves the
	''' OriginalDevice state once it is saved here. DataSync is left unchanged.
	''' </summary>
	Private Sub showAppendModeEdit()

		Dim dataIndex As Integer = CType(Me.ltvDeviceList.SelectedItems(0).Tag, Integer)

		Dim IsV3 As Boolean = False
		Dim IsV4 As Boolean = False
		Dim IsV5 As Boolean = False
		Dim frmDialog As IAbbrEdit
		Dim abbrList As CAbbrCollection
		Dim index As Integer = Me.ltvDeviceList.SelectedIndices(0)
		Dim originalAbbr As CAbbr
		Dim originalAbbrB02 As CAbbr
		originalAbbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex)
		originalAbbrB02 = m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollection(dataIndex)

		abbrList = New CAbbrCollection
		Dim originalAbbrList As New CAbbrCollection
		abbrList.Add(originalAbbr)
		originalAbbrList.Add(originalAbbrB02)
		Dim targetDeviceManagementList As CDeviceManagementInfoCollection = CMaintenanceDataUtility.GetTargetDeviceManagementListforHost(m_DeviceList, m_DeviceManagementInfoCollection)

		GetDeviceOpenAPIVersion(IsV3, IsV4, IsV5)
		frmDialog = CEditorFactory.CreateEditor(abbrList)
		frmDialog.HelpNamespace = m_HelpNamespace
		frmDialog.IsAppendMode = True

		'set object
		frmDialog.SetValidateObject(Me.m_ValidateObject)
		frmDialog.EditAbbrList = abbrList.Copy()
		frmDialog.OriginalAbbrList = originalAbbrList.Copy
		frmDialog.DeviceManagementInfoCollection = targetDeviceManagementList.Copy
		CType(frmDialog, Form).StartPosition = FormStartPosition.Manual
		CType(frmDialog, Form).Top = Me.ParentForm.Top + 15
		CType(frmDialog, Form).Left = Me.ParentForm.Left + 15

		frmDialog.IsOpenAPIV3 = IsV3
		frmDialog.IsOpenAPIV4andCitrine = IsV4
		frmDialog.IsOpenAPIV5 = IsV5
		frmDialog.IsPKIDevice = m_IncludePKIDevice
		Try
			If CType(frmDialog, Form).ShowDialog(Me) = DialogResult.OK Then
				m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex) = frmDialog.EditAbbrList(0).Copy()
				m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Append
				updateList(index, dataIndex)
			End If
		Catch ex As Exception
		Finally
			CType(frmDialog, Form).Dispose()
			frmDialog = Nothing
		End Try
	End Sub

	''' <summary>
	''' Creates a new entry from a copy of the selected one, flagged Append and edited in append
	''' mode. On OK it is appended to all six per-entry lists like a new entry, with DataSync always
	''' set to True.
	''' </summary>
	Private Sub btnCopyAppend_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyAppend_Acs.Click

		Dim dataIndex As Integer = CType(Me.ltvDeviceList.SelectedItems(0).Tag, Integer)

		Dim frmDialog As IAbbrEdit
		Dim abbrList As CAbbrCollection
		Dim originalAbbrList As CAbbrCollection
		Dim originalAbbr As CAbbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(dataIndex).Copy()

		abbrList = New CAbbrCollection
		originalAbbrList = New CAbbrCollection

		Dim targetDeviceManagementList As CDeviceManagementInfoCollection = CMaintenanceDataUtility.GetTargetDeviceManagementListforHost(m_DeviceList, m_DeviceManagementInfoCollection)

		originalAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Append
		abbrList.Add(originalAbbr)
		originalAbbrList.Add(originalAbbr)

		frmDialog = CEditorFactory.CreateEditor(abbrList)

		frmDialog.HelpNamespace = Me.m_HelpNamespace

		frmDialog.SetValidateObject(Me.m_ValidateObject)
		frmDialog.IsAppendMode = True

		'set object
		frmDialog.EditAbbrList = abbrList.Copy
		frmDialog.OriginalAbbrList = originalAbbrList.Copy
		frmDialog.DeviceManagementInfoCollection = targetDeviceManagementList.Copy
		frmDialog.IsPKIDevice = m_IncludePKIDevice
		CType(frmDialog, Form).StartPosition = FormStartPosition.Manual

		CType(frmDialog, Form).Top = Me.ParentForm.Top + 15
		CType(frmDialog, Form).Left = Me.ParentForm.Left + 15

		Try
			If CType(frmDialog, Form).ShowDialog(Me) = DialogResult.OK Then
				dataIndex = m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Add(frmDialog.EditAbbrList(0).Copy())
				dataIndex = m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollection.Add(frmDialog.EditAbbrList(0).Copy())
				dataIndex = m_MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
				dataIndex = m_MaintenanceDevice.TargetRelationListList.Add(New CTargetRelationCollection)
				dataIndex = m_MaintenanceDevice.DataSelected.Add(True)
				' dataIndex now holds the index returned by the last Add and becomes the new row's
				' Tag.
				dataIndex = m_MaintenanceDevice.DataSync.Add(True)
				appendList(dataIndex)
			End If
		Catch ex As Exception
		Finally
			CType(frmDialog, Form).Dispose()
			frmDialog = Nothing
		End Try

		Call ButtonEnableControl()

		updateCountLabel()
	End Sub

	''' <summary>
	''' Keyboard and mouse can both change the selection, so the button states are recomputed after
	''' each.
	''' </summary>
	Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ltvDeviceList.KeyUp
		Call ButtonEnableControl()
	End Sub

	Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ltvDeviceList.MouseUp
		Call ButtonEnableControl()
	End Sub

#End Region

#Region "button enable control"
	''' <summary>
	''' Starts with every button enabled and switches them off rule by rule. With no selection,
	''' Edit, Delete, Copy and Undo are disabled. A Box-type entry cannot be edited. Copy needs
	''' exactly one row. A single row whose send mode is not editable blocks Edit and Copy. Rows
	''' flagged Delete block Edit, Copy and Delete. Append and Import are always enabled.
	''' </summary>
	Private Sub ButtonEnableControl()
		Dim btnEditStatus As Boolean = True
		Dim btnDeleteStatus As Boolean = True
		Dim btnAppendStatus As Boolean = True
		Dim btnCopyAppendStatus As Boolean = True
		Dim btnUndoStatus As Boolean = True
		Dim btnFileImportStatus As Boolean = True
		Dim btnNextStatus As Boolean = True
		Dim selectedDeviceIndex As Integer
		Dim selectindex As Integer

		If Me.ltvDeviceList.SelectedItems.Count > 0 Then
			selectedDeviceIndex = CType(Me.ltvDeviceList.SelectedItems(0).Tag, Integer)
			selectindex = Me.ltvDeviceList.SelectedIndices(0)
			' Only the first selected row is checked for a Box-type send mode.
			Dim abbrList As CAbbrCollection = CMaintenanceDataUtility.GetAbbrList(m_DeviceList, m_MaintenanceDevice, selectedDeviceIndex, m_nNormalIndexLimit)
			If abbrList.Count > 0 Then
				If abbrList(0).IsSendModeTypeBox Then
					btnEditStatus = False
				End If
			End If
		Else
			btnEditStatus = False
			btnDeleteStatus = False
			btnCopyAppendStatus = False
			btnUndoStatus = False
		End If

		If Me.ltvDeviceList.SelectedItems.Count > 1 Then
			btnCopyAppendStatus = False
		End If

		Dim listItem As ListViewItem
		Dim isOriginal As Boolean = True
		For Each listItem In Me.ltvDeviceList.SelectedItems
			selectindex = listItem.Index
			selectedDeviceIndex = CType(listItem.Tag, Integer)

			If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag <> Device.Common.CEnumDefine.EEditFlag.NoEdit Then
				isOriginal = False
			End If

			If Me.ltvDeviceList.SelectedItems.Count = 1 AndAlso Not myEditableSendMode.Contains(m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).SendConfiguration.AddressInfo.SendMode) Then
				btnEditStatus = False
				btnCopyAppendStatus = False
			End If
			' AndAlso binds tighter than OrElse, so each term needs more than one selected row. A
			' multiple selection that contains Append, CopyAppend or OriginalDevice disables Edit.
			If Me.ltvDeviceList.SelectedItems.Count > 1 AndAlso m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Append _
			OrElse (Me.ltvDeviceList.SelectedItems.Count > 1 AndAlso m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.CopyAppend _
			OrElse Me.ltvDeviceList.SelectedItems.Count > 1 AndAlso m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.OriginalDevice) Then
				btnEditStatus = False
			End If
		Next

		' Undo is disabled when every selected row is still NoEdit, because there is nothing to
		' restore.
		If isOriginal = True Then
			btnUndoStatus = False
		End If

		' isSelectAll ends True when nothing would be sent, and it then disables Next. All rows
		' must be NoEdit and no entry may have DataSync set.
		Dim isSelectAll As Boolean = True
		For Each listItem In Me.ltvDeviceList.Items
			selectindex = listItem.Index
			selectedDeviceIndex = CType(listItem.Tag, Integer)

			If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag <> Device.Common.CEnumDefine.EEditFlag.NoEdit Then
				isSelectAll = False
				Exit For
			End If
		Next

		'Check All Synchronization
		If Not m_MaintenanceDevice.DataSync Is Nothing Then
			Dim intIndex As Integer
			For intIndex = 0 To m_MaintenanceDevice.DataSync.Count - 1
				If m_MaintenanceDevice.DataSync(intIndex) Then
					isSelectAll = False
					Exit For
				End If
			Next
		End If

		For Each listItem In Me.ltvDeviceList.Items
			selectindex = listItem.Index
			selectedDeviceIndex = CType(listItem.Tag, Integer)

			' A single OriginalDevice row, which is an imported entry that failed validation,
			' forces Next off until it is edited into Append or deleted.
			If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.OriginalDevice Then
				isSelectAll = True
				Exit For
			End If

		Next
		If (isSelectAll) Then
			btnNextStatus = False
		End If
		Dim isDeleteExistFlag As Boolean = False

		'Delete ボタン状態
		For Each listItem In Me.ltvDeviceList.SelectedItems()
			selectindex = listItem.Index
			selectedDeviceIndex = CType(listItem.Tag, Integer)

			If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Delete Then
				isDeleteExistFlag = True
				Exit For
			End If
		Next

		If isDeleteExistFlag = True Then
			btnEditStatus = False
			btnCopyAppendStatus = False
			btnDeleteStatus = False
		End If

		Dim isAppendExists As Boolean = False
		Dim isCopyExists As Boolean = False

		For Each listItem In Me.ltvDeviceList.SelectedItems
			selectindex = listItem.Index
			selectedDeviceIndex = CType(listItem.Tag, Integer)

			If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Append Then
				isAppendExists = True
				Exit For
			Else
				' The loop stops at the first selected Append, OriginalDevice or CopyAppend row,
				' since any one of them is enough to disable Undo.
				If m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.OriginalDevice _
				OrElse m_MaintenanceDevice.DeviceData.Address.AbbrCollection(selectedDeviceIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.CopyAppend Then
					isCopyExists = True
					Exit For
				End If
			End If
		Next

		If isAppendExists OrElse isCopyExists Then
			btnUndoStatus = False
		End If

		' The computed states are applied only here, so the context menu, which copies these
		' buttons, follows the same rules.
		Me.btnEdit_Acs.Enabled = btnEditStatus
		Me.btnDelete_Acs.Enabled = btnDeleteStatus
		Me.btnAppend_Acs.Enabled = btnAppendStatus
		Me.btnCopyAppend_Acs.Enabled = btnCopyAppendStatus
		Me.btnUndo_Acs.Enabled = btnUndoStatus
		Me.btnImportFromFile_Acs.Enabled = btnFileImportStatus
		Me.myNextButton.Enabled = btnNextStatus
	End Sub
#End Region

#Region "file import method"

	''' <summary>
	''' Imports entries from a file. A request is built, the wizard's import dialog runs, and
	''' ExecuteLoad returns the entries plus a message. A cancel message ends the import silently.
	''' Any other message is shown as a warning and nothing is added. On success each entry is
	''' validated: valid entries are flagged Append and invalid ones OriginalDevice. All are
	''' appended to the six per-entry lists with sync on and shown in one batch.
	''' </summary>
	Private Sub btnImportFromFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportFromFile_Acs.Click
		Dim index As Integer
		Dim indexList As ArrayList

		Dim loadAbbrList As CAbbrCollection
		Dim dataList As ArrayList
		Dim tmpDevice As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
		Dim result As CResult = Nothing

		dataList = New ArrayList

		'Make Request
		Dim req As CRequest = CFileImportControl.MakeRequest(Me.ParentForm, Me.m_HelpNamespace)

		'Show Import Dialog
		CType(Me.ParentForm, IWizardMain).FileImport(req, result)

		Dim msg As String
		Dim tmpProfile As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
		msg = ""

		loadAbbrList = CFileImportControl.ExecuteLoad(req, result, msg)

		' Any message means that no entries are added, whether the import was cancelled or failed.
		If msg <> "" Then

			If "Message_CancelDataLoad".Equals(msg) Then
				'Cancel import file
			Else
				MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Sub
			End If

		Else

			indexList = New ArrayList

			Dim item As Device.Address.CAbbr
			For Each item In loadAbbrList

				If CheckValid(item) Then
					item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Append
				Else
					item.EditFlag = Device.Common.CEnumDefine.EEditFlag.OriginalDevice
				End If

				' The two AbbrCollection copies hold the working entry and the displayed entry.
				' The index returned by the last Add is recorded as the row's data index.
				index = m_MaintenanceDevice.DeviceData.Address.AbbrCollection.Add(item.Copy) '内部 Device
				index = m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollection.Add(item.Copy) '表示用 Device
				index = m_MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
				index = m_MaintenanceDevice.TargetRelationListList.Add(New CTargetRelationCollection)
				index = m_MaintenanceDevice.DataSelected.Add(True)
				index = m_MaintenanceDevice.DataSync.Add(True)

				indexList.Add(index)
			Next

			Me.appendList(indexList)

			ButtonEnableControl()
			updateCountLabel()
		End If

	End Sub
#End Region


#End Region


#Region "Wizard Panel Event"
	''' <summary>
	''' Declared to satisfy IWizardPanel.
	''' </summary>
	Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
#End Region

	''' <summary>
	''' When the menu opens, each item takes the current enabled state of its button, so both follow
	''' the rules in ButtonEnableControl.
	''' </summary>
	Private Sub ctmDataEdit_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles ctmDataEdit.Popup
		Me.ctmEdit.Enabled = Me.btnEdit_Acs.Enabled
		Me.ctmDelete.Enabled = Me.btnDelete_Acs.Enabled
		Me.ctmAppend.Enabled = Me.btnAppend_Acs.Enabled
		Me.ctmAppendFromCopy.Enabled = Me.btnCopyAppend_Acs.Enabled
		Me.ctmUndo.Enabled = Me.btnUndo_Acs.Enabled
		Me.ctmFileImport.Enabled = Me.btnImportFromFile_Acs.Enabled
	End Sub

	Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmEdit.Click
		Me.btnEdit_Acs.PerformClick()
	End Sub

	Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmAppend.Click
		Me.btnAppend_Acs.PerformClick()
	End Sub

	Private Sub ctmAppendFromCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmAppendFromCopy.Click
		Me.btnCopyAppend_Acs.PerformClick()
	End Sub

	Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmDelete.Click
		Me.btnDelete_Acs.PerformClick()
	End Sub

	Private Sub ctmUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmUndo.Click
		Me.btnUndo_Acs.PerformClick()
	End Sub

	Private Sub ctmFileImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmFileImport.Click
		Me.btnImportFromFile_Acs.PerformClick()
	End Sub

	Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
	Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

	''' <summary>
	''' Returns False when no key table is built or when the first key known to the validator fails
	''' DoCheck. Keys the validator does not know are skipped, so an entry that has only unknown
	''' keys passes. For a Fax entry, AbbrNo, Name, SearchKey, WellUse and FaxMode.PhoneNumber are
	''' checked. The error status and message from DoCheck are not used.
	''' </summary>
	Private Function CheckValid(ByVal oAbbr As Device.Address.CAbbr) As Boolean
		Dim keyList As Hashtable = Nothing

		'keyList取得
		keyList = CreateKeyList(oAbbr)

		If keyList Is Nothing Then
			Return False
		End If

		'keyListの数分下の処理を繰返す
		Dim errorstatus As ERR_STATUS
		Dim msg As String = ""

		For Each key As String In keyList.Keys
			If m_ValidateObject.KeyList.Contains(key) Then
				' Each value is converted to String before checking, so non-string fields such as
				' port numbers are validated as text.
				If Not m_ValidateObject.DoCheck(key, CType(keyList.Item(key), String), errorstatus, msg) Then
					Return False
				End If
			End If
		Next
		Return True
	End Function

	''' <summary>
	''' Builds the key-to-value table that CheckValid validates. Four common keys are always
	''' present, and a few send-mode specific fields are added. Send modes with no Case branch, such
	''' as BoxBody, BoxFiery or WebDav, get only the common keys. The Ifax and Email keys end in
	''' "To" but take their value from ToInfo.
	''' </summary>
	Private Function CreateKeyList(ByVal oAbbr As Device.Address.CAbbr) As Hashtable
		Dim keyList As New Hashtable
		keyList.Add("AbbrNo", oAbbr.AbbrNo)
		keyList.Add("Name", oAbbr.Name)
		keyList.Add("SearchKey", oAbbr.SearchKey)
		keyList.Add("WellUse", oAbbr.WellUse)
		Dim sendMode As String
		sendMode = oAbbr.SendConfiguration.AddressInfo.SendMode
		Select Case sendMode
			Case "Box"
				keyList.Add("SendConfiguration.AddressInfo.BoxMode.Name", oAbbr.SendConfiguration.AddressInfo.BoxMode.Name)
			Case "Fax"
				keyList.Add("SendConfiguration.AddressInfo.FaxMode.PhoneNumber", oAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)

			Case "Ftp"
				keyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Address", oAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address)
				keyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Folder", oAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder)
				keyList.Add("SendConfiguration.AddressInfo.FtpServerMode.PortNo", oAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
				keyList.Add("SendConfiguration.AddressInfo.FtpServerMode.User", oAbbr.SendConfiguration.AddressInfo.FtpServerMode.User)
				keyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Password", oAbbr.SendConfiguration.AddressInfo.FtpServerMode.Password)
			Case "Ifax"
				keyList.Add("SendConfiguration.AddressInfo.IfaxMode.To", oAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
			Case "IPAddressFax"
				keyList.Add("SendConfiguration.AddressInfo.IPAddressFaxMode.Host", oAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
				keyList.Add("SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", oAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo)
			Case "Email"
				keyList.Add("SendConfiguration.AddressInfo.EmailMode.To", oAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
			Case "SipFax"
				keyList.Add("SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", oAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
			Case "Smb"
				keyList.Add("SendConfiguration.AddressInfo.SmbMode.Host", oAbbr.SendConfiguration.AddressInfo.SmbMode.Host)

			Case "IPFaxT38"
				keyList.Add("SendConfiguration.AddressInfo.IPFaxT38.LineSetting", oAbbr.SendConfiguration.AddressInfo.IPFaxT38.LineSetting)
				keyList.Add("SendConfiguration.AddressInfo.IPFaxT38.TransmissionMethod", oAbbr.SendConfiguration.AddressInfo.IPFaxT38.TransmissionMethod)
				keyList.Add("SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.IPAddressURI", oAbbr.SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.IPAddressURI)
				keyList.Add("SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.PortNumber", oAbbr.SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.PortNumber)
				keyList.Add("SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod.SipUserName", oAbbr.SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod.SipUserName)
				keyList.Add("SendConfiguration.AddressInfo.IPFaxT38.ConnectionMode", oAbbr.SendConfiguration.AddressInfo.IPFaxT38.ConnectionMode)
		End Select
		Return keyList
	End Function
	'check PKI Mode Device
	Private Function CheckPKIModeDevice(ByVal targetDeviceList As CDeviceList) As Boolean
		' Returns True at the first device in PKI mode. An empty device list gives False.
		For Each targetDevice As CDevice In targetDeviceList
			If targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
				Return True
			End If
		Next
		Return False
	End Function

End Class
End Namespace
