' Lists the program-key page names from the device's address data in a list view inside an MDI
' child view, and lets the user rename or delete them. On load, DispListView builds one row per
' page-name entry and stores each entry's list position in the row's Tag, which all later lookups
' read back. Mouse-up, key-up and double-click on the list all re-run SetButtonsEnabled, which
' keeps the form buttons, the context menu and the parent view's Edit menu in step. Delete and
' Edit change each entry's edit flag in place, using the original data in DeviceDataB02 to decide
' the new flag. They then redraw the changed rows and ask the parameter info to update the tree.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' Uses m_DeviceInfo and m_ParameterInfo from the base view, which the constructor passes up to
    ''' it; every lookup here goes through m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.
    ''' </summary>
    Public Class MfpPageNameSetting
        Inherits DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AbstractMfpView


#Region "Constant Definition"

        ''****************************
        ''* イメージリストインデックス
        ''****************************
        Private Const IMAGE_INDEX_REGISTED As Integer = 0

        ''' <summary>
        ''' GetImageIndex returns these indexes, so they must match the order of the icons in the
        ''' image list (imgState) that InitListView gives to the list view.
        ''' </summary>
        Private Const IMAGE_INDEX_DELETE As Integer = 1

        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2


#End Region

#Region "Member Definition"
        ''' <summary>
        ''' Created in myInit with the title from the parameter info; only the delete confirmation
        ''' uses it.
        ''' </summary>
        Private myMessageBox As CMessageBox

#End Region

#Region "Constractor"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 初期処理
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base constructor must run first so that m_ParameterInfo and m_DeviceInfo are set
            ' before myInit reads them.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' Runs after InitializeComponent because it works on designer controls such as
            ' lstTitle, ToolTip1 and EditContextMenu.
            myInit()

        End Sub

#End Region


#Region "whiteend"

#Region "Control Initialize"
        ''' <summary>
        ''' Sets up the message box, the shared control styling, the list view columns and the list
        ''' event handlers; the Load handler fills the rows later.
        ''' </summary>
        Private Sub myInit()

            ''Init MessageBox
            Me.myMessageBox = New DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

            ''Utilityメソッドコール
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' Gives the form's controls the shared edit context menu resources.
            CFormUtility.SetResourceContext(Me, EditContextMenu)

            ''ListViewの初期化
            InitListView()

            ''イベントハンドラの追加
            AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
            ' Mouse-up and key-up come after the list view changes its selection, so they are the
            ' points where the button state is recomputed.
            AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
            ' A double-click is treated as a request to edit the selected row.
            AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
        End Sub

#End Region



#Region "Function definition"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ListViewの初期化
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Sub InitListView()

            ' Applies the shared list style and attaches the context menu and the state image list
            ' before the columns are built.
            CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, imgState, True)

            ' Builds the columns from PageNameListColumn. DispListView and DispListViewItem walk
            ' the same column list, so the subitem order matches these columns.
            CSubjectContent.ResetListColumns(m_ParameterInfo.PageNameListColumn, lstTitle)

        End Sub

#End Region

#Region "Information Acquire,Seting Function Section"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Data取得
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Function GetItemData(ByVal objPageNameSetting As CProgramPageName, ByVal intItemNo As Integer) As String
            ' Maps an item number to a column's text: 0 gives the status text for the edit flag, 1
            ' the range of key numbers the page covers, 2 the page name, and any other number an
            ' empty string.
            Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(objPageNameSetting.EditFlag)
                Case 1
                    ' Pages are one-based, so page Index n covers keys (n-1)*perPage+1 through
                    ' n*perPage; for example, Index 3 with 10 keys per page gives 21 to 30.
                    Dim startKey As Integer
                    Dim endKey As Integer
                    ''現在のページ索引を取得
                    Dim intPageIndex As Integer = objPageNameSetting.Index
                    ''1ページ表示キー数を取得
                    Dim intProgramKeyPerPage As Integer = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramKeyPerPage
                    ''開始キーナンバーを設定
                    startKey = ((intPageIndex - 1) * intProgramKeyPerPage) + 1
                    ''終わりキーナンバーを設定
                    endKey = intProgramKeyPerPage * intPageIndex
                    ' The last page may be partial: with MaxValue 25, the range for Index 3 is
                    ' clamped from 21–30 to 21–25.
                    If endKey > CInt(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue) Then
                        ''最終ページのキーで終了キーナンバーを最大数にする
                        endKey = m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue
                    End If
                    ' PadLeft pads numbers under three digits with zeros and leaves longer ones as
                    ' they are, so 21 and 25 become "021 - 025".
                    Dim strKeyRange As String = startKey.ToString.PadLeft(3, "0"c) & " - " & endKey.ToString.PadLeft(3, "0"c)
                    ' A trailing space is appended, so the returned text is "021 - 025 ".
                    strKeyRange &= Space(1)
                    Return strKeyRange
                Case 2
                    Return objPageNameSetting.Name
                Case Else
                    Return ""
            End Select

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ImageIndexを返す
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Function GetImageIndex(ByVal objPageNameSetting As CProgramPageName) As Integer

            ''Objectの状態によりImageIndexを返す
            Dim blnEntry As Boolean = True
            ' This value stays in place when IsEntry matches neither inner case, so the no-entry
            ' icon is the fallback.
            Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY
            With objPageNameSetting
                ' NotRegistered shows the no-entry icon and Deleted the delete icon. Every other flag
                ' falls through to IsEntry: True gives the registered icon, False the no-entry
                ' icon.
                Select Case .EditFlag
                    Case CEnumDefine.EEditFlag.NotRegistered
                        intImageIndex = IMAGE_INDEX_NO_ENTRY

                    Case CEnumDefine.EEditFlag.Deleted
                        intImageIndex = IMAGE_INDEX_DELETE

                    Case Else
                        Select Case .IsEntry
                            Case False
                                intImageIndex = IMAGE_INDEX_NO_ENTRY

                            Case blnEntry
                                intImageIndex = IMAGE_INDEX_REGISTED

                            Case Else
                        End Select

                End Select
            End With

            Return intImageIndex

        End Function
#End Region

#Region "ListView Handler"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ListView表示
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub DispListView()
            ' Rebuilds every row from the working page-name list, selects the first row, and
            ' refreshes the button state.
            Dim Index As Integer

            ' The wait cursor stays until the rebuild and the button refresh finish, and is reset
            ' at the end of the method.
            Me.Cursor = Cursors.WaitCursor

            With lstTitle
                ' BeginUpdate holds off repainting while the rows are added; EndUpdate below
                ' repaints once.
                .BeginUpdate()

                .Items.Clear()
                ' With the sorter cleared, rows stay in the order of the page-name list.
                .ListViewItemSorter = Nothing

                For Each pageNameInfo As CProgramPageName In m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList
                    Dim objListViewItem As ListViewItem
                    ' The first column always shows item 0 (the status) whatever
                    ' PageNameListColumn(0) says; the row icon comes from the entry's edit flag
                    ' and IsEntry.
                    objListViewItem = .Items.Add(GetItemData(pageNameInfo, 0), GetImageIndex(pageNameInfo))
                    With objListViewItem
                        ' Columns from position 1 onward add a subitem only when visible, and each
                        ' uses its own ItemNo, so column order does not have to follow item
                        ' numbers.
                        For Index = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                            If m_ParameterInfo.PageNameListColumn(Index).ColumnVisible Then
                                .SubItems.Add(GetItemData(pageNameInfo, m_ParameterInfo.PageNameListColumn(Index).ItemNo))
                            End If
                        Next

                        ' The Tag holds the zero-based list position, so entry Index 1 maps to
                        ' position 0; GetObjectIndex reads it back for every later lookup.
                        .Tag = CInt(pageNameInfo.Index) - 1
                    End With
                Next

                .EndUpdate()

                ' Clear has removed every selection, so whenever the list has rows the first one
                ' becomes selected, giving the Edit and Delete buttons a target.
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If

            End With

            ' Called after the default selection is made, so the buttons reflect it.
            SetButtonsEnabled()

            Me.Cursor = Cursors.Default

        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ListView項目更新
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            ' Rewrites the icon and texts of an existing row in place, without rebuilding the
            ' list; the row must already have one subitem per visible column, as DispListView
            ' creates them.
            Dim intIndex As Integer
            Dim intColumnIndex As Integer

            ' Finds the row's entry through the position stored in its Tag.
            Dim objPageName As CProgramPageName = Me.GetObject(GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = GetImageIndex(objPageName)
                With .SubItems
                    intColumnIndex = 0
                    .Item(intColumnIndex).Text = GetItemData(objPageName, 0)

                    For intIndex = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                        If m_ParameterInfo.PageNameListColumn(intIndex).ColumnVisible Then
                            ' The subitem position advances only for visible columns, so hidden
                            ' columns leave no gaps; two visible columns after position 0 fill
                            ' subitems 1 and 2.
                            intColumnIndex = intColumnIndex + 1
                            .Item(intColumnIndex).Text = GetItemData(objPageName, m_ParameterInfo.PageNameListColumn(intIndex).ItemNo)
                        End If
                    Next
                End With
            End With

        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクト配列
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramPageName
            Get
                ' Reads and writes the working page-name list by its zero-based position, which is
                ' the value stored in row Tags.
                Return m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(intObjectIndex)
            End Get
            Set(ByVal vntNewValue As CProgramPageName)
                m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(intObjectIndex) = vntNewValue
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <param name="intListViewItem">ListViewItem</param>
        ''' <summary>
        ''' ListViewItemに関連付けられているobject indexを返す
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            ' Tag is an Object and is returned as an Integer through implicit conversion;
            ' DispListView sets it on every row.
            Return intListViewItem.Tag
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <param name="intSelectedIndex">Selected index</param>
        ''' <summary>
        ''' 現在選択されているオブジェクトを返す
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramPageName
            ' Returns Nothing when nothing is selected, because SelectedObjectIndex then returns
            ' -1.
            Dim intObjectIndex As Integer
            intObjectIndex = SelectedObjectIndex(intSelectedIndex)
            If intObjectIndex < 0 Then
                Return Nothing
            Else
                Return Me.GetObject(intObjectIndex)
            End If
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <param name="intSelectedIndex">Selected index</param>
        ''' <summary>
        ''' 現在選択されているオブジェクトのインデックスを返す
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            With lstTitle
                ' The argument is a position within the selected rows, not within the whole list;
                ' -1 signals an empty selection.
                If .SelectedItems.Count = 0 Then
                    Return -1
                Else
                    Return GetObjectIndex(.SelectedItems(intSelectedIndex))
                End If
            End With
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Window Loadイベント
        ''' </summary>
        ''' <param name="sender">object</param>
        ''' <param name="e">EventArgs</param>
        ''' -----------------------------------------------------------------------------
        Private Sub MfpPageNameSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The list is filled only on Load; after that, edits update single rows through
            ' DispListViewItem.
            DispListView()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Button EnabledSet
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub SetButtonsEnabled()
            ' No selection disables both actions; one selected row enables Edit, and Delete only
            ' if its entry IsExist; several selected rows disable Edit and enable Delete if any
            ' selected entry IsEntry.
            Select Case lstTitle.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    Exit Sub

                Case 1
                    Dim objDomain As CProgramPageName
                    ' The count is 1 here, so SelectedObject(0) returns an entry and not Nothing.
                    objDomain = SelectedObject(0)
                    SetEnabledEditButton(True)
                    If objDomain.IsExist Then
                        SetEnabledDeleteButton(True)
                    Else
                        SetEnabledDeleteButton(False)
                    End If
                    Exit Sub

                Case Else
                    SetEnabledEditButton(False)
                    Me.SetEnabledDeleteButton(Me.isEnableDeleteButton())
                    Exit Sub
            End Select

        End Sub

        ''' <summary>
        ''' Editボタンの有効設定
        ''' </summary>
        ''' <param name="blnEnabled">有効な場合Trueを設定</param>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            ' Three controls stay in step: the form button, the context menu item, and the Modify
            ' item on the parent device view's Edit menu.
            Me.btnEdit_AcsD.Enabled = blnEnabled

            Me.ctmEdit.Enabled = blnEnabled

            Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

        End Sub

        ''' <summary>
        ''' deleteボタンの有効設定
        ''' </summary>
        ''' <param name="bEnabled">有効な場合Trueを設定</param>
        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            ' Like the edit setter, this updates the form button, the context menu item and the
            ' parent view's Remove menu item together.
            Me.btnDelete_Acs.Enabled = bEnabled

            Me.ctmDelete.Enabled = bEnabled

            Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Index未指定時の割り当てのために、DoubleClick時にもイベントを発生させる
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Sub lstTitle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' PerformClick raises Click only when the button can be selected, so a double-click
            ' does nothing while Edit is disabled; the button state is then recomputed.
            Me.btnEdit_AcsD.PerformClick()
            Me.SetButtonsEnabled()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ListView KeyUp
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' Recomputes the button state after arrow-key selection changes.
            SetButtonsEnabled()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ListView MouseUp
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            ' Recomputes the button state after a click changes the selection.
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' Editメニュークリック
        ''' </summary>
        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' Goes through the button, so the menu and the button share one handler and one
            ' enabled state.
            btnEdit_AcsD.PerformClick()
        End Sub

        ''' <summary>
        ''' Deletメニュークリック
        ''' </summary>
        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            ' Goes through the button, so the menu and the button share one handler and one
            ' enabled state.
            btnDelete_Acs.PerformClick()
        End Sub

#End Region

#Region "Button Session Handler"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ACS Delete Button Click Event
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
            ' Asks for confirmation, then marks each selected entry by its current flag, resets
            ' it, and redraws its row.
            Dim i As Integer = 0

            ''削除ＯＫの場合
            If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                ' i indexes the selected rows, both to find the entry through SelectedObject and
                ' to pick the row to redraw.
                For i = 0 To Me.lstTitle.SelectedItems.Count - 1

                    Dim pageName As CProgramPageName = SelectedObject(i)
                    ' Registered and Modified become Deleted. Appended, OnError and
                    ' OnErrorDuplicate fall back to NotRegistered. NotRegistered and Deleted keep their flag.
                    Select Case pageName.EditFlag
                        Case CEnumDefine.EEditFlag.Modified,
                             CEnumDefine.EEditFlag.Registered
                            pageName.EditFlag = CEnumDefine.EEditFlag.Deleted

                        Case CEnumDefine.EEditFlag.Appended
                            pageName.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                        Case CEnumDefine.EEditFlag.OnError,
                             CEnumDefine.EEditFlag.OnErrorDuplicate
                            pageName.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    End Select

                    ' SetDefault(False) runs for every selected entry after its flag is updated,
                    ' whatever that flag was.
                    pageName.SetDefault(False)
                    ' The row is redrawn so its icon and status text show the new flag.
                    Me.DispListViewItem(Me.lstTitle.SelectedItems(i))

                Next

                ' Button state is recomputed after the loop because IsExist and IsEntry may have
                ' changed.
                SetButtonsEnabled()
                lstTitle.Focus()
                ' The tree is updated once after all selected rows are processed.
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If


        End Sub

        ''' <summary>
        ''' Reads the entry at the same position from DeviceDataB02, the original data that edits
        ''' are compared against.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramPageName
            Return m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(intIndex)
        End Function

        ''' <summary>
        ''' PageName Edit Button Click Event
        ''' </summary>
        ''' <param name="sender">sender</param>
        ''' <param name="e">EventArgs</param>
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            ''プログラム宛先ページ名編集
            Dim frmAddress As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address.SubjectContext.FPageNameEdit
            ' The editor gets the parameter info, the device and the page-name validator name.
            frmAddress = New DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address.SubjectContext.FPageNameEdit(Me.m_ParameterInfo,
                                                                                                                              Me.m_DeviceInfo,
                                                                                                                              Validater.DefAddress_PageName.Name)
            ' Edit is enabled only for a single selection, so the first selected row is the one
            ' being edited.
            Dim intSelectedObjectIndex As Integer = SelectedObjectIndex(0)
            Dim intEditFlag As CEnumDefine.EEditFlag
            With frmAddress
                .EditIndex = intSelectedObjectIndex
                ' The editor receives the working list through Copy; the result is read back from
                ' EditPageName only when the dialog returns OK.
                .EditPageName = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Copy()
                ' PageLenge gets the key range text of the edited page, for example "021 - 025 ".
                .PageLenge = GetItemData(m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intSelectedObjectIndex), 1)
                .OriginalPageName = m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Copy
                If (.ShowDialog = DialogResult.OK) Then

                    With Me.GetObject(intSelectedObjectIndex)
                        intEditFlag = Me.GetOriginalInfo(intSelectedObjectIndex).EditFlag
                        ' If the new name equals the original one, the flag goes back to the
                        ' original flag; for example, a Registered entry renamed and then renamed
                        ' back returns to Registered instead of staying Modified.
                        If (frmAddress.EditPageName(intSelectedObjectIndex).Name.Equals(Me.GetOriginalInfo(intSelectedObjectIndex).Name)) Then
                            ''元データと比べ変更がない場合、元の状態に戻す
                            .EditFlag = intEditFlag
                        Else
                            ' Original flags other than Registered and NotRegistered leave the current flag
                            ' unchanged.
                            Select Case intEditFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    ''元データが登録済みの場合
                                    .EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    ''元データが未登録の場合
                                    .EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If
                        ' Name and IsEntry are set whichever flag path was taken, so every
                        ' accepted edit marks the entry as an entry.
                        .Name = frmAddress.EditPageName(intSelectedObjectIndex).Name
                        .IsEntry = True
                    End With

                    ' Only the edited row is redrawn; the rest of the list is unchanged.
                    Me.DispListViewItem(Me.lstTitle.SelectedItems(0))

                End If
            End With
            SetButtonsEnabled()
            ' Forms shown with ShowDialog are not disposed when closed, so the editor is disposed
            ' here.
            frmAddress.Dispose()
            frmAddress = Nothing

            lstTitle.Focus()
            ' The tree is updated after the dialog closes, whether it returned OK or not.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

        ''' <summary>
        ''' Returns True as soon as one selected row's entry has IsEntry set, and False when none
        ''' does or nothing is selected.
        ''' </summary>
        Private Function isEnableDeleteButton() As Boolean

            For i As Integer = 0 To lstTitle.SelectedItems.Count - 1

                ' Each selected row's entry is looked up by the row's position in the list view.
                If Me.GetObject(lstTitle.SelectedItems(i).Index).IsEntry Then

                    Return True
                End If
            Next

            Return False
        End Function

#End Region


#End Region

    End Class

End Namespace
