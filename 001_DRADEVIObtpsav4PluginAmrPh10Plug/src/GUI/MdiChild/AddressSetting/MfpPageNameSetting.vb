' Shows a device's program page names in a ListView and lets the user edit or clear them while
' tracking each entry's EditFlag. The working list is
' m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList. The same list under
' DeviceDataB02 is the baseline that edits are compared against. Each ListViewItem's Tag holds the
' zero-based position of its entry in the working list, and every lookup from a selected row goes
' through that Tag. After any change, the view redraws the affected rows, recomputes which edit
' and delete commands are enabled, and asks m_ParameterInfo to refresh the tree's counts.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.DataCheck
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.KmParseWrapV41
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Dialog
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility

Namespace GUI.MdiChild.AddressSetting

    ''' <summary>
    ''' Page-name view built on AbstractMfpView. The code below uses m_DeviceInfo and
    ''' m_ParameterInfo, which it does not set itself.
    ''' </summary>
    Public Class MfpPageNameSetting
        Inherits AbstractMfpView

        Private Const IMAGE_INDEX_REGISTED As Integer = 0
        Private Const IMAGE_INDEX_DELETE As Integer = 1
        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

        ''' <summary>
        ''' Built in myInit with the title from m_ParameterInfo. It is used only for the Yes/No
        ''' confirmation before clearing entries.
        ''' </summary>
        Private myMessageBox As CMessageBox

        '----------------------------------------------------------------------
        'フォームコンストラク
        '----------------------------------------------------------------------
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice, _
                       ByVal _ParameterInfo As CParameterInfo)
            ' The order of these three calls matters. myInit reads m_ParameterInfo and uses
            ' designer controls such as lstTitle, ToolTip1 and EditContextMenu, so it must run
            ' after both the base constructor and InitializeComponent.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
            '初期処理
            myInit()
        End Sub

        '----------------------------------------------------------------------
        'Formロード
        '----------------------------------------------------------------------
        Private Sub MfpPageNameSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
            ' The list is filled on Load rather than in the constructor. DispListView also selects
            ' the first row and sets the button states.
            Call DispListView()

        End Sub

#Region "初期処理"

        '----------------------------------------------------------------------
        '初期処理
        '----------------------------------------------------------------------
        Private Sub myInit()
            'メッセージボックスを作成する
            Me.myMessageBox = New CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)
            'フォームのスタイルを設定する
            CFormUtility.SetControlStyle(Me, Me.ToolTip1)
            '右クリックメッセージ作成
            CFormUtility.SetResourceContext(Me, Me.EditContextMenu)
            'リストビューの初期化
            Call InitListView()

            ' These are attached with AddHandler instead of Handles. myInit runs once per
            ' instance, so each handler is attached once, and all three only recompute button
            ' states or trigger edit.
            AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
            AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
            AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

        End Sub

        '----------------------------------------------------------------------
        'リストビューの初期化
        '----------------------------------------------------------------------
        Private Sub InitListView()
            ' imgState supplies the row icons, and GetImageIndex returns positions into it.
            Call CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, imgState, True)
            ' Columns come from PageNameListColumn. DispListView and DispListViewItem walk the
            ' same column list, so the headers and the cell text stay aligned.
            Call CSubjectContent.ResetListColumns(Me.m_ParameterInfo.PageNameListColumn, Me.lstTitle)
        End Sub

#End Region

#Region "ListView/ListViewItemの個々のデータを操作"

        '----------------------------------------------------------------------
        'ページ名情報用
        'ListViewに表示する1項目の文字列を返す
        '----------------------------------------------------------------------
        Private Function GetItemData( _
                    ByVal objPageNameSetting As CProgramPageName, _
                    ByVal intItemNo As Integer _
                ) As String

            ' Item numbers map to fields: 0 is the status text for EditFlag, 1 is the
            ' registration-number range, and 2 is the page name. Any other number gives an empty
            ' string.
            Select Case intItemNo
                Case 0  'ステータス
                    Return Me.m_ParameterInfo.GetStatusMessage(objPageNameSetting.EditFlag)
                Case 1  '登録No.
                    Dim intFirstIndex As Integer = CInt(objPageNameSetting.Index)
                    Dim intPerPage As Integer = CInt(Me.m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramKeyPerPage)
                    ' Index is treated as 1-based, and each page covers ProgramKeyPerPage keys.
                    ' For example, Index 3 with 10 keys per page gives begin 21 and end 30.
                    Dim intBeginNo As Integer = (intFirstIndex - 1) * intPerPage + 1
                    Dim intEndNo As Integer = intPerPage * intFirstIndex

                    ' The last page is cut at the configured maximum. With MaxValue 25, Index 3
                    ' and 10 per page, the end becomes 25 and the text is "021 - 025 ".
                    If intEndNo > CInt(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue) Then
                        intEndNo = CInt(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue)
                    End If
                    ' PadLeft only widens the number to three digits and never truncates, so 1000
                    ' and above print in full. A single trailing space is then appended.
                    Dim retstr As String = intBeginNo.ToString().PadLeft(3, "0"c) + " - " + intEndNo.ToString().PadLeft(3, "0"c)
                    retstr &= Space(1)
                    Return retstr

                Case 2 'ページ名
                    Return objPageNameSetting.Name
                Case Else
                    Return ""
            End Select

        End Function

        '----------------------------------------------------------------------
        'ページ名情報用
        'ListViewItemに表示するイメージインデックスを返す
        ' Return:イメージインデックス
        '----------------------------------------------------------------------
        Private Function GetImageIndex( _
                    ByVal objPageNameSetting As CProgramPageName _
                ) As Integer

            ' These are positions in imgState, not EditFlag values.
            Const ICON_DEFAULT As Integer = 2
            Const ICON_DELETE As Integer = 1
            Const ICON_MODIFY As Integer = 0

            ' 削除削除のために削除予定とアイコンが同じなので、措置対応
            With objPageNameSetting
                ' NotRegistered always shows the default icon and Deleted shows the delete icon.
                ' Every other flag depends on IsEntry: an entered name shows the modify icon, and
                ' anything else shows the default.
                Select Case .EditFlag
                    Case CEnumDefine.EEditFlag.NotRegistered
                        Return ICON_DEFAULT
                    Case CEnumDefine.EEditFlag.Deleted
                        Return ICON_DELETE
                    Case Else
                        If Not .IsEntry Then
                            Return ICON_DEFAULT
                        ElseIf .IsEntry = True Then
                            Return ICON_MODIFY
                        End If
                End Select
            End With

            ' Fallback so every path returns a value.
            Return ICON_DEFAULT

        End Function

#End Region

#Region "リストビューの表示操作"

        '----------------------------------------------------------------------
        'リストビューへの表示
        '----------------------------------------------------------------------
        Public Sub DispListView()

            ' Wait cursor while the list is rebuilt; it is restored at the end of the method.
            Me.Cursor = Cursors.WaitCursor

            With Me.lstTitle
                ' BeginUpdate and EndUpdate stop repainting during the rebuild.
                .BeginUpdate()
                .Items.Clear()
                ' Removing the sorter keeps the rows in the same order as ProgramPageNameList.
                .ListViewItemSorter = Nothing
                For Each objPageNameInfo As CProgramPageName In Me.m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList
                    ' The status text (item 0) always becomes the item text, whatever column 0's
                    ' visibility setting is.
                    Dim objListViewItem As ListViewItem = .Items.Add(GetItemData(objPageNameInfo, 0), GetImageIndex(objPageNameInfo))
                    With objListViewItem
                        ' Columns start at 1 and only visible ones add a subitem. As a result,
                        ' subitem positions can be lower than column positions when some columns
                        ' are hidden.
                        For i As Integer = 1 To Me.m_ParameterInfo.PageNameListColumn.Count - 1
                            If Me.m_ParameterInfo.PageNameListColumn(i).ColumnVisible Then
                                .SubItems.Add(GetItemData(objPageNameInfo, Me.m_ParameterInfo.PageNameListColumn(i).ItemNo))
                            End If
                        Next
                        ' Stores the zero-based list position (Index - 1). GetObjectIndex reads it
                        ' back so a row can be mapped to its data even if rows are reordered.
                        .Tag = CInt(objPageNameInfo.Index) - 1
                    End With
                Next
                .EndUpdate()
                '１件目を選択にする。
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If

            End With

            ' Button states depend on the selection that was just made.
            Call SetButtonsEnabled()

            Me.Cursor = Cursors.Default
        End Sub

        '----------------------------------------------------------------------
        'リストビューの１項目への表示
        '----------------------------------------------------------------------
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim intSubItemIndex As Integer
            ' The data entry is found through the row's Tag, not through the row's position.
            Dim objPageNameSetting As CProgramPageName = Me.GetObject(Me.GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = GetImageIndex(objPageNameSetting)
                With .SubItems
                    ' The row is updated in place rather than rebuilt. Visible columns are walked
                    ' in the same order DispListView used, so each subitem index matches the
                    ' subitem it created.
                    intSubItemIndex = 0
                    .Item(intSubItemIndex).Text = GetItemData(objPageNameSetting, 0)
                    For i As Integer = 1 To Me.m_ParameterInfo.PageNameListColumn.Count - 1
                        If Me.m_ParameterInfo.PageNameListColumn(i).ColumnVisible Then
                            intSubItemIndex += 1
                            .Item(intSubItemIndex).Text = GetItemData(objPageNameSetting, Me.m_ParameterInfo.PageNameListColumn(i).ItemNo)
                        End If
                    Next
                End With
            End With
        End Sub

#End Region

#Region "ObjectList/objectにアクセスする低レベル関数"

        '----------------------------------------------------------------------
        'インデックスからのデータへアクセス
        '----------------------------------------------------------------------
        Private Property GetObject( _
                    ByVal intObjectIndex As Integer _
                ) As CProgramPageName

            Get
                ' Parameterized property over the working list; the index is zero-based, as stored
                ' in the Tag.
                Return Me.m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(intObjectIndex)
            End Get
            Set(ByVal Value As CProgramPageName)
                Me.m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(intObjectIndex) = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        'ListViewItemからobject(ObjectList)のindex値を取得する関数
        '----------------------------------------------------------------------
        Private Function GetObjectIndex( _
                    ByVal intListViewItem As ListViewItem _
               ) As Integer

            ' The Tag was set as an Integer in DispListView.
            Return CType(intListViewItem.Tag, Integer)

        End Function

        '----------------------------------------------------------------------
        'リストビューで現在選択されているオブジェクトを返す
        '----------------------------------------------------------------------
        Private Function SelectedObject( _
                    ByVal intSelectedIndex As Integer _
                ) As CProgramPageName

            ' A result of -1 means nothing is selected, and the caller then gets Nothing.
            Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
            If intObjectIndex < 0 Then Return Nothing
            Return Me.GetObject(intObjectIndex)
        End Function

        '----------------------------------------------------------------------
        'リストビューで現在選択されているオブジェクトのindexを返す
        '----------------------------------------------------------------------
        Private Function SelectedObjectIndex( _
                    ByVal intSelectedIndex As Integer _
                ) As Integer

            ' intSelectedIndex indexes the SelectedItems collection, not the data list. The data
            ' index comes from the chosen row's Tag.
            If Me.lstTitle.SelectedItems.Count = 0 Then Return -1
            Return GetObjectIndex(Me.lstTitle.SelectedItems(intSelectedIndex))
        End Function

#End Region

#Region "SubjectContextMenu"

#Region "メニューやボタンの使用可能条件"

        '----------------------------------------------------------------------
        '有効・無効を再設定
        '----------------------------------------------------------------------
        Public Sub SetButtonsEnabled()
            ' With no selection, edit and delete are both disabled. With one row, edit is enabled
            ' and delete depends on IsExist. With several rows, edit is disabled and delete is
            ' enabled when any selected entry has IsEntry set.
            Select Case Me.lstTitle.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                Case 1
                    '変更可能
                    Dim objObject As CProgramPageName = SelectedObject(0)
                    SetEnabledEditButton(True)
                    If objObject.IsExist() Then
                        SetEnabledDeleteButton(True)
                    Else
                        SetEnabledDeleteButton(False)
                    End If

                Case Else
                    '変更不可能
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(Me.isEnableDeleteButton)

            End Select
        End Sub

        '----------------------------------------------------------------------
        '編集・変更可能ならボタンを有効、不能ならば無効にする
        '----------------------------------------------------------------------
        Private Sub SetEnabledEditButton( _
                    ByVal blnEnabled As Boolean _
                )
            ' The toolbar button, the context-menu item and the device view's main-menu item are
            ' kept in the same state.
            btnEdit_AcsD.Enabled = blnEnabled
            ctmEdit.Enabled = blnEnabled
            Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        '----------------------------------------------------------------------
        '削除可能ならボタンを有効、不能ならば無効にする
        '----------------------------------------------------------------------
        Private Sub SetEnabledDeleteButton( _
                    ByVal bEnabled As Boolean _
                )

            Me.btnDelete_Acs.Enabled = bEnabled
            Me.ctmDelete.Enabled = bEnabled
            Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

#End Region

#Region "イベント"

        '----------------------------------------------------------------------
        '鍵照会リストのDoubleClick
        '----------------------------------------------------------------------
        Private Sub lstTitle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            '編集実行
            Me.btnEdit_AcsD.PerformClick()
            '有効・無効を再設定
            Call SetButtonsEnabled()
        End Sub

        '----------------------------------------------------------------------
        '鍵照会リストのkeyUp
        '----------------------------------------------------------------------
        Private Sub lstTitle_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            '有効・無効を再設定
            Call SetButtonsEnabled()
        End Sub

        '----------------------------------------------------------------------
        '鍵照会リストのmouseUp
        '----------------------------------------------------------------------
        Private Sub lstTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            '有効・無効を再設定
            Call SetButtonsEnabled()
        End Sub

#End Region

#Region "メニューやボタンのクリックされたときの処理"

        '----------------------------------------------------------------------
        '編集クリック
        '----------------------------------------------------------------------
        Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' The context-menu command reuses the button's click handler, so both go through one
            ' code path.
            btnEdit_AcsD.PerformClick()
        End Sub

        '----------------------------------------------------------------------
        '削除クリック
        '----------------------------------------------------------------------
        Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click

            ' Same routing as edit: the context-menu delete runs the button's handler.
            Me.btnDelete_Acs.PerformClick()

        End Sub

        '----------------------------------------------------------------------
        '削除ボタンクリック
        '----------------------------------------------------------------------
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            ' Nothing changes unless the user answers Yes.
            If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then

                Dim intIndex As Integer
                ' Each selected row is handled in turn and mapped to its data through its Tag.
                For intIndex = 0 To Me.lstTitle.SelectedItems.Count - 1
                    With Me.SelectedObject(intIndex)
                        '有効・無効状態に合わせて進む状態が変わる
                        Select Case .EditFlag
                            ' Entries already on the device become Deleted, meaning removal is
                            ' pending. New or failed entries go straight back to NotRegistered.
                            ' Entries already NotRegistered or Deleted keep their flag, but every
                            ' selected entry is still reset by SetDefault.
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                '無効→削除予定
                                .EditFlag = CEnumDefine.EEditFlag.Deleted
                            Case CEnumDefine.EEditFlag.Appended
                                '新規→削除
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                            Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                                '有効→削除
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        End Select

                        'データの初期化
                        .SetDefault(False)
                    End With
                    '表示を更新
                    Call DispListViewItem(Me.lstTitle.SelectedItems(intIndex))
                Next

                '有効・無効を再設定
                Call SetButtonsEnabled()

                ' Focus goes back to the list after the dialog. The tree's setting counts are then
                ' refreshed because entries may have been cleared.
                Me.lstTitle.Focus()
                '設定数更新
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

            End If

        End Sub

        '----------------------------------------------------------------------
        '編集ボタンクリック
        '----------------------------------------------------------------------
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            ' The dialog gets the parameter info, the device and the page-name address definition.
            ' It is filled below before it is shown.
            Dim objForm As FPageNameEdit = New FPageNameEdit(Me.m_ParameterInfo, Me.m_DeviceInfo, DefAddress_PageName.Name)
            ' Edit is enabled only when exactly one row is selected, so the first selected row is
            ' the one being edited.
            Dim intEditIndex As Integer = SelectedObjectIndex(0)
            With objForm
                .EditIndex = intEditIndex
                ' The dialog works on the list returned by Copy. Only the edited entry's Name is
                ' written back to the working list on OK.
                .EditPageName = Me.m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Copy
                ' The range text for the row, such as "021 - 030 ", is passed for display in the
                ' dialog.
                .PageLenge = GetItemData(Me.m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intEditIndex), 1)
                ' The DeviceDataB02 list is handed over as the original names for comparison.
                .OriginalPageName = Me.m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Copy
            End With
            If objForm.ShowDialog() = DialogResult.OK Then
                'データの編集があればデータを更新し、表示を更新する
                Dim EditObject As CProgramPageName = Me.GetObject(intEditIndex)   ' 編集前のデータ
                ' The baseline flag comes from DeviceDataB02, not from the working entry.
                Dim nowEditFlag As CEnumDefine.EEditFlag = Me.GetOriginalInfo(intEditIndex).EditFlag   ' 現在のDevice情報のEditFlag
                ' The comparison is case-sensitive. If the name matches the baseline, the flag
                ' reverts to the baseline flag, so renaming an entry back to its original name
                ' turns Modified back into Registered. Otherwise NotRegistered becomes Appended
                ' and Registered becomes Modified, and any other flag keeps its current working
                ' value.
                If (objForm.EditPageName(intEditIndex).Name.Equals(Me.GetOriginalInfo(intEditIndex).Name)) Then
                    ' 名前が変わっていない場合はDeviceのEditFlagと同じ
                    EditObject.EditFlag = nowEditFlag
                Else
                    ' 名前が変わったら状態により遷移
                    Select Case nowEditFlag
                        Case CEnumDefine.EEditFlag.NotRegistered
                            EditObject.EditFlag = CEnumDefine.EEditFlag.Appended  '削除→新規
                        Case CEnumDefine.EEditFlag.Registered
                            EditObject.EditFlag = CEnumDefine.EEditFlag.Modified
                    End Select
                End If

                ' The name is written and IsEntry is set on every OK, whether or not the name
                ' changed, so the row shows the modify icon unless its flag is NotRegistered or
                ' Deleted.
                EditObject.Name = objForm.EditPageName(intEditIndex).Name
                EditObject.IsEntry = True

                ' Only the edited row is redrawn.
                Call DispListViewItem(Me.lstTitle.SelectedItems(0))
            End If

            '有効・無効を再設定
            Call SetButtonsEnabled()

            ' The dialog is disposed whether it closed with OK or not.
            objForm.Dispose()
            objForm = Nothing

            ' The tree counts are refreshed after every edit attempt, including a cancelled one.
            Me.lstTitle.Focus()
            '設定数更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

#End Region


        'nForm用のコピーリスト取得関数
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramPageName
            ' Returns the DeviceDataB02 entry at the same zero-based position as the working list,
            ' which serves as the baseline for flags and names.
            Return Me.m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(intIndex)
        End Function

        'リストの中に1つでも有効データがあるかを返す
        Private Function isEnableDeleteButton() As Boolean
            ' SelectedItems(intIndex).Index is the row's position in the ListView, not its Tag.
            ' When no selected entry has IsEntry set, the loop ends and the function returns
            ' False, the default for Boolean in Visual Basic.
            Dim intIndex As Integer
            For intIndex = 0 To Me.lstTitle.SelectedItems.Count - 1
                If Me.GetObject(Me.lstTitle.SelectedItems(intIndex).Index).IsEntry = True Then
                    Return True
                End If
            Next
        End Function


#End Region


    End Class


End Namespace
