' Shows the device's program page names in a list view and lets the user edit or clear them. On
' load, DispListView fills lstTitle from ProgramPageNameList and stores each entry's zero-based
' list position in the row's Tag; GetObjectIndex and GetObject use that Tag to reach the same
' entry later. Mouse, key and double-click events on the list call SetButtonsEnabled, which keeps
' the Edit and Delete buttons, their context-menu items and the parent view's menu items in step.
' Edits go through the FPageNameEdit dialog and pick an EditFlag by comparing against the
' DeviceDataB02 list, while deletions change EditFlag in place. Both then redraw the affected rows
' and call UpdateTree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' プログラムキーページ名一覧画面クラス。
''' </summary>
''' <remarks></remarks>
Public Class MfpPageNameSetting
    Inherits AbstractMfpView

    ''//****************************************
    '' 定数定義
    ''//****************************************
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    ''' <summary>
    ''' These positions refer to images in imgState, the image list passed to the list view setup in
    ''' InitListView; GetImageIndex chooses among them.
    ''' </summary>
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

    ''' <summary>
    ''' キーページ名一覧のメッセージボックス
    ''' </summary>
    ''' <remarks></remarks>
    Private myMessageBox As CMessageBox

#Region "初期化処理"
    ''' <summary>
    ''' コンストラクター。
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <param name="_ParameterInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                    ByVal _DeviceInfo As CDevice, _
                    ByVal _ParameterInfo As CParameterInfo)

        ' myInit reads m_ParameterInfo, so it runs after the base constructor that receives the
        ' parameter info and after the designer has created the controls.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理を実行する
        myInit()
    End Sub

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        'メッセージボックス
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' Applies shared control styling and tooltips, then resource text for the form and its
        ' edit context menu, before the list view is configured.
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        'リストビューのスタイルを設定
        InitListView()

        'マウスアップ時のイベント
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp

        'キーページ名一覧キーアップ
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp

        'キーページ名一覧ダブルクリック
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub

    ''' <summary>
    ''' リストビューのスタイルを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' The column list built here from PageNameListColumn is the same one DispListView and
        ' DispListViewItem walk when they fill sub-items, so the two must stay aligned.
        CFormUtility.SetListViewStyle(lstTitle, _
                                      EditContextMenu, _
                                      imgState, True)

        'キーページ名一覧カラム設定
        CSubjectContent.ResetListColumns(m_ParameterInfo.PageNameListColumn, _
                                         lstTitle)
    End Sub
#End Region

#Region "ListView"
    ''' <summary>
    ''' ListViewItemの項目を取得
    ''' </summary>
    ''' <param name="objPageNameSetting"></param>
    ''' <param name="intItemNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objPageNameSetting As CProgramPageName, ByVal intItemNo As Integer) As String

        ' intItemNo is a column's ItemNo, not its display position. Item 0 gives the edit-state
        ' text, 1 gives the program-key range the page covers, 2 gives the page name, and any
        ' other number gives an empty string.
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objPageNameSetting.EditFlag)
            Case 1
                Dim intIndex As Integer = objPageNameSetting.Index
                Dim intMaxSubjectKeyNumberPerPage As Integer = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramKeyPerPage
                ' Page N covers keys (N-1)*perPage+1 through N*perPage. For example, with 10 keys
                ' per page, page 3 gives 21 to 30.
                Dim intMinvalue As Integer = (intIndex - 1) * intMaxSubjectKeyNumberPerPage + 1
                Dim intMaxValue As Integer = intMaxSubjectKeyNumberPerPage * intIndex
                ' The last page is clipped to the configured maximum key number. With 10 keys per
                ' page and a maximum of 25, page 3 ends at 25 instead of 30.
                If intMaxValue > CInt(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue) Then
                    intMaxValue = m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue
                End If
                ' Both ends are zero-padded to three digits and a space is appended, giving text
                ' such as "021 - 025 ". btnEdit_AcsD_Click passes this same text to the dialog as
                ' PageLenge.
                Return intMinvalue.ToString.PadLeft(3, "0"c) & " - " & intMaxValue.ToString.PadLeft(3, "0"c) & Space(1)
            Case 2
                Return objPageNameSetting.Name
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' ListViewItem Index of Image 0:Entry 1:Uncompleted 2:NoEntry
    ''' </summary>
    ''' <param name="objPageNameSetting"></param>
    ''' <returns></returns>
    ''' <remarks>ListViewのImageIndex値を返す</remarks>
    Private Function GetImageIndex(ByVal objPageNameSetting As CProgramPageName) As Integer
        ' Starts as the no-entry icon, which is what is returned for flag 4 or for any entry that
        ' is not registered.
        Dim intIndex As Integer = IMAGE_INDEX_NO_ENTRY
        With objPageNameSetting
            ' Flag value 2 shows the delete icon whatever IsEntry says. Value 4 matches an empty
            ' case, so it never reaches the IsEntry check.
            Select Case .EditFlag
                Case CType(2, Device.Common.CEnumDefine.EEditFlag)
                    Return IMAGE_INDEX_DELETE
                Case CType(4, Device.Common.CEnumDefine.EEditFlag)
                Case Else
                    If .IsEntry Then Return IMAGE_INDEX_REGISTED
            End Select
        End With

        Return intIndex

    End Function

    ''' <summary>
    ''' ListViewの表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' The wait cursor stays up for the whole rebuild and is reset only after the button states
        ' are recomputed.
        Me.Cursor = Cursors.WaitCursor

        With lstTitle
            '見た目がチラツクのを抑止する
            .BeginUpdate()

            ' Clearing items and dropping any sorter makes rows appear in ProgramPageNameList
            ' order, one row per entry.
            .Items.Clear()
            .ListViewItemSorter = Nothing

            Dim intItemNo As Integer
            For Each objData As CProgramPageName In _
                m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList

                ' The first column is always the status text and carries the icon. Later columns
                ' become sub-items only when visible, so sub-item positions shift whenever a
                ' column is hidden.
                With .Items.Add(GetItemData(objData, 0), GetImageIndex(objData))
                    '項目数分繰り返す
                    For intItemNo = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                        ' The loop starts at 1 because column 0's text is already the item's own
                        ' text.
                        If m_ParameterInfo.PageNameListColumn(intItemNo).ColumnVisible Then
                            .SubItems.Add(GetItemData(objData, m_ParameterInfo.PageNameListColumn(intItemNo).ItemNo))
                        End If
                    Next

                    '配列インデックスを記憶
                    .Tag = CInt(objData.Index) - 1

                End With

            Next

            '表示終了
            .EndUpdate()
            ' After Clear no row is selected, so a non-empty list always starts with its first row
            ' selected before the button states are computed.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If

        End With

        ' Runs after the selection above so Edit and Delete reflect the first row on a fresh list.
        SetButtonsEnabled()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' 現在表示中の属性と変更がある場合に更新する
    ''' </summary>
    ''' <param name="objListViewItem"></param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim intItemNo As Integer
        Dim intSubItemNo As Integer
        ' The row's Tag leads back to the live list entry, so the row shows whatever was just
        ' changed on the data object.
        Dim objCurrent As CProgramPageName = GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = GetImageIndex(objCurrent)

            ' Sub-item 0 is the item text. The counter advances only for visible columns, matching
            ' the layout DispListView built.
            intSubItemNo = 0
            With .SubItems
                .Item(intSubItemNo).Text = GetItemData(objCurrent, 0)

                For intItemNo = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                    If m_ParameterInfo.PageNameListColumn(intItemNo).ColumnVisible Then
                        intSubItemNo += 1
                        .Item(intSubItemNo).Text = GetItemData(objCurrent, m_ParameterInfo.PageNameListColumn(intItemNo).ItemNo)
                    End If
                Next
            End With

        End With
    End Sub
#End Region

#Region "GetObject/SetObject/GetObjectIndex"
    ''' <summary>
    ''' 配列インデックスのオブジェクト取得
    ''' </summary>
    ''' <param name="intObjectIndex"></param>
    ''' <remarks></remarks>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As CProgramPageName
        Get
            ' Indexes ProgramPageNameList directly with the zero-based position kept in a row's
            ' Tag; the setter replaces the entry in the device data itself.
            Return m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramPageName)
            m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intObjectIndex) = Value
        End Set
    End Property
    ''' <summary>
    ''' オブジェクト格納されている配列インデックスを先頭にビューインスタンスの配列インデックスも取得
    ''' </summary>
    ''' <param name="intListViewItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Returns the value DispListView stored, which is the entry's Index minus 1; the Object
        ' Tag is converted to Integer implicitly.
        Return intListViewItem.Tag
    End Function
    ''' <summary>
    ''' 選択中のページ名インスタンスを取得する
    ''' </summary>
    ''' <param name="intSelectedIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramPageName
        ' Returns Nothing when no row is selected, because SelectedObjectIndex then yields -1.
        Dim intIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intIndex < 0 Then Return Nothing

        Return GetObject(intIndex)
    End Function
    ''' <summary>
    ''' 選択中のオブジェクト配列インデックスを取得する
    ''' </summary>
    ''' <param name="intSelectedIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        With lstTitle
            If .SelectedItems.Count = 0 Then Return -1

            ' intSelectedIndex counts within the selected rows, not within all rows.
            Return GetObjectIndex(.SelectedItems(intSelectedIndex))
        End With
    End Function

#End Region

    ''' <summary>
    ''' 画面ロード時に一覧を表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpPageNameSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Rows are built only once the form loads; the constructor prepares just the style and
        ' columns.
        DispListView()
    End Sub

#Region "ボタン制御処理"
    ''' <summary>
    ''' クリック、選択制御処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()

        '選択数によって制御
        Select Case lstTitle.SelectedItems.Count

            ' With no selection, neither editing nor deleting is possible.
            Case 0 '項目が選択されていない
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)

            ' Exactly one row is selected here, so SelectedObject cannot return Nothing. Edit is
            ' allowed, and Delete depends on IsExist of that entry.
            Case 1 '項目が１つ選択 選択項目が無効PageNameであるか？
                Dim objPageName As CProgramPageName = SelectedObject(0)
                SetEnabledEditButton(True)
                If objPageName.IsExist() = True Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If

            ' Several rows cannot be edited together. Delete is offered if isEnableDeleteButton
            ' finds a registered entry among them.
            Case Else '複数が選択されている
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton())

        End Select
    End Sub

    ''' <summary>
    ''' 編集ボタン制御処理
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each state is mirrored on the button, the context-menu item and the parent view's Modify
        ' menu, so all three entry points agree.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled

        '編集メニューの制御
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 削除ボタン制御処理
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' Same mirroring for removal, using the parent view's Remove menu.
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled

        '編集メニューの制御
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
#End Region

#Region "イベントプロセス"
    ''' <summary>
    ''' ListViewItemダブルクリック 編集ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'ページ名編集ボタン押下
        btnEdit_AcsD.PerformClick()
        ' Double-click goes through the Edit button, and PerformClick does nothing while that
        ' button is disabled. Buttons are recomputed afterwards for the current selection.
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' ListView内キーイベント ボタンの有効無効を設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' ListView内マウスアップイベント ボタンの有効無効を設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' ページ名編集メニュー押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' The menu item reuses the button handler so both follow one code path.
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' ページ名消去メニュー押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        ' Clearing from the context menu likewise runs the button's handler.
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' ページ名消去ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Nothing changes unless the user confirms with Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            '項目が選択されている
            Dim intIndex As Integer
            For intIndex = 0 To lstTitle.SelectedItems.Count - 1
                ' Each selected row is resolved through its Tag, so the entry changed is the one
                ' behind that row whatever its display position.
                With SelectedObject(intIndex)
                    ' Flags 0 and 3 become 2, and flags 1, 5 and 6 become 4. Any other flag is
                    ' kept. In every case the entry's values are then reset with
                    ' SetDefault(False).
                    Select Case .EditFlag
                        Case CType(0, Device.Common.CEnumDefine.EEditFlag), CType(3, Device.Common.CEnumDefine.EEditFlag)
                            .EditFlag = CType(2, Device.Common.CEnumDefine.EEditFlag)

                        Case CType(1, Device.Common.CEnumDefine.EEditFlag)
                            .EditFlag = CType(4, Device.Common.CEnumDefine.EEditFlag)

                        Case CType(5, Device.Common.CEnumDefine.EEditFlag), CType(6, Device.Common.CEnumDefine.EEditFlag)
                            .EditFlag = CType(4, Device.Common.CEnumDefine.EEditFlag)
                    End Select
                    '値を初期化してみる
                    .SetDefault(False)

                End With
                '表示中の属性と異なる場合、更新する
                DispListViewItem(lstTitle.SelectedItems(intIndex))
            Next
            ' Recomputed because the flags and values of the selected entries have just changed.
            SetButtonsEnabled()
            lstTitle.Focus()

            '変更アスタリスクを設定するために（Alt+Upで表示）
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If

    End Sub

    ''' <summary>
    ''' 編集ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' The dialog receives the working list, the DeviceDataB02 list and the range text of the
        ' entry being edited. On OK, only the Name at intEditIndex is read back from EditPageName.
        Dim editDlg As New FPageNameEdit(m_ParameterInfo, m_DeviceInfo, DefAddress_PageName.Name)
        ' Uses the first selected row; SetButtonsEnabled enables Edit only when exactly one row is
        ' selected.
        Dim intEditIndex As Integer = SelectedObjectIndex(0)
        editDlg.EditIndex = intEditIndex
        editDlg.EditPageName = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Copy
        editDlg.PageLenge = GetItemData(m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(intEditIndex), 1)
        editDlg.OriginalPageName = m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Copy

        If editDlg.ShowDialog() = DialogResult.OK Then
            Dim Ret As Device.Common.CEnumDefine.EEditFlag
            Dim edtData As CProgramPageName = GetObject(intEditIndex)
            ' The flag stored in DeviceDataB02 at the same index is the basis for deciding the new
            ' flag.
            Ret = GetOriginalInfo(intEditIndex).EditFlag

            ' If the new name equals the DeviceDataB02 name, the entry takes back that stored
            ' flag. Otherwise stored flag 3 becomes 0 and 4 becomes 1, and any other stored flag
            ' leaves the current flag unchanged.
            If editDlg.EditPageName.Item(intEditIndex).Name.Equals(GetOriginalInfo(intEditIndex).Name) Then
                edtData.EditFlag = Ret
            Else
                Select Case Ret
                    Case CType(3, Device.Common.CEnumDefine.EEditFlag)
                        edtData.EditFlag = CType(0, Device.Common.CEnumDefine.EEditFlag)
                    Case CType(4, Device.Common.CEnumDefine.EEditFlag)
                        edtData.EditFlag = CType(1, Device.Common.CEnumDefine.EEditFlag)
                End Select
            End If
            ' Name and IsEntry are set for every OK result, so an edited entry counts as
            ' registered both for its icon and for the multi-row delete check.
            edtData.Name = editDlg.EditPageName.Item(intEditIndex).Name
            edtData.IsEntry = True
            edtData = Nothing

            '表示中の属性と異なる場合、更新する
            DispListViewItem(lstTitle.SelectedItems(0))
        End If

        SetButtonsEnabled()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        editDlg.Dispose()
        editDlg = Nothing
        lstTitle.Focus()

        '変更アスタリスクを設定するために（Alt+Upで表示）
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub
#End Region

#Region "データチェック"
    ''' <summary>
    ''' Returns the DeviceDataB02 entry at the same index used for the working list; the edit
    ''' handling compares names and flags against it.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramPageName
        Return m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(intIndex)
    End Function

    ''' <summary>
    ''' Delete is offered for a multi-row selection as soon as one selected entry has IsEntry set;
    ''' the loop returns True at the first such entry.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        Dim i As Integer
        For i = 0 To lstTitle.SelectedItems.Count - 1
            If GetObject(lstTitle.SelectedItems(i).Index).IsEntry Then Return True
        Next
    End Function
#End Region

End Class
End Namespace
