' Lists a device's program page names in a list view, with a status icon, the range of program
' keys each page covers and the page name, and lets the user edit or delete entries. All reads and
' writes go to the page list in m_DeviceInfo.DeviceData, and the matching list in DeviceDataB02
' serves as the baseline that edit flags are compared with. Each row's Tag holds the zero-based
' list position, which GetObjectIndex, SelectedObject and the edit and delete handlers use to find
' the page object. After any list, selection or data change, SetButtonsEnabled is called so the
' panel buttons, context menu items and main-window menu items stay in step.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace GUI.MdiChild.AddressSetting
    Partial Public Class MfpPageNameSetting
        Inherits AbstractMfpView

        ''' <summary>
        ''' Positions in the imgState image list that InitListView attaches to lstTitle;
        ''' GetImageIndex chooses among these three.
        ''' </summary>
        Private Const IMAGE_INDEX_REGISTED As Integer = 0   '登録済
        Private Const IMAGE_INDEX_DELETE As Integer = 1     '削除予定
        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2   '未登録

        ''' <summary>
        ''' Built in myInit with the parameter's title and used for the delete confirmation prompt.
        ''' </summary>
        Private myMessageBox As CMessageBox = Nothing

        ''' <summary>
        ''' The base constructor stores the device and parameter objects, and InitializeComponent
        ''' must run before myInit because myInit styles and wires the designer-created controls.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV62.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            InitializeComponent()
            myInit()
        End Sub

        ''' <summary>
        ''' The list handlers are attached here with AddHandler rather than by Handles clauses, so
        ''' they exist only after this method has run.
        ''' </summary>
        Private Sub myInit()
            Me.myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

            ' フォームに定型処理をセット
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' コンテキストメニューをセット
            CFormUtility.SetResourceContext(Me, Me.EditContextMenu)
            ' リストの初期設定
            InitListView()

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' コントロールのイベント設定
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' リスト：マウスボタンクリック時、ボタンの制御をセットする
            AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
            ' リスト：キーUP時、ボタンの制御をセットする
            AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
            ' リスト：ダブルクリック時に、編集ボタンのクリックイベントを実行する
            AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
        End Sub

        ' リストビュー初期設定
        Private Sub InitListView()
            ' リストビューに定型処理をセット
            CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, Me.imgState, True)
            ' カラムをセット
            CSubjectContent.ResetListColumns(m_ParameterInfo.PageNameListColumn, lstTitle)
        End Sub

        ''' <summary>
        ''' intItemNo picks the content for one cell: 0 is the status text from EditFlag, 1 is the
        ''' key range, 2 is the page name and any other number gives an empty string; the column
        ''' setting's ItemNo values are passed in here.
        ''' </summary>
        Private Function GetItemData(ByVal objPageNameSetting As DataObjectV62.Device.Address.Parameter.CProgramPageName, ByVal intItemNo As Integer) As String

            ' 内容
            Select Case intItemNo
                Case 0
                    ' 状態
                    Return m_ParameterInfo.GetStatusMessage(objPageNameSetting.EditFlag)

                Case 1
                    '＜頁＞
                    Dim index_start As Integer
                    Dim index_end As Integer
                    Dim page_index As Integer = objPageNameSetting.Index()
                    Dim pagekey As Integer = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramKeyPerPage
                    ' Index is 1-based. With page_index 2 and ProgramKeyPerPage 10, the range is
                    ' 11 to 20.
                    index_start = (page_index - 1) * pagekey + 1
                    index_end = pagekey * page_index
                    ' The last page may hold fewer keys; with a maximum of 15, the range 11 to 20
                    ' becomes 11 to 15.
                    If index_end > CInt(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue) Then
                        index_end = m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue
                    End If
                    ' Each number is zero-padded to at least three digits, so the example gives
                    ' "011 - 015" followed by one trailing space; numbers of more than three
                    ' digits are not cut.
                    Dim RetStr As String = index_start.ToString.PadLeft(3, "0"c) + " - " + index_end.ToString.PadLeft(3, "0"c)
                    RetStr &= Space(1)

                    Return RetStr

                Case 2
                    ' ページ名称
                    Return objPageNameSetting.Name()
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' NotRegistered and Deleted flags decide the icon directly; for any other flag, IsEntry
        ''' chooses between the registered and not-registered icons.
        ''' </summary>
        Private Function GetImageIndex(ByVal objPageNameSetting As DataObjectV62.Device.Address.Parameter.CProgramPageName) As Integer
            Select Case objPageNameSetting.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ' 未登録
                    Return IMAGE_INDEX_NO_ENTRY
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' 削除予定
                    Return IMAGE_INDEX_DELETE
                Case Else
                    Select Case objPageNameSetting.IsEntry
                        Case False
                            ' 未登録
                            Return IMAGE_INDEX_NO_ENTRY
                        Case True
                            ' 登録済
                            Return IMAGE_INDEX_REGISTED
                    End Select
            End Select
            Return IMAGE_INDEX_NO_ENTRY
        End Function

        '' リスト表示
        Public Sub DispListView()
            ' The wait cursor stays until the rows are rebuilt and the buttons are reset.
            Me.Cursor = Cursors.WaitCursor

            ' リストビューを取得し画面更新を開始する。
            With Me.lstTitle
                ' リストビュー画面停止開始
                .BeginUpdate()
                ' リストビュー内容クリア
                .Items.Clear()
                ' リストビューのソート用プロパティをクリア
                .ListViewItemSorter = Nothing

                ' The sorter is cleared above, so rows appear in the same order as
                ' ProgramPageNameList.
                For Each objProgramPageName As DataObjectV62.Device.Address.Parameter.CProgramPageName In m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList
                    ' The first cell always shows status, whatever the column setting says;
                    ' visible columns from position 1 onward become sub-items, and the Tag set
                    ' below is Index minus one, which later serves as the list position.
                    With .Items.Add(Me.GetItemData(objProgramPageName, 0), GetImageIndex(objProgramPageName))
                        ' コラム数
                        For intColumnIndex As Integer = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                            ' 表示項目のみ
                            If (m_ParameterInfo.PageNameListColumn.Item(intColumnIndex).ColumnVisible = True) Then
                                ' 行内容
                                .SubItems.Add(Me.GetItemData(objProgramPageName, m_ParameterInfo.PageNameListColumn.Item(intColumnIndex).ItemNo))
                            End If
                        Next
                        ' 仮想プロパティ
                        .Tag = CInt(objProgramPageName.Index) - 1
                    End With
                Next
                ' リストビュー画面停止除去
                .EndUpdate()

                ' 何も選択していない
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    ' 一番目を選択する
                    .Items.Item(0).Selected = True
                End If

            End With

            ' ボタン制御を行う
            Me.SetButtonsEnabled()

            Me.Cursor = Cursors.Default

        End Sub

        '' リストの行を更新
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            ' The row is mapped back to its page object through the Tag, so this works even if the
            ' row's display position changes.
            Dim objPageNameSetting As DataObjectV62.Device.Address.Parameter.CProgramPageName = Me.GetObject(Me.GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = GetImageIndex(objPageNameSetting)
                With .SubItems
                    ' intViewIndex counts only visible columns, so the sub-items found here match
                    ' those DispListView created, as long as the column setting has not changed in
                    ' between.
                    Dim intViewIndex As Integer = 0
                    .Item(intViewIndex).Text = Me.GetItemData(objPageNameSetting, 0)
                    ' コラム数
                    For intColumnIndex As Integer = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                        ' 表示項目のみ
                        If (m_ParameterInfo.PageNameListColumn.Item(intColumnIndex).ColumnVisible = True) Then
                            intViewIndex += 1
                            ' 行内容
                            .Item(intViewIndex).Text = Me.GetItemData(objPageNameSetting, m_ParameterInfo.PageNameListColumn.Item(intColumnIndex).ItemNo)
                        End If
                    Next
                End With
            End With
        End Sub

        ''' <summary>
        ''' A parameterised property over the live DeviceData list; the index is a zero-based
        ''' position as stored in a row's Tag.
        ''' </summary>
        Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV62.Device.Address.Parameter.CProgramPageName
            Get
                Return m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(intObjectIndex)
            End Get
            Set(ByVal Value As DataObjectV62.Device.Address.Parameter.CProgramPageName)
                m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(intObjectIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads back the position that DispListView stored in the row's Tag.
        ''' </summary>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            Return CInt(intListViewItem.Tag)
        End Function

        ''' <summary>
        ''' Returns Nothing when nothing is selected; intSelectedIndex must be below the
        ''' selected-item count.
        ''' </summary>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV62.Device.Address.Parameter.CProgramPageName
            Dim intSelected As Integer = SelectedObjectIndex(intSelectedIndex)
            If intSelected < 0 Then
                Return Nothing
            End If
            Return GetObject(intSelected)
        End Function

        ''' <summary>
        ''' -1 signals an empty selection, and callers must check for it before indexing the list.
        ''' </summary>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            If Me.lstTitle.SelectedItems.Count = 0 Then
                Return -1
            End If
            Return Me.GetObjectIndex(Me.lstTitle.SelectedItems.Item(intSelectedIndex))
        End Function

        ''' <summary>
        ''' The list is first filled on Load, after the constructor has set up the columns and
        ''' styles.
        ''' </summary>
        Private Sub MfpPageNameSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'リスト表示
            DispListView()
        End Sub

#Region "ボタン制御###"
        ''' <summary>
        ''' ボタン類制御
        ''' </summary>
        Public Sub SetButtonsEnabled()

            ' ボタン制御
            Select Case Me.lstTitle.SelectedItems.Count()
                ' With nothing selected, neither edit nor delete can run.
                Case 0
                    Me.SetEnabledEditButton(False)      ' 編集
                    Me.SetEnabledDeleteButton(False)    ' 削除     
                ' One selection allows editing, and deleting only when the selected page's IsExist
                ' is set.
                Case 1
                    Dim objSelected As DataObjectV62.Device.Address.Parameter.CProgramPageName = Me.SelectedObject(0)
                    Me.SetEnabledEditButton(True)       ' 編集
                    ' 設定済
                    If objSelected.IsExist Then
                        Me.SetEnabledDeleteButton(True)     ' 削除
                    Else
                        Me.SetEnabledDeleteButton(False)    ' 削除
                    End If

                ' Several selections block editing, which works on one page at a time; delete
                ' depends on isEnableDeleteButton.
                Case Else
                    Me.SetEnabledEditButton(False)      ' 編集
                    Me.SetEnabledDeleteButton(Me.isEnableDeleteButton)    ' 削除 
            End Select

        End Sub

        ''' <summary>
        ''' One flag drives all three edit entry points: panel button, context menu item and the
        ''' main window's menu item.
        ''' </summary>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            '' 編集
            Me.btnEdit_AcsD.Enabled = blnEnabled                        ' 操作パネル
            Me.ctmEdit.Enabled = blnEnabled                             ' コンテキスト
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled  ' メニュー
        End Sub

        ''' <summary>
        ''' Same pattern as SetEnabledEditButton, for the three delete entry points.
        ''' </summary>
        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            '' 削除
            Me.btnDelete_Acs.Enabled = bEnabled                         ' 操作パネル
            Me.ctmDelete.Enabled = bEnabled                             ' コンテキスト
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled    ' メニュー
        End Sub

#End Region

#Region "リストイベント###"
        ' ダブルクリック：編集ボタンのクリックイベントを実行する
        Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' PerformClick raises Click only when the button is enabled, so a double-click follows
            ' the same rules as the edit button.
            Me.btnEdit_AcsD.PerformClick()
            '' ボタン制御を行う
            Me.SetButtonsEnabled()
        End Sub

        ' キー押下後
        Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            '' ボタン制御を行う
            Me.SetButtonsEnabled()
        End Sub
        ' マウスクリック
        Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            '' ボタン制御を行う
            Me.SetButtonsEnabled()
        End Sub

#End Region

#Region "ボタンイベント###"

        ''' <summary>
        ''' メニュー[編集]クリックイベント
        ''' </summary>
        ''' <param name="sender">イベントの発生源</param>
        ''' <param name="e">イベント</param>
        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' Goes through the panel button so that the button's enabled state also governs the
            ' context menu route.
            Me.btnEdit_AcsD.PerformClick()
        End Sub

        ''' <summary>
        ''' メニュー[消去]クリックイベント
        ''' </summary>
        ''' <param name="sender">イベントの発生源</param>
        ''' <param name="e">イベント</param>
        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            ' 一覧の指定位置の宛先情報を消去する
            Me.btnDelete_Acs.PerformClick()
        End Sub

        ''' <summary>
        ''' After a Yes answer, each selected page gets its delete flag and default values, its row
        ''' is redrawn, and then the buttons and the tree are refreshed.
        ''' </summary>
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            ' A message key looked up by CMessageBox, not the text shown.
            Const ICP_SOAP_MSG_NO_DESTINATION As String = "Message_DeleteAddressItem"

            ' 一覧の指定位置の宛先情報を消去する
            Dim result As DialogResult = Me.myMessageBox.ShowYesNoMsg(ICP_SOAP_MSG_NO_DESTINATION)

            ' Any answer other than Yes leaves all data and rows unchanged.
            If result = DialogResult.Yes Then

                ' The loop walks the current selection by position, and the selection is not
                ' changed inside the loop.
                For intCounter As Integer = 0 To Me.lstTitle.SelectedItems.Count - 1
                    Dim objProgramPageName As DataObjectV62.Device.Address.Parameter.CProgramPageName = Me.SelectedObject(intCounter)
                    ' Flags not listed here, such as NotRegistered or Deleted, stay as they are.
                    Select Case objProgramPageName.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Registered
                            objProgramPageName.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' An added page becomes NotRegistered, which GetImageIndex shows as not
                        ' registered. A registered or modified page becomes Deleted.
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            objProgramPageName.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.OnError
                            objProgramPageName.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                    ' Runs for every selected page, whatever its flag.
                    objProgramPageName.SetDefault(False)
                    ' Redraws only this row, so the icon and status text show the new flag at
                    ' once.
                    Me.DispListViewItem(Me.lstTitle.SelectedItems.Item(intCounter))
                Next

                ' ボタン制御を行う
                Me.SetButtonsEnabled()
                Me.lstTitle.Focus()
                ' Updates the tree view for this device after the change.
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

            End If
        End Sub

        ''' <summary>
        ''' Reads the baseline copy from DeviceDataB02 at the same position as the working list,
        ''' which btnEdit_AcsD_Click compares against.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV62.Device.Address.Parameter.CProgramPageName
            ' 一覧の指定位置の宛先情報を変更する
            Return m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(intIndex)
        End Function

        ''' <summary>
        ''' Opens the page name dialog on copies of the lists; only on OK is the chosen name written
        ''' into the live page and its flag adjusted.
        ''' </summary>
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            ' 一覧の指定位置の宛先情報を変更する
            Dim objDialog As GUI.Setting.Address.SubjectContext.FPageNameEdit = New GUI.Setting.Address.SubjectContext.FPageNameEdit(m_ParameterInfo, m_DeviceInfo, Validater.DefAddress_PageName.Name)
            With objDialog
                ' Assumes a selection exists; the edit button is enabled only when exactly one row
                ' is selected.
                Dim intIndex As Integer = Me.SelectedObjectIndex(0)
                Dim oldEditFlag As Device.Common.CEnumDefine.EEditFlag

                .EditIndex = intIndex
                ' The dialog gets a copy, so its edits do not reach the live list unless OK is
                ' pressed.
                .EditPageName = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Copy
                '計算プログラム関数の所属元を計算し編集ページ名ダイアログに渡す
                .PageLenge = Me.GetItemData(m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intIndex), 1)
                ' The dialog also receives the key range text built by GetItemData case 1, and a
                ' copy of the baseline list.
                .OriginalPageName = m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Copy

                ' On Cancel, the data and row stay as they were, but the cleanup below still runs.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    With Me.GetObject(intIndex)
                        ' The flag comes from the baseline, not from the live page.
                        oldEditFlag = GetOriginalInfo(intIndex).EditFlag

                        ' Entering the baseline name restores the baseline flag. Example: baseline
                        ' "A" is Registered; renaming to "B" gives Modified, and renaming back to
                        ' "A" gives Registered again.
                        If objDialog.EditPageName.Item(intIndex).Name.Equals(GetOriginalInfo(intIndex).Name) Then
                            .EditFlag = oldEditFlag
                        Else
                            ' Registered becomes Modified and NotRegistered becomes Appended. Other
                            ' flags stay as they are.
                            Select Case oldEditFlag
                                Case Device.Common.CEnumDefine.EEditFlag.Registered
                                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                            End Select
                        End If

                        ' The name is copied and IsEntry set after the flag decision, so the
                        ' comparison above uses the dialog's value.
                        .Name = objDialog.EditPageName.Item(intIndex).Name
                        .IsEntry = True
                    End With
                    ' Redraws the selected row with its new icon, status and name.
                    Me.DispListViewItem(Me.lstTitle.SelectedItems.Item(0))

                End If
            End With

            ' ボタン制御を行う
            Me.SetButtonsEnabled()
            ' The dialog is disposed whether or not OK was pressed.
            objDialog.Dispose()
            objDialog = Nothing
            Me.lstTitle.Focus()
            ' Refreshes the tree view even after a cancelled dialog.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End Sub
        ''' <summary>
        ''' 選択データ中に、１つでも登録済の項目があれば削除できる
        ''' </summary>
        Private Function isEnableDeleteButton() As Boolean
            ' Returns True as soon as one selected page has IsEntry set; if none does, the loop
            ' ends and the function gives the Boolean default, False.
            For intCounter As Integer = 0 To lstTitle.SelectedItems.Count - 1
                If Me.GetObject(lstTitle.SelectedItems.Item(intCounter).Index).IsEntry = True Then
                    Return True
                End If
            Next
        End Function
#End Region

    End Class

End Namespace
