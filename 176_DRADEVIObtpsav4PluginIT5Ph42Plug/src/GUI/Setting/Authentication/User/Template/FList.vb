' Dialog that lists the user authentication templates held by the device view and lets the user
' pick one. After OK, SelectedTemplate and SelectedTemplateV50 hold copies of the chosen entry and
' DialogResult is OK. The constructor sets the form style and builds the list columns. Load then
' fills one row per V50 template, converting each template's user setting so it can be shown, and
' the list selection decides whether OK is enabled. A row's tag holds its zero-based position, and
' that position indexes both template lists. A radio button can lock the list on the template
' flagged as default.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV613
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Namespace GUI.Setting.Authentication.User.Template
	Public Class FList

		'----------------------------------------------------------------------------
		'	enum definition
		'----------------------------------------------------------------------------
		'list subitem id
		Private Const SUBITEM_NUMBER As Integer = 0
		Private Const SUBITEM_NAME As Integer = 1
		Private Const SUBITEM_PRINT_ENABLED As Integer = 2
		Private Const SUBITEM_LIMIT_MANAGE As Integer = 3

		'----------------------------------------------------------------------------
		'	private member variables
		'----------------------------------------------------------------------------
		Private myParameterInfo As CParameterInfo
		Private myDeviceInfo As CDevice
		Private myMessageBox As CMessageBox
		Private myListColumnCollection As CListView.CListColumnCollection

		Private myTemplateV50 As CUserSettingTemplateV50
		Private myTemplate As CUserSettingTemplate

		Private LIMIT_MANAGE_TOTAL As String
		Private LIMIT_MANAGE_BW_COLOR As String
		Private LIMIT_MANAGE_COLOR As String
		Private LIMIT_MANAGE_BW As String
		Private LIMIT_MANAGE_NOTHING As String

		''' <summary>
		''' Zero-based row of the template flagged IsDefault, set by DispList. A value of -1 means
		''' no default was found, and setDefaultTemplate then does nothing.
		''' </summary>
		Private myDefaultTemplate As Integer = -1

		'----------------------------------------------------------------------
		'	constructor
		'----------------------------------------------------------------------
		Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice, ByVal _VisibleCancelButton As Boolean)
			Call MyBase.New()

			'Windows フォーム デザイナでは、この呼び出しが必要です。
			Call InitializeComponent()

			Call myInit(_ParameterInfo, _DeviceInfo, _VisibleCancelButton)
		End Sub

		'----------------------------------------------------------------------------
		'	ui paths
		'----------------------------------------------------------------------------
		Public ReadOnly Property SelectedTemplate As CUserSettingTemplate
			Get
				Return myTemplate
			End Get
		End Property
		Public ReadOnly Property SelectedTemplateV50 As CUserSettingTemplateV50
			Get
				Return myTemplateV50
			End Get
		End Property

		'----------------------------------------------------------------------------
		'	initializing component
		'----------------------------------------------------------------------------
		Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice, ByVal _VisibleCancelButton As Boolean)
			myParameterInfo = _ParameterInfo
			myDeviceInfo = _DeviceInfo
			myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

			' Both stay Nothing until OK is pressed, so after Cancel the SelectedTemplate
			' properties return Nothing.
			myTemplate = Nothing
			myTemplateV50 = Nothing

			Call CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ttlSelectAuthMode, hlpSelectAuthMode, myParameterInfo.HelpFolderPath, True, False, True)

			'一覧初期化
			Call InitListView()

			LIMIT_MANAGE_TOTAL = ""
			LIMIT_MANAGE_BW_COLOR = ""
			LIMIT_MANAGE_COLOR = ""
			LIMIT_MANAGE_BW = ""
			LIMIT_MANAGE_NOTHING = ""

			' When Cancel is hidden, OK moves to the place Cancel had and the title-bar control
			' box is removed as well.
			If Not (_VisibleCancelButton = True) Then
				btnOK.Left = btnCancel.Left
				btnCancel.Visible = False
				Me.ControlBox = False
			End If
		End Sub

		Private Sub InitListView()
			'一覧の初期化
			Call CreateListColumns()
			Call CFormUtility.SetListViewStyle(lstAuthTemplate, Nothing, Nothing, False)
			' ListView.Clear removes columns as well as items, and the columns are then re-added
			' from the collection. CreateListColumns must therefore have run first, or the loop
			' would walk a Nothing collection.
			Call ResetListColumns()
		End Sub

		Private Sub CreateListColumns()
			myListColumnCollection = New CListView.CListColumnCollection()
			With myListColumnCollection
				.Add(New CListView.CListColumn(SUBITEM_NUMBER, _
											   CResource.GetResource("ListColumn_No", "", ""), _
											   40, _
											   HorizontalAlignment.Center, _
											   True))
				.Add(New CListView.CListColumn(SUBITEM_NAME, _
											   CResource.GetResource("ListColumn_TemplateName", "", ""), _
											   -2, _
											   HorizontalAlignment.Left, _
											   True))
				.Add(New CListView.CListColumn(SUBITEM_PRINT_ENABLED, _
											   CResource.GetResource("ListColumn_FunctionSetting2", "", ""), _
											   170, _
											   HorizontalAlignment.Left, _
											   True))
				.Add(New CListView.CListColumn(SUBITEM_LIMIT_MANAGE, _
											   CResource.GetResource("ListColumn_LimitOn", "", ""), _
											   170, _
											   HorizontalAlignment.Left, _
											   True))
			End With
		End Sub
		Private Sub ResetListColumns()
			With lstAuthTemplate
				.Clear()
				Dim objColumn As CListView.CListColumn
				For Each objColumn In myListColumnCollection
					objColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

		'=============================================================================
		'ボタン押下
		'=============================================================================
		'ＯＫボタン押下
		Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
			Dim iIndex As Integer
			' DispList stores the tag as the row's zero-based position in string form, and CType
			' turns it back into an Integer. SetEnabledButtons enables OK only while a row is
			' selected.
			iIndex = CType(lstAuthTemplate.SelectedItems(0).Tag, Integer)
			' The same index reads UserTemplateList and UserTemplateListV50, so entry n of one
			' list has to match entry n of the other. A copy of each is kept, so the caller can
			' use either form of the chosen template.
			myTemplate = myParameterInfo.FDeviceView.GetTemplate.UserTemplateList(iIndex).Copy
			myTemplateV50 = myParameterInfo.FDeviceView.GetTemplate.UserTemplateListV50(iIndex).Copy

			' Setting DialogResult closes the dialog when it is shown modally.
			Me.DialogResult = DialogResult.OK
		End Sub

		Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
			Me.DialogResult = DialogResult.Cancel
		End Sub

		'一覧の初期表示
		Private Sub FList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
			Call DispList()
		End Sub

		'一覧の表示
		Private Sub DispList()
			Dim iIndex As Integer
			Dim key As String
			Dim iDefaultIndex As Integer = -1
			Dim authSetting As CAuthUserSetting = Nothing

			Dim appOption = CParameterInfo.GetAppOption()
			Dim bIsMono As Boolean = myDeviceInfo.IsMonoMachine

			iIndex = 0
			With lstAuthTemplate
				.BeginUpdate()
				.Items.Clear()
				.ListViewItemSorter = Nothing

				' If the device view holds no V50 list, the list stays empty, no row gets selected
				' and OK stays disabled.
				If Not (myParameterInfo.FDeviceView.GetTemplate.UserTemplateListV50 Is Nothing) Then
					For Each template As CUserSettingTemplateV50 In myParameterInfo.FDeviceView.GetTemplate.UserTemplateListV50
						' The shown number is one-based, with a trailing * for the default. For
						' example, a default template in third position shows "3*" while its Tag
						' is "2".
						key = (iIndex + 1).ToString
						If (template.IsDefault) Then
							key = key & "*"
							' If several templates are flagged default, the last one in the list
							' is the one recorded.
							iDefaultIndex = iIndex
						End If
						With .Items.Add(key)
							' authSetting starts as Nothing and is read after this call as the
							' converted setting for this row, so the print and limit columns below
							' depend on the conversion filling it.
							DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CUser.ConvertAuthUserSetting(template.Template.AuthUserSetting, authSetting, appOption, bIsMono)
							.SubItems.Add(template.TemplateName)

							.SubItems.Add(myParameterInfo.GetUserPrintEnabled(authSetting))

							.SubItems.Add(myParameterInfo.GetLimitManage(authSetting.TotalPrint, _
																		 authSetting.ColorPrint, _
																		 authSetting.BwPrint))

							' The tag records the position in the source list, which stays valid
							' after the user re-sorts the rows on screen.
							.Tag = iIndex.ToString
							iIndex += 1
						End With
					Next
				End If
				.EndUpdate()

				' The default row is selected only after EndUpdate. SetEnabledButtons runs
				' afterwards either way, so OK matches the selection whether or not a default row
				' was found.
				If (iDefaultIndex <> -1) Then
					.Items(iDefaultIndex).Selected = True 'For default display
					myDefaultTemplate = iDefaultIndex
				End If


			End With

			Call SetEnabledButtons()
		End Sub

		''' <summary>
		''' This enable rule lets btnOK_Click read SelectedItems(0) without checking the count
		''' itself.
		''' </summary>
		Private Sub SetEnabledButtons()
			If (lstAuthTemplate.SelectedItems.Count = 0) Then
				btnOK.Enabled = False
			Else
				btnOK.Enabled = True
			End If
		End Sub

		Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.SelectedIndexChanged
			Call SetEnabledButtons()
		End Sub

		Private Sub lstAuthTemplate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.DoubleClick
			' A double-click goes through the OK button, so the same enable rule and the same copy
			' logic apply.
			btnOK.PerformClick()
		End Sub

		Private Sub FList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
			' Alt+F4 is treated as a press of Cancel, which sets DialogResult to Cancel.
			If (e.Alt = True) Then
				If (e.KeyCode = System.Windows.Forms.Keys.F4) Then
					btnCancel.PerformClick()
				End If
			End If
		End Sub

		'[EventHandler]user press help link
		Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
			Call CFormUtility.DoShowHelp(Me, hlpSelectAuthMode)
		End Sub


		Private Sub SetTemplateListEnable(ByVal bEnable As Boolean)
			lstAuthTemplate.Enabled = bEnable
		End Sub

		Private Sub rdoUseDefault_CheckedChanged( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) Handles rdoUseDefault.CheckedChanged

			' While the default option is checked, the default row is selected first and the list
			' is then disabled, so the choice can't be changed by hand. Unchecking the option
			' enables the list again and keeps the current selection.
			If rdoUseDefault.Checked Then
				Call setDefaultTemplate()
				Call SetTemplateListEnable(False)
			Else
				Call SetTemplateListEnable(True)
			End If
		End Sub
		Private Sub setDefaultTemplate()
			' There is nothing to select when DispList found no default template.
			If myDefaultTemplate = -1 Then Return
			With lstAuthTemplate
				If .Items.Count < myDefaultTemplate Then Return
				' Selected is set only when the row isn't already selected, so an already selected
				' default row raises no extra selection change.
				If Not .Items(myDefaultTemplate).Selected Then .Items(myDefaultTemplate).Selected = True
			End With
		End Sub

	End Class
End Namespace
