' A document-window view that lists the simple-server-group server entries held in the device's
' working data, together with an edit status icon for each row. Each row's Tag holds the
' zero-based position of its entry in SimpleServerGroupServerInfoList, and every lookup, edit and
' delete goes from the row through that Tag back to the list. Edits go through a modal dialog that
' works on copies, and are written back only on OK. The DeviceDataB02 copy of the same list acts
' as the baseline for edit-flag decisions and rollback. After each change the edit and delete
' commands are re-enabled to match the selection, and the device tree is refreshed.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace GUI.MdiChild.AuthSetting
Public Class MfpSimpleServerGroupServerInfo
    Inherits AbstractMfpView

#Region " メンバー変数定義 "

    ''' <summary>
    ''' Shows error and yes/no prompts under the title taken from the parameter info; it is created
    ''' in myInit, so it is ready before any button can be clicked.
    ''' </summary>
    Private myMessageBox As Library.CMessageBox

#End Region

#Region " イニシャライズ "

    ''' <summary>
    ''' The base constructor stores the device, management and parameter info that myInit and every
    ''' later method read through m_DeviceInfo and m_ParameterInfo.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.myInit()
    End Sub

    Private Sub myInit()

        ' Created before the list is built, because the delete handler relies on it.
        Me.myMessageBox = New Library.CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)

        'コントロールの共通設定
        Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        ' Builds the columns before the Load event runs DispListView, which adds subitems by
        ' walking the same column definitions.
        Me.InitListView()

        'イベント設定
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' These list events are wired by hand rather than with Handles; each one re-evaluates the
        ' edit and delete enabled state for the new selection.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub

#End Region

#Region " メソッド定義 "

#Region " リストビュー処理 "

    ''' <summary>
    ''' リストビュー初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' Applies the shared list style, context menu and icon images before the columns are
        ' created from the parameter's column definitions.
        Library.CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, ctlIconList.Items, True)

        'リストのカラム作成
        Utility.CAuthSimpleServerGroupServerInfo.ResetListColumns(Me.m_ParameterInfo.SimpleServerGroupServerInfoListColumn, Me.lstTitle)
    End Sub


    ''' <summary>（FMC_認証対応）
    ''' リストビューに表示する該当データを返す
    ''' </summary>
    ''' <param name="objSimpleServerGroupServerInfo">出力項目</param>
    ''' <param name="intItemNo">項目番号（１から始まります。０は旧編集区分が指定された時の予約番号）</param>
    ''' <returns>選択項目文字列</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo, ByVal intItemNo As Integer) As String

        Dim strText As String

        ' Item numbers come from the column definitions: 0 is the status text for the edit flag,
        ' and 1 to 3 are the index, server kind and server address. Any other number yields an
        ' empty cell, so an unknown column shows blank instead of failing.
        Select Case intItemNo

            Case 0  '旧編集区分
                strText = Me.m_ParameterInfo.GetStatusMessage(objSimpleServerGroupServerInfo.EditFlag)
            Case 1  'INDEX
                ' For example, an Index of "3" becomes "03" followed by one trailing space; an
                ' index that already has two or more characters is left unpadded.
                strText = objSimpleServerGroupServerInfo.Index.PadLeft(2, "0"c) & Space(1)
            Case 2  '外部認証サーバー種別
                strText = Me.m_ParameterInfo.GetServerKind(objSimpleServerGroupServerInfo)
            Case 3  '外部認証サーバーアドレス
                strText = Me.m_ParameterInfo.GetServerAddress(objSimpleServerGroupServerInfo)

            Case Else
                strText = ""

        End Select

        GetItemData = strText

    End Function


    ''' <summary>
    ''' リストビュー再表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispListView()

        Dim f As Integer
        Dim objListViewItem As ListViewItem
        Dim objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo

        ' The wait cursor stays on for the whole rebuild and is reset only after the button states
        ' are refreshed.
        Me.Cursor = Cursors.WaitCursor

        With Me.lstTitle

            .BeginUpdate()

            .Items.Clear()

            'リストビューのソートをなしにする
            .ListViewItemSorter = Nothing

            ' Rows are added in list order, which is why the sorter is cleared just above; the Tag
            ' set below therefore lines up with the list position.
            For Each objSimpleServerGroupServerInfo In Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList

                ' The main item text is always status item 0, whatever ItemNo column 0 defines,
                ' and its icon follows the edit flag.
                objListViewItem = .Items.Add(Me.GetItemData(objSimpleServerGroupServerInfo, 0), ctlIconList.GetImageIndex(objSimpleServerGroupServerInfo.EditFlag))

                ' Column definition 0 is the main item, so the loop starts at 1 and adds a subitem
                ' only for visible columns. DispListViewItem relies on this same order.
                For f = 1 To Me.m_ParameterInfo.SimpleServerGroupServerInfoListColumn.Count - 1

                    If Me.m_ParameterInfo.SimpleServerGroupServerInfoListColumn(f).ColumnVisible = True Then

                        objListViewItem.SubItems.Add(Me.GetItemData(objSimpleServerGroupServerInfo, Me.m_ParameterInfo.SimpleServerGroupServerInfoListColumn(f).ItemNo))

                    End If

                Next f

                ' Stores the list position derived from the entry's one-based Index, e.g. Index
                ' "03" gives Tag 2. GetObjectIndex reads this value back, so Index must match the
                ' entry's position plus one.
                objListViewItem.Tag = CInt(objSimpleServerGroupServerInfo.Index) - 1

                objListViewItem = Nothing

            Next

            .EndUpdate()

            ' Items.Clear leaves nothing selected, so after any rebuild with rows the first row is
            ' selected and the buttons below reflect that single selection.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then

                .Items(0).Selected = True

            End If


        End With

        ' Enabled states depend on the selection just made, so this must run after it.
        Me.SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' リストビュー項目再表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim f, i As Integer

        Dim objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo

        ' Resolves the entry through the row's Tag, so the row must have come from DispListView.
        objSimpleServerGroupServerInfo = Me.GetObject(Me.GetObjectIndex(objListViewItem))

        objListViewItem.ImageIndex = ctlIconList.GetImageIndex(objSimpleServerGroupServerInfo.EditFlag)

        With objListViewItem.SubItems

            ' Subitem positions count only visible columns, matching the order DispListView used.
            ' If column visibility changed since the last rebuild, these positions would not line
            ' up.
            i = 0
            .Item(i).Text = Me.GetItemData(objSimpleServerGroupServerInfo, 0)

            For f = 1 To Me.m_ParameterInfo.SimpleServerGroupServerInfoListColumn.Count - 1

                If m_ParameterInfo.SimpleServerGroupServerInfoListColumn(f).ColumnVisible = True Then

                    i += 1
                    .Item(i).Text = Me.GetItemData(objSimpleServerGroupServerInfo, Me.m_ParameterInfo.SimpleServerGroupServerInfoListColumn(f).ItemNo)

                End If

            Next f

        End With

    End Sub

#End Region

#Region " メイン処理 "

    ''' <summary>
    ''' 部署情報参照処理
    ''' </summary>
    ''' <param name="intObjectIndex">部署情報インデックス（０から）</param>
    ''' <returns>部署情報</returns>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CSimpleServerGroupServerInfo

        Get
            ' The setter writes a whole entry back into the working list; DialogToObject assigns
            ' through it.
            Return Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(intObjectIndex)
        End Get
        Set(ByVal Value As CSimpleServerGroupServerInfo)
            'ダブル設定用
            Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(intObjectIndex) = Value
        End Set

    End Property

    ''' <summary>
    ''' リストアイテム部署情報インデックス参照処理
    ''' </summary>
    ''' <param name="intListViewItem">リストアイテム</param>
    ''' <returns>隠れ項目（部署情報インデックス）</returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

        ' Returns the list position stored in Tag by DispListView, not the row's display index.
        Return CInt(intListViewItem.Tag)

    End Function

    ''' <summary>
    ''' 選択部署情報参照処理
    ''' </summary>
    ''' <param name="intSelectedIndex">    選択リスト項目インデックス</param>
    ''' <returns>    選択部署情報</returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CSimpleServerGroupServerInfo

        Dim intSelectedObjectIndex As Integer

        intSelectedObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)

        ' SelectedObjectIndex returns -1 when nothing is selected, and this maps that case to
        ' Nothing.
        If intSelectedObjectIndex < 0 Then

            Return Nothing

        Else

            Return Me.GetObject(intSelectedObjectIndex)

        End If

    End Function
    ''' <summary>
    ''' 選択部署情報インデックス参照処理
    ''' </summary>
    ''' <param name="intSelectedIndex">    選択リスト項目インデックス</param>
    ''' <returns>選択部署情報インデックス（０から）</returns>
    ''' <remarks>
    '''     戻り値   -1:部署情報がない、または選択されていない。
    '''     　　　   0から:部署情報インデックス
    ''' </remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        ' The selection-index argument is used only when something is selected; it must be below
        ' SelectedItems.Count.
        If Me.lstTitle.SelectedItems.Count = 0 Then

            Return -1

        Else

            Return Me.GetObjectIndex(Me.lstTitle.SelectedItems(intSelectedIndex))

        End If

    End Function

#End Region

#End Region

#Region " = イベント定義 = "

    ''' <summary>
    ''' コントロールサイズ変更イベント
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' 画面読込時に行う処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The list is filled only on Load, after the columns were built in the constructor.
        Me.DispListView()

    End Sub

    ''' <summary>
    ''' ボタンの状態を一度に設定する処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()

        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim blnEdited As Boolean
        Dim blnDeleted As Boolean

        ' Editing is allowed only for a single selection. Deletion depends on the entries' state,
        ' as worked out below.
        Select Case Me.lstTitle.SelectedItems.Count

            '選択されていない
            Case 0
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)

                '1項目のみ選択されている場合は、編集、消去で切り替える
            Case 1

                Dim objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo

                ' SelectedItems.Count is 1 here, so SelectedObject(0) always returns an entry.
                objSimpleServerGroupServerInfo = Me.SelectedObject(0)

                Me.SetEnabledEditButton(True)

                ' A single entry can be deleted only while IsExist holds; an entry that does not
                ' exist has nothing to clear.
                If objSimpleServerGroupServerInfo.IsExist Then

                    Me.SetEnabledDeleteButton(True)

                Else

                    Me.SetEnabledDeleteButton(False)

                End If

                '複数選択の場合は編集不可
                '全て消去されている状態でない限り、消去可能
            Case Else

                ' Only the deleted flag is used here; the other two out values are computed but
                ' not consulted.
                GetSelectedRowStatus(objDataExist, blnEdited, blnDeleted)

                Me.SetEnabledDeleteButton(Not blnDeleted)
                Me.SetEnabledEditButton(False)

        End Select

    End Sub

    ''' <summary>
    ''' 項目状態取得処理
    ''' </summary>
    ''' <param name="objDataExist">選択された項目にエントリー済みの項目があるか</param>
    ''' <param name="bolAllEdited">選択された項目全てが編集済みの（エントリー可能な）状態なのか</param>
    ''' <param name="bolDeleted">選択された項目に消去可状態のものがあるのか</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus( _
                    ByRef objDataExist As CParameterInfo.DataExistStatus, _
                    ByRef bolAllEdited As Boolean, _
                    ByRef bolDeleted As Boolean)

        Dim i As Integer
        Dim intEditedCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeletedCount As Integer = 0
        Dim objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo

        ' Counts the IsEntry, IsExist and IsDeleted entries among the selected rows; one entry can
        ' add to several counts.
        For i = 0 To Me.lstTitle.SelectedItems.Count - 1

            objSimpleServerGroupServerInfo = Me.SelectedObject(i)

            If objSimpleServerGroupServerInfo.IsEntry Then intEditedCount += 1

            If objSimpleServerGroupServerInfo.IsExist Then intExistCount += 1

            If objSimpleServerGroupServerInfo.IsDeleted Then intDeletedCount += 1

        Next

        ' Any existing entry in the selection marks the whole selection as having entry data.
        If intExistCount = 0 Then

            objDataExist = CParameterInfo.DataExistStatus.NoEntryData

        Else

            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData

        End If

        ' True only when every selected entry is an entry; a selection of one non-entry makes it
        ' False.
        If intEditedCount = Me.lstTitle.SelectedItems.Count Then

            bolAllEdited = True

        Else

            bolAllEdited = False

        End If

        ' bolDeleted True disables delete. For example, 3 selected with 2 existing and 0 deleted
        ' gives False, so delete is enabled; with 1 deleted it gives True and delete is disabled.
        If intExistCount > 0 Then

            '選択された項目にエントリー項目がある場合は、消されている項目があれば消去可能
            If intDeletedCount > 0 Then

                bolDeleted = True

            Else

                bolDeleted = False

            End If

        Else

            '選択された項目にエントリー項目がない場合は、消去しようがない
            bolDeleted = True
        End If

    End Sub

    ''' <summary>
    ''' 編集ボタン状態設定処理
    ''' </summary>
    ''' <param name="blnEnabled">使用可否</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

        ' Keeps the toolbar button, the context menu item and the parent view's menu item in step,
        ' so every route to editing is enabled together.
        Me.btnEdit_Acs.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' 消去ボタン状態設定処理
    ''' </summary>
    ''' <param name="bEnabled">使用可否</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)

        ' Same pairing for deletion: toolbar button, context menu item and the parent view's
        ' remove menu.
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' テキストボックス値変更ダブルクリック処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Double-click reuses the edit button's click, so it opens the dialog only when the button
        ' accepts the click; the states are refreshed afterwards.
        Me.btnEdit_Acs.PerformClick()
        Me.SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' テキストボックス値変更キーアップ処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Keyboard moves change the selection, so the enabled states are recomputed on key
        ' release.
        Me.SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' テキストボックス値変更マウスアップ処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Me.SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' 編集項目クリックイベント
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click

        ' Routes through the button so the context menu shares the same edit logic.
        Me.btnEdit_Acs.PerformClick()

    End Sub

    ''' <summary>
    ''' 消去項目クリックイベント
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click

        Me.btnDelete_Acs.PerformClick()

    End Sub

    ''' <summary>
    ''' 消去ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント発生時の状態を格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim i As Integer

        '選択されたすべての項目に対して行う

        For i = 0 To Me.lstTitle.SelectedItems.Count - 1
            Me.SelectedObject(i)
            ' Before anything changes, every selected server is checked against each entered
            ' group's two server selections, compared as strings with the selected entry's Index.
            ' One match shows an error and cancels the whole delete, so no entry is changed.
            For Each objSimpleServerGroupSetting As CSimpleServerGroupInfo In Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList
                If objSimpleServerGroupSetting.IsEntryInfo = True Then
                    If objSimpleServerGroupSetting.ServerSelect1.ToString() = Me.SelectedObject(i).Index.ToString() Then
                        'メッセージ出力
                        Me.myMessageBox.ShowErrorMsg("Message_AlreadyRegInSimpleServerGroup", "")
                        Return
                    ElseIf objSimpleServerGroupSetting.ServerSelect2.ToString() = Me.SelectedObject(i).Index.ToString() Then
                        'メッセージ出力
                        Me.myMessageBox.ShowErrorMsg("Message_AlreadyRegInSimpleServerGroup", "")
                        Return

                    End If
                End If
            Next
        Next

        '消去実行指示

        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = System.Windows.Forms.DialogResult.Yes Then
            ' The deletion runs only after the user confirms, and it applies to all selected rows,
            ' not just the first.
            For i = 0 To Me.lstTitle.SelectedItems.Count - 1
                Dim objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo = Me.SelectedObject(i)
                ' Modified and Registered entries become Deleted, Appended entries NotRegistered.
                ' Any other flag is left as it is.
                Select Case objSimpleServerGroupServerInfo.EditFlag

                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                        objSimpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Deleted

                    Case CEnumDefine.EEditFlag.Appended
                        objSimpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                End Select

                ' After the flag change the entry's values are reset to defaults, and the row is
                ' redrawn in place rather than rebuilt, so the selection survives.
                objSimpleServerGroupServerInfo.SetDefault()
                objSimpleServerGroupServerInfo = Nothing
                Me.DispListViewItem(Me.lstTitle.SelectedItems(i))
            Next
            ' Buttons are refreshed after all rows change, so a now-deleted selection disables
            ' delete. The list is then compared with the baseline, and the tree is updated.
            Me.SetButtonsEnabled()
            '★追加★ 2014/09/28 追加 BEGIN
            Me.RollbackOrijin()
            '★追加★ 2014/09/28 追加 END
            Me.lstTitle.Focus()
            ' The device tree is refreshed after every confirmed delete, so it reflects the new
            ' edit state.
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)


        End If

    End Sub

    ''' <summary>
    ''' 初期情報参照処理
    ''' </summary>
    ''' <param name="intIndex">情報インデックス</param>
    ''' <returns>初期情報</returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CSimpleServerGroupServerInfo

        ' Reads the baseline entry from DeviceDataB02 at the same position as the working entry.
        Return Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(intIndex)

    End Function

    ''' <summary>
    ''' Edits the single entry whose position is stored in the first selected row's Tag.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click

        ' Assumes one row is selected; the edit command is enabled only in that case.
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(0)
        Dim fEditSimpleServerGroupServer As New GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroupServer(Me.m_ParameterInfo, Me.m_DeviceInfo)

        With fEditSimpleServerGroupServer

            ' The dialog receives copies of both the working entry and its baseline entry, so
            ' Cancel leaves the working data unchanged.
            .EditSimpleServerGroupServerInfo = Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(intObjectIndex).Copy
            .OriginalSimpleServerGroupServerInfo = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(intObjectIndex).Copy

            ' Only on OK is the dialog's edited copy merged back and its row redrawn.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                Me.DialogToObject(.EditSimpleServerGroupServerInfo, intObjectIndex)

                Me.DispListViewItem(Me.lstTitle.SelectedItems(0))

            End If

            Me.SetButtonsEnabled()

            ' The dialog is disposed whether or not OK was chosen.
            .Dispose()

            fEditSimpleServerGroupServer = Nothing

        End With

        '★追加★ 2014/09/28 追加 BEGIN
        Me.RollbackOrijin()
        '★追加★ 2014/09/28 追加 END

        Me.lstTitle.Focus()
        ' Whatever the dialog result, the list is compared with the baseline and the tree is
        ' refreshed.
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' 部署情報編集結果反映処理
    ''' </summary>
    ''' <param name="objSimpleServerGroupServerInfo">編集部署情報</param>
    ''' <param name="intObjectIndex">編集部署情報インデックス</param>
    ''' <remarks></remarks>
    Private Sub DialogToObject(ByRef objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo, ByVal intObjectIndex As Integer)
        '初期情報を取得
        Dim enumOriginalValue As CEnumDefine.EEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag

        '情報が更新されていない場合は、編集区分を信じるしかない
        If objSimpleServerGroupServerInfo.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
            ' An edit that matches the baseline entry takes back the baseline's flag, so reverting
            ' a change clears its modified or appended state.
            objSimpleServerGroupServerInfo.EditFlag = enumOriginalValue

        Else

            ' Only entries that started as unregistered or registered have their flag and
            ' IsEntryInfo changed here. For any other original flag, the flag returned by the
            ' dialog is kept.
            Select Case enumOriginalValue

                '更新前が「未エントリー」だった場合
                Case CEnumDefine.EEditFlag.NotRegistered
                    ' A changed entry that had no entry in the baseline becomes appended and is
                    ' marked as entry info.
                    objSimpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                    objSimpleServerGroupServerInfo.IsEntryInfo = True

                '更新前が「登録済み」だった場合
                Case CEnumDefine.EEditFlag.Registered
                    ' A changed registered entry becomes modified.
                    objSimpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                    objSimpleServerGroupServerInfo.IsEntryInfo = True

            End Select
        End If

        ' Writes the merged copy into the working list through GetObject's setter, replacing the
        ' entry the row points to.
        Me.GetObject(intObjectIndex) = objSimpleServerGroupServerInfo


    End Sub
    ''============================================================
    '★追加★ 2014/09/28 追加 BEGIN
    ''' <summary>
    ''' 全体ロールバック処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function RollbackOrijin() As Boolean

        '変更されたことがあるか
        If Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList) = False Then

            '初期状態になったことがあるか
            For i As Integer = 0 To Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1
                With Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    ' If any position's EditFlag or IsEntry differs from the baseline, the
                    ' function returns True at once and restores nothing.
                    If .SimpleServerGroupServerInfoList(i).EditFlag.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(i).EditFlag) = False Then
                        Return True
                    End If

                    If .SimpleServerGroupServerInfoList(i).IsEntry.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(i).IsEntry) = False Then
                        Return True
                    End If
                End With
            Next

            ' Reached only when every flag and entry state matches the baseline. Each entry whose
            ' values still differ is then replaced with a copy of its baseline entry, so leftover
            ' values are cleared.
            For i As Integer = 0 To Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1
                With Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If .SimpleServerGroupServerInfoList(i).Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(i)) = False Then
                        .SimpleServerGroupServerInfoList(i) = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(i).Copy
                    End If
                End With
            Next
        End If

        ' False is returned both when the lists already match and after the values are restored.
        Return False

    End Function
    '★追加★ 2014/09/28 追加 END
    ''============================================================

#Region " 最新情報更新 "

    ''' <summary>
    ''' Has no body: refreshing this view does nothing.
    ''' </summary>
    Public Overloads Sub Refrash()


    End Sub

#End Region

#End Region

End Class
End Namespace
