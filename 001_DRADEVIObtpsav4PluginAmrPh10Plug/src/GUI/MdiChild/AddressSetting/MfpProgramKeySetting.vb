' Lets the user list, filter, edit, delete, copy and paste the program key entries in a device's
' address data through a list view. DispListView builds one row for each key that passes the
' send-mode filter and stores the key's collection index (KeyNo minus one) in the row's Tag. Every
' later action maps selected rows back to the collection through that Tag, using SelectedObject
' and GetObject. Edits write replacement objects into the collection and set their EditFlag by
' comparing them with a baseline from CreateOriginalInfo. Delete, copy and paste act on the
' selected rows and on a private copy collection. After each change the handlers redraw the
' affected rows, recount entries, re-evaluate the button states and refresh the parent tree.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.UserControl

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' 【クラス説明】
    ''' </summary>
    ''' <remarks>
    ''' 【処理概要・備考】
    ''' </remarks>
    Public Class MfpProgramKeySetting
        Inherits AbstractMfpView

        ''' <summary>
        ''' Holds the items copied by the Copy button for a later paste. It is replaced with a new
        ''' collection on load and on every copy. SetButtonsEnabled and the paste handler read its
        ''' Count.
        ''' </summary>
        Private myProgramKeyCopyCollection As CProgramKeyCollection

        Private myMessageBox As CMessageBox
        Private myFilter As CFilter

        'リストへの表示に使用する文字列
        Private myItemUnit As String
        ''' <summary>
        ''' Separator placed between the entry count and the total count in the count label, for
        ''' example " / ".
        ''' </summary>
        Private mySpltUnit As String
        ''' <summary>
        ''' Number of unregistered keys reported by Utility.CProgramKey.DataCount.
        ''' GetSelectedRowStatus compares it with the number of selected existing rows to decide
        ''' whether copying them can fit.
        ''' </summary>
        Private myEmptyCount As Integer
        ''' <summary>
        ''' Number of registered keys reported by DataCount. It is shown in the count label, and the
        ''' Find button is enabled only while it is nonzero.
        ''' </summary>
        Private myEntryCount As Integer

        ''' <summary>
        ''' Send-mode names for the filter. Nothing else in this class assigns it, so it is supplied
        ''' by CreateSendModeList in myInit. IsView reads its last element as the filter entry for
        ''' keys that have no entry.
        ''' </summary>
        Private mySendModeList As String()

        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal _DeviceInfo As DataObjectV41.CDevice, _
            ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            InitializeComponent()
            ' Runs after InitializeComponent because it reads designer controls such as
            ' clbSendModeFilter, lstProgramKey and lblProgramItemCount.
            myInit()
        End Sub

        Private Sub myInit()
            myProgramKeyCopyCollection = New CProgramKeyCollection()
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
            ' The filter wraps the send-mode checked list box. IsView asks it whether a send mode
            ' is currently checked.
            myFilter = New CFilter(clbSendModeFilter, m_ParameterInfo)

            CFormUtility.SetControlStyle(Me, ToolTip1)
            CFormUtility.SetResourceContext(Me, EditContextMenu)

            ' Must run before InitListView and myFilter.Initialize, because the filter is
            ' initialized from the mode list this call supplies.
            Utility.CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", m_DeviceInfo)
            Call InitListView()
            myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

            'リストへの表示に使用する文字列の設定
            myItemUnit = Space(1) + lblProgramItemCount.Text
            ' myItemUnit is taken from the label's designer text before GetDataCount first
            ' overwrites that label. DispEntryCount can then append the same unit text every time
            ' it rebuilds the label.
            mySpltUnit = Space(1) + "/" + Space(1)

            'イベントハンドラ設定
            AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
            ' These handlers are attached only after the filter, list view and display strings are
            ' set up. A check change or click can therefore call DispListView and
            ' SetButtonsEnabled, which rely on them.
            AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
            AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
            AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick
        End Sub

#Region "リストビュー"


        ''' <summary>
        '''     リストビュー初期化処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InitListView()
            Call CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, ctlIconList.Items, True)
            ' Builds the list view columns from ProgramKeyListColumn. DispListView and
            ' DispListViewItem walk the same column definitions to fill the sub-items.
            Call Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)
        End Sub
        ''' <summary>
        ''' Decides whether a key gets a row. Keys with an entry are shown when their own send mode
        ''' is checked in the filter. Keys without an entry are shown only when the last mode in
        ''' mySendModeList is checked. For example, with modes {Fax, Email, None}, an empty key is
        ''' listed only while None is ticked.
        ''' </summary>
        Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean
            If objProgramKey.IsEntry() Then
                Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
            Else
                Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
            End If
        End Function

        ''' <summary>
        ''' Maps a column item number to the text shown for a key. 0 is the status message for the
        ''' EditFlag, 1 the displayed key number, 2 the name, 3 the send-mode name and 4 the
        ''' address, which is resolved against the abbreviation and group collections. Any other
        ''' number yields an empty string.
        ''' </summary>
        Private Function GetItemData(ByVal objProgramKey As CProgramKey, ByVal intItemNo As Integer, _
            ByVal objAbbrCollection As CAbbrCollection, _
            ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String

            Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)

                Case 1
                    ' ﾌﾟﾛｸﾞﾗﾑ短縮
                    Return objProgramKey.DispKeyNo

                Case 2
                    ' 名称
                    Return objProgramKey.Name

                Case 3
                    ' 宛先種別
                    Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry())

                Case 4
                    ' 宛先
                    Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' リストビューにデータを表示する
        ''' </summary>
        ''' <remarks></remarks>

        Public Sub DispListView()
            ' マウスカーソルを待ちマークにする
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Rebuilds every row from the collection, so keys hidden or revealed by a filter
            ' change appear or disappear only through this method.
            Dim i As Integer
            Dim lvi As System.Windows.Forms.ListViewItem
            Dim obj As CProgramKey

            With lstProgramKey
                ' データをクリア
                .BeginUpdate()
                ' BeginUpdate and EndUpdate bracket the clear-and-refill, so the control repaints
                ' once instead of once per added row.
                .Items.Clear()

                'ソートの設定をクリア
                .ListViewItemSorter = Nothing

                ' データを表示
                For Each obj In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                    ' Rows are skipped by the filter. List positions therefore do not match
                    ' collection positions, which is why each row records its collection index in
                    ' Tag.
                    If Not IsView(obj) Then
                        Continue For
                    End If
                    ' The row's main text always comes from item 0, the status, whatever
                    ' ProgramKeyListColumn(0) says. The loop below starts at column 1.
                    lvi = .Items.Add(GetItemData(obj, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), UCtlIconListAddress.GetImageIndex(obj))

                    With lvi
                        For i = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            ' Hidden columns add no sub-item, so the sub-items are packed
                            ' together. For example, with column 2 hidden, sub-item 2 holds column
                            ' 3's text. DispListViewItem relies on the same packing.
                            If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                                .SubItems.Add(GetItemData(obj, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next i
                        ' The Tag is the zero-based collection index. KeyNo "7" gives Tag 6, and
                        ' GetObject(6) returns that key again.
                        .Tag = CInt(obj.KeyNo) - 1
                    End With
                Next obj
                .EndUpdate()
            End With
            ' Button states and counts are refreshed after the rows are rebuilt, because the
            ' selection is lost when the items are cleared.
            SetButtonsEnabled()
            GetDataCount()

            ' マウスカーソルを元に戻す
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Sub
        ''' <summary>
        ''' リストビューの内容を1アイテム再表示する
        ''' </summary>
        ''' <param name="objListViewItem">リストアイテム</param>
        ''' <remarks></remarks>
        Private Sub DispListViewItem(ByVal objListViewItem As System.Windows.Forms.ListViewItem)
            ' Refreshes one existing row in place from its key, without re-applying the filter.
            ' Its column count must match what DispListView created.
            Dim i As Integer
            Dim j As Integer
            Dim obj As CProgramKey = Me.GetObject(Me.GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = UCtlIconListAddress.GetImageIndex(obj)
                With .SubItems
                    ' j counts only visible columns. For example, if columns 1 and 3 are visible
                    ' and 2 is hidden, column 3's text goes into sub-item 2, just as DispListView
                    ' added it.
                    j = 0
                    .Item(j).Text = GetItemData(obj, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                    For i = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                        If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                            j = j + 1
                            .Item(j).Text = GetItemData(obj, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                        End If
                    Next i
                End With
            End With
        End Sub

        ''' <summary>
        ''' リストビューを再表示する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ReDispListView()
            ' Redraws the text and icon of every row currently in the list. Unlike DispListView,
            ' it neither re-filters nor adds or removes rows.
            Dim i As Integer

            With lstProgramKey
                ' 内容を再表示
                If .Items.Count > 0 Then
                    For i = 0 To .Items.Count - 1
                        DispListViewItem(.Items(i))
                    Next i
                End If
            End With
        End Sub

#End Region

#Region " イベント "

        Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        End Sub

 
        ''' <summary>
        ''' フォームロード時データを画面に表示する
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' コピー用コレクションの初期化
            myProgramKeyCopyCollection = New CProgramKeyCollection
            ' Counts are computed before DispListView, so myEntryCount and myEmptyCount already
            ' hold current values when DispListView calls SetButtonsEnabled.
            Call GetDataCount()
            Call DispListView()

        End Sub


#End Region

#Region "リストイベント"
        ''' <summary>
        '''     ボタン制御処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetButtonsEnabled()
            ' Enables or disables edit, delete, copy, paste and find for the current selection. It
            ' is called after every action and after mouse and key releases on the list.
            Dim blnAllSelectedRowsEdited As Boolean     'すべての選択行が編集済みならTrue
            Dim blnEnableEditSelectedRows As Boolean    '選択行が全部同じ状態ならTrue
            Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
            Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
            Dim objDataExist As CParameterInfo.DataExistStatus

            ' With one selected row, only that key's flags matter. With several rows, edit needs
            ' every row to have an entry and an editable send mode, and paste is never offered.
            Select Case lstProgramKey.SelectedItems.Count
                Case 0
                    Call SetEnabledEditButton(False)
                    Call SetEnabledDeleteButton(False)
                    Call SetEnabledCopyButton(False)
                    Call SetEnabledPasteButton(False)

                Case 1
                    Call GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, blnAllSelectedRowsEdited, blnEnableEditSelectedRows)
                    With SelectedObject(0)
                        ' A deleted key cannot be edited, even when its send mode is editable.
                        If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            ' 削除データの場合は、「編集」ボタンを無効にする
                            Call SetEnabledEditButton(False)
                        Else
                            Call SetEnabledEditButton(blnEnableEditSelectedRows)
                        End If
                        ' An existing key can be deleted and possibly copied, but not pasted over.
                        ' A key that does not exist can only receive a paste, and only when the
                        ' copy collection fits into the free rows from here to the end of the
                        ' list.
                        If .IsExist() Then
                            '登録データがある
                            Call SetEnabledDeleteButton(True)
                            ' Copy needs every selected row to have an entry and enough
                            ' unregistered keys to hold them. For example, one existing row and
                            ' zero empty keys gives LimitOver, which disables Copy.
                            Call SetEnabledCopyButton(blnAllSelectedRowsEdited And IsEmptyPastedData(objDataEmptyAll))
                            Call SetEnabledPasteButton(False)
                        Else
                            '未登録項目
                            Call SetEnabledDeleteButton(False)
                            Call SetEnabledCopyButton(False)
                            If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                                ' 削除データの場合は、「貼り付け」ボタンを無効にする
                                Call SetEnabledPasteButton(False)
                            Else
                                Call SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                            End If
                        End If
                    End With

                Case Else
                    Call GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, blnAllSelectedRowsEdited, blnEnableEditSelectedRows)
                    Call SetEnabledEditButton(blnAllSelectedRowsEdited And blnEnableEditSelectedRows)
                    ' With several rows selected, delete is enabled as soon as at least one
                    ' selected row exists.
                    Call SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
                    Call SetEnabledCopyButton(blnAllSelectedRowsEdited And IsEmptyPastedData(objDataEmptyAll))
                    Call SetEnabledPasteButton(False)
            End Select

            '検索ボタン
            If myEntryCount = 0 Then
                Call SetEnabledFindButton(False)
            Else
                Call SetEnabledFindButton(True)
            End If

        End Sub

        ''' <summary>
        ''' Turns the exist status into a Boolean. Any value other than the two listed falls out of
        ''' the Select and returns the Boolean default, False.
        ''' </summary>
        Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

            Select Case objDataExist

                Case CParameterInfo.DataExistStatus.NoEntryData
                    Return False

                Case CParameterInfo.DataExistStatus.ExistEntryData
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' LimitOver gives False and Normal gives True. Any other value returns the Boolean
        ''' default, False.
        ''' </summary>
        Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

            Select Case objDataEmpty

                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False

                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' Paste is possible only when something has been copied and the copied items fit into the
        ''' unregistered rows at and below the first selected row, as reported in objDataEmptyUnder.
        ''' </summary>
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            If myProgramKeyCopyCollection.Count = 0 Then
                Return False
            End If

            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Each SetEnabled method switches the toolbar button, the context-menu item and the
        ''' matching menu item on the parent device view together, so all three entry points stay in
        ''' step.
        ''' </summary>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            btnEdit_AcsD.Enabled = blnEnabled
            ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

        End Sub

        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            btnDelete_Acs.Enabled = bEnabled
            ctmDelete.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
            btnCopy_Acs.Enabled = bEnabled
            ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub

        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
            btnPaste_Acs.Enabled = bEnabled
            ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub

        Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
            btnFind_AcsD.Enabled = bEnabled
            ctmSearch.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
        End Sub


        ''' <summary>
        ''' Works out all the flags SetButtonsEnabled needs in one pass over the selection. Callers
        ''' invoke it only when at least one row is selected, which the SelectedIndices(0) read
        ''' below requires.
        ''' </summary>
        Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
            ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
            ByRef objDataExist As CParameterInfo.DataExistStatus, _
            ByRef bolAllEdited As Boolean, _
            ByRef bolEnableEdit As Boolean)
            Dim i As Integer
            Dim intEditCount As Integer
            Dim intExistCount As Integer
            Dim intEmptyUnderCount As Integer
            Dim intEnableEditCount As Integer
            Dim objProgramkey As CProgramKey

            ' 選択行数のチェック
            intEditCount = 0
            intExistCount = 0
            intEmptyUnderCount = 0
            intEnableEditCount = 0

            For i = 0 To lstProgramKey.SelectedItems.Count - 1
                objProgramkey = Me.SelectedObject(i)
                '行単位に対し、「編集済みか」と「データが登録済みか」を調べる
                If objProgramkey.IsEntry Then
                    intEditCount = intEditCount + 1
                End If
                If objProgramkey.IsExist Then
                    intExistCount = intExistCount + 1
                End If
                ' A row counts as editable only when its current send mode is enabled for this
                ' device. Edit is then allowed only if every selected row passes.
                If m_ParameterInfo.IsEnableSendMode("", objProgramkey.SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, Me.SelectedObject(i)) Then
                    intEnableEditCount = intEnableEditCount + 1
                End If
            Next i

            '全選択行がクリア可能か
            If intExistCount > myEmptyCount Then
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
            End If

            ' 選択行にデータが登録されているか取得する
            If intExistCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' 選択行がペースト可能（編集済み）かを調べる
            If intEditCount = lstProgramKey.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            ' データ貼り付け可能かを調べる
            ' 貼り付け先の未登録件数を求める
            For i = lstProgramKey.SelectedIndices(0) To lstProgramKey.Items.Count - 1
                If Not Me.GetObject(Me.GetObjectIndex(lstProgramKey.Items(i))).IsExist Then
                    intEmptyUnderCount = intEmptyUnderCount + 1
                End If
            Next i

            '選択行以下の未登録件数がコピー件数に足りているかチェック
            If (myProgramKeyCopyCollection.Count > intEmptyUnderCount) Then
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
            End If

            ' 選択行が編集可能かを調べる
            If intEnableEditCount = lstProgramKey.SelectedItems.Count Then
                bolEnableEdit = True
            Else
                bolEnableEdit = False
            End If

        End Sub

#End Region

#Region "オブジェクト取得・設定"

        ''' <summary>
        ''' 添字（KeyNo順）を指定してオブジェクトを取得する
        ''' </summary>
        ''' <param name="intObjectIndex">添字</param>
        ''' <returns>オブジェクト</returns>
        ''' <remarks></remarks>
        Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
            Get
                ' The index is a collection index, normally a row's Tag, not a list position. The
                ' setter replaces the collection entry outright, which is how edits are committed.
                Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
            End Get
            Set(ByVal Value As CProgramKey)
                m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
            End Set
        End Property
        ''' <summary>
        ''' 対象のリストビューアイテムからオブジェクトを取得できる添字を返す
        ''' </summary>
        ''' <param name="intListViewItem">対象のリストビューアイテム</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetObjectIndex(ByVal intListViewItem As System.Windows.Forms.ListViewItem) As Integer
            ' Reads back the collection index that DispListView stored in the row's Tag.
            Return CInt(intListViewItem.Tag)
        End Function

        ''' <summary>
        ''' 選択された行に対応したオブジェクトを取得する
        ''' </summary>
        ''' <param name="intSelectedIndex">選択された行のインデックス</param>
        ''' <returns>オブジェクト</returns>
        ''' <remarks></remarks>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
            Dim intIndex As Integer

            ' The index is a position within SelectedItems, which is converted to a collection
            ' index through that row's Tag. Nothing returns Nothing when no row is selected.
            intIndex = SelectedObjectIndex(intSelectedIndex)
            If intIndex < 0 Then
                Return Nothing
            End If
            Return GetObject(intIndex)
        End Function

        ''' <summary>
        ''' 選択された行に対応したオブジェクトの添字を取得する
        ''' </summary>
        ''' <param name="intSelectedIndex">選択された行のインデックス</param>
        ''' <returns>オブジェクトの添字</returns>
        ''' <remarks></remarks>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            If lstProgramKey.SelectedItems.Count = 0 Then
                Return -1
            End If
            Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
        End Function
#End Region

#Region " プログラム短縮適用ボタン制御 "

        ''' <summary>
        ''' プログラム短縮件数取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub GetDataCount()
            Dim intGroupNameCount As Integer
            ' DataCount fills the entry and empty counters for the whole collection, whatever the
            ' filter shows. The group name count is not used here.
            Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intGroupNameCount)
            DispEntryCount(myEntryCount)
        End Sub

        Private Sub DispEntryCount(ByVal intEntryCount As Integer)
            ' The label reads as the entry count, the separator, the collection size and the unit
            ' text. For example, 12 entries out of 100 keys gives "12 / 100" followed by a space
            ' and the unit text.
            lblProgramItemCount.Text = intEntryCount.ToString + mySpltUnit + CStr(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count) + myItemUnit
        End Sub

#End Region


#Region " ボタンイベント "
#Region "検索"
        Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
            ' The search dialog works directly on lstProgramKey, using the columns GetFindColumn
            ' picks for items 0 and 2.
            Dim frm As New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, Me.lstProgramKey, _
                m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn), _
                m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), "")
            With frm
                ' The search word is passed in and stored back after the dialog, so the next
                ' search opens with the last word used.
                .FindWord = m_ParameterInfo.FindKeyWord
                Call .ShowDialog()
                m_ParameterInfo.FindKeyWord = .FindWord
                .Dispose()
            End With

            SetButtonsEnabled()
        End Sub

#End Region

#Region "編集処理"

        ''' <summary>
        ''' Returns the key at the same index in DeviceDataB02's program key collection.
        ''' CreateOriginalInfo uses it as the reference state for the edited key.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
            Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection(intIndex)
        End Function

        ''' <summary>
        ''' Builds the baseline an edited key is compared against to decide its EditFlag. If the
        ''' reference key is NotRegistered, the baseline is a defaulted copy of the edited key,
        ''' flagged NotRegistered. If the reference key is Modified and the edited key is Deleted,
        ''' it is a defaulted copy flagged Modified. Otherwise it is a copy of the reference key.
        ''' </summary>
        Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey
            Dim objProgramKey As CProgramKey

            Select Case GetOriginalInfo(intIndex).EditFlag
                '元データが未登録ならば、Defaultデータを元にする
                Case CEnumDefine.EEditFlag.NotRegistered
                    objProgramKey = objEditProgramKey.Copy
                    Utility.CProgramKey.SettingDefault(objProgramKey)
                    '状態は「未登録」に（元データが未登録なので）
                    objProgramKey.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    Return objProgramKey
                    '元データが変更ならば、ただし、編集データが削除なら、Defaultデータを元にする
                Case CEnumDefine.EEditFlag.Modified
                    Select Case objEditProgramKey.EditFlag
                        Case CEnumDefine.EEditFlag.Deleted
                            objProgramKey = objEditProgramKey.Copy
                            Utility.CProgramKey.SettingDefault(objProgramKey)
                            ' 状態は「変更」に（元データが変更なので）
                            objProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                            Return objProgramKey
                        Case Else
                            Return GetOriginalInfo(intIndex).Copy
                    End Select
                Case Else
                    Return GetOriginalInfo(intIndex).Copy
            End Select
        End Function

        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            Dim objEditInfo As New FSingleEdit(m_ParameterInfo, m_DeviceInfo)
            Dim intEditFlag As CEnumDefine.EEditFlag
            Dim lngSelectedIndex As Integer
            Dim lngType As Integer
            Dim objFrmSelectProgramKey As FSelectMode
            Dim objOriginalInfo As CProgramKey
            Dim objOriginalInfoArray() As CProgramKey


            ' A single selection opens the full edit dialog. Several rows open only the send-to
            ' (Refer) selection, which is applied to all of them.
            If lstProgramKey.SelectedItems.Count = 1 Then
                lngType = 0
                lngSelectedIndex = Me.SelectedObjectIndex(0)
                ' データが未登録なら、データ種類選択画面を表示する
                If Not Me.SelectedObject(0).IsExist() Then
                    ' データ種類選択画面の表示
                    objFrmSelectProgramKey = New FSelectMode(m_ParameterInfo, m_DeviceInfo)
                    With objFrmSelectProgramKey
                        ' The dialogs work on copies, so the collection changes only when the
                        ' result is written back after OK.
                        .EditProgramKey = Me.GetObject(lngSelectedIndex).Copy()
                        If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            ' lngType tracks the path taken: 0 edits the existing key, 1 edits the
                            ' key returned by the mode dialog, and -1 means the mode dialog was
                            ' cancelled and no editing happens.
                            lngType = 1
                            objEditInfo.EditProgramKey = .EditProgramKey
                        Else
                            lngType = -1
                        End If
                        .Dispose()
                    End With
                End If

                ' 編集画面の表示
                If lngType > -1 Then
                    With objEditInfo
                        If lngType = 0 Then
                            .EditProgramKey = Me.GetObject(lngSelectedIndex).Copy()
                        End If
                        ' The baseline is built from the key about to be edited, so a key that was
                        ' never registered is compared against its own defaulted form.
                        objOriginalInfo = Me.CreateOriginalInfo(lngSelectedIndex, .EditProgramKey)
                        .OriginalProgramKey = objOriginalInfo
                        If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            ' 上書き保存する
                            intEditFlag = objOriginalInfo.EditFlag
                            ' 送信先の状態が変更されている(Referが異なっている)場合
                            If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOriginalInfo.ReferLicence.UseReferLicence) = False Then

                                '送信先が移動している場合
                                If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                    .EditProgramKey.ReferLicence.ReferPossibleLevel = objOriginalInfo.ReferLicence.ReferPossibleLevel
                                ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                    .EditProgramKey.ReferLicence.ReferGroupNo = objOriginalInfo.ReferLicence.ReferGroupNo
                                End If
                            End If
                            ' If the edit ends equal to the baseline, the key takes back the
                            ' baseline's flag. Otherwise baseline flag value 3 becomes Modified
                            ' and 4 becomes Appended, and any other value keeps the flag the
                            ' edited key already carries.
                            If .EditProgramKey.Equals(objOriginalInfo) Then
                                .EditProgramKey.EditFlag = intEditFlag
                            Else
                                Select Case intEditFlag
                                    Case 3
                                        .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                                    Case 4
                                        .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
                                End Select
                            End If
                            ' The edited key is written back at the collection index taken before
                            ' the dialogs. The selected row is then redrawn from it.
                            Me.GetObject(lngSelectedIndex) = .EditProgramKey
                            GetDataCount()
                            ' 現在表示中のデータのリストビューを変更する
                            Call DispListViewItem(lstProgramKey.SelectedItems(0))
                        End If
                    End With
                End If
                SetButtonsEnabled()
                With objEditInfo
                    .Dispose()
                    objEditInfo = Nothing
                End With
                lstProgramKey.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

            ElseIf lstProgramKey.SelectedItems.Count > 1 Then
                'Refer取得
                Dim strRefer As String
                ' The dialog is pre-filled with the Refer mode shared by every selected key, or an
                ' empty string if they differ.
                strRefer = GetRefer()

                'IndexList取得
                Dim arrySelectedIndex(lstProgramKey.SelectedItems.Count - 1) As Integer

                '送信先選択画面をオープン
                Dim objFormSendTo As FSelectReferMulti
                Dim objEditProgramKey As CProgramKey

                Dim strLevel As String
                ' For example, if every selected key uses "Level" with level "2", the dialog opens
                ' on Level 2. If the levels differ, strLevel is an empty string.
                strLevel = GetReferPossibleLevel(strRefer)
                objFormSendTo = New FSelectReferMulti(m_DeviceInfo, strRefer, strLevel, m_ParameterInfo)
                objFormSendTo.IsGroupEdit = False

                Try
                    If objFormSendTo.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                        For index As Integer = 0 To lstProgramKey.SelectedItems.Count - 1
                            objEditProgramKey = SelectedObject(index)
                            Dim sindex As Integer = SelectedObjectIndex(index)
                            arrySelectedIndex(index) = sindex
                            ' The baseline is taken before the Refer fields below are overwritten,
                            ' because for some flags CreateOriginalInfo builds it from a copy of
                            ' this same key.
                            objOriginalInfo = Me.CreateOriginalInfo(sindex, objEditProgramKey)

                            With objEditProgramKey
                                .ReferLicence.UseReferLicence = objFormSendTo.UseReferLicence

                                ' Only the field that belongs to the chosen mode is set from the
                                ' dialog. The other field keeps the key's current value.
                                If .ReferLicence.UseReferLicence = "Level" Then
                                    .ReferLicence.ReferPossibleLevel = objFormSendTo.ReferPossibleLevel
                                ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                    .ReferLicence.ReferGroupNo = objFormSendTo.ReferGroupNo
                                End If
                            End With

                            intEditFlag = objOriginalInfo.EditFlag
                            ' The flag rule is the same as in the single-row edit: equal to the
                            ' baseline restores the baseline flag, and baseline value 3 or 4
                            ' becomes Modified or Appended.
                            If objEditProgramKey.Equals(objOriginalInfo) Then
                                objEditProgramKey.EditFlag = intEditFlag
                            Else
                                Select Case intEditFlag
                                    Case 3
                                        objEditProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                                    Case 4
                                        objEditProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
                                End Select
                            End If

                            'データ戻し
                            Me.GetObject(sindex) = objEditProgramKey

                            'プログラム短縮の表示を更新
                            DispListViewItem(lstProgramKey.SelectedItems(index))

                        Next index

                        ' データ件数の再表示を行う
                        GetDataCount()
                    End If

                    'ボタン制御
                    SetButtonsEnabled()

                Finally
                    ' Both forms are disposed even if applying the change throws. The single-edit
                    ' form was created at the start of the handler but is not used on this path.
                    objEditInfo.Dispose()
                    objFormSendTo.Dispose()
                    objFormSendTo = Nothing
                End Try

                lstProgramKey.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End Sub

        ''' <summary>
        ''' Returns the UseReferLicence value shared by all selected keys. It returns an empty
        ''' string as soon as one key differs, or at once if the first key's value is empty.
        ''' </summary>
        Private Function GetRefer() As String
            Dim intLoop As Integer
            Dim objProgramKey As CProgramKey
            Dim strRefer As String

            strRefer = ""
            intLoop = 0

            objProgramKey = SelectedObject(intLoop)
            strRefer = objProgramKey.ReferLicence.UseReferLicence

            If strRefer = "" Then
                Return strRefer
            End If

            For intLoop = 1 To lstProgramKey.SelectedItems.Count - 1

                objProgramKey = SelectedObject(intLoop)
                If strRefer <> objProgramKey.ReferLicence.UseReferLicence Then
                    strRefer = ""
                    Exit For
                End If

            Next

            Return strRefer
        End Function

        ''' <summary>
        ''' Returns the level (for "Level") or the group number (for any other non-empty mode)
        ''' shared by all selected keys. It returns an empty string when the mode is empty or any
        ''' key differs.
        ''' </summary>
        Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
            Dim intLoop As Integer
            Dim objProgramKey As CProgramKey
            Dim strLevel As String

            strLevel = ""

            If strTargetRefer = "" Then
                Return strLevel
            End If

            intLoop = 0

            objProgramKey = SelectedObject(intLoop)

            If strTargetRefer = "Level" Then
                strLevel = objProgramKey.ReferLicence.ReferPossibleLevel
            Else
                strLevel = objProgramKey.ReferLicence.ReferGroupNo
            End If

            For intLoop = 1 To lstProgramKey.SelectedItems.Count - 1

                objProgramKey = SelectedObject(intLoop)

                If strTargetRefer = "Level" Then
                    If strLevel <> objProgramKey.ReferLicence.ReferPossibleLevel Then
                        strLevel = ""
                        Exit For
                    End If
                Else
                    If strLevel <> objProgramKey.ReferLicence.ReferGroupNo Then
                        strLevel = ""
                        Exit For
                    End If
                End If
            Next

            Return strLevel
        End Function


#End Region

#Region "削除"
        ''' <summary>
        ''' Deletion keeps the key in the collection and only resets it. Existing keys (Registered
        ''' or Modified) become Deleted. Appended keys and keys with flag 5 or 6 return to
        ''' NotRegistered. Other flags are left as they are.
        ''' </summary>
        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
            Dim intSelectRows As Integer
            Dim objProgramKey As CProgramKey

            'delete確認ダイアログを表示
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then Exit Sub

            For intSelectRows = 0 To lstProgramKey.SelectedItems.Count - 1
                ' 選択行について、順に状態を削除に、宛先を「無し」にする
                objProgramKey = Me.SelectedObject(intSelectRows)

                With objProgramKey
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified
                            ' 編集フラグに存在データの削除シンボルをセット
                            .EditFlag = CEnumDefine.EEditFlag.Deleted
                        Case CEnumDefine.EEditFlag.Appended
                            ' 追加データを消去 

                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        Case 5, 6
                            '追加前のデータの削除指示は、Cancelになる
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    End Select
                    ' Every selected key, whatever its flag, is emptied: the name is cleared, the
                    ' send mode is set to "None" and the rest is defaulted.
                    .Name = ""
                    .SendConfiguration.AddressInfo.SendMode = "None"

                    '設定初期化
                    Utility.CProgramKey.SettingDefault(objProgramKey)
                End With

                ' リストビューアイテムの再描画
                DispListViewItem(lstProgramKey.SelectedItems(intSelectRows))
            Next intSelectRows
            ' データ件数の再表示を行う
            GetDataCount()
            ' ボタンEnabled/Disable状態の再設定を行う
            SetButtonsEnabled()

            lstProgramKey.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        End Sub
#End Region

#Region "複写"
        ''' <summary>
        ''' Replaces the copy collection with copies of the selected keys that have an entry. Rows
        ''' without an entry are skipped, so the count can be smaller than the selection.
        ''' </summary>
        Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
            ' データのコピー処理
            Dim intSelectRows As Integer
            Dim objProgramKey As CProgramKey

            ' 複写用コレクションの初期化
            myProgramKeyCopyCollection = New CProgramKeyCollection
            ' コピーは複数行可能（範囲選択された項目すべてを複写する）
            For intSelectRows = 0 To lstProgramKey.SelectedItems.Count - 1
                objProgramKey = Me.SelectedObject(intSelectRows).Copy()

                ' 参照グループ番号が0の場合は1にする
                If objProgramKey.ReferLicence.ReferGroupNo = "0" Then
                    ' The adjustment applies only to the copy. The key in the collection keeps
                    ' group number "0".
                    objProgramKey.ReferLicence.ReferGroupNo = "1"
                End If

                '複写は、宛先が登録されているデータのみ行う
                If (objProgramKey.IsEntry) Then
                    myProgramKeyCopyCollection.Add(objProgramKey)
                End If
            Next intSelectRows

        End Sub
#End Region

#Region "貼り付け"
        ''' <summary>
        ''' Pastes each copied key into the next key without an entry at or below the first selected
        ''' row, in list order. The target keeps its own key number and is flagged Appended.
        ''' </summary>
        Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
            Dim intPasteRows As Integer
            Dim intListSelectFirstRows As Integer
            Dim intListPasteRows As Integer
            Dim intSelectIndex As Integer
            Dim cmnProgramKeyPasteCollection As CProgramKeyCollection
            Dim strPasteKeyNo As String

            ' 選択行がない場合はエラー
            If myProgramKeyCopyCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            End If

            intListSelectFirstRows = lstProgramKey.SelectedIndices(0)
            ' GetPasteEnableData returns the subset of copied keys that can be pasted on this
            ' device. If it is smaller than the copy collection, the user is asked whether to
            ' continue with the remainder.
            cmnProgramKeyPasteCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, m_DeviceInfo, m_ParameterInfo)

            ' 貼り付けデータが対象件数設定をオーバーした
            If cmnProgramKeyPasteCollection.Count <> myProgramKeyCopyCollection.Count Then

                If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                    Exit Sub
                End If

            End If

            ' 複写対象データすべてを貼り付けていく
            ' 貼り付けポイントを求めながら行っていく
            For intPasteRows = 0 To cmnProgramKeyPasteCollection.Count - 1
                ' For example, with row 3 selected, row 4 holding an entry and rows 3 and 5 empty,
                ' two pasted keys land on rows 3 and 5. If no empty row remains, the loop stops
                ' and the remaining keys are not pasted.
                intListPasteRows = SearchPasteItemByList(intListSelectFirstRows)

                If intListPasteRows < 0 Then
                    Exit For
                End If

                ' 登録するオブジェクトを書き換える
                With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection

                    ' コピー元オブジェクトの書き換え
                    intSelectIndex = Me.GetObjectIndex(lstProgramKey.Items(intListPasteRows))

                    ' The target's key number is saved before the copy overwrites it, and then
                    ' restored to both KeyNo and the S/MIME address number. Only the slot's
                    ' content changes, not its number.
                    strPasteKeyNo = .Item(intSelectIndex).KeyNo

                    .Item(intSelectIndex) = cmnProgramKeyPasteCollection.Item(intPasteRows).Copy()

                    ' フラグの書き換え
                    .Item(intSelectIndex).EditFlag = CEnumDefine.EEditFlag.Appended

                    ' 短縮番号復旧
                    .Item(intSelectIndex).KeyNo = strPasteKeyNo
                    .Item(intSelectIndex).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strPasteKeyNo


                    ' The line is changed only for a fax entry on a device that supports fax2nd.
                    If .Item(intSelectIndex).WhatIsMySendMode = CEnumDefine.SendModeType.Fax _
                        AndAlso m_ParameterInfo.IsSupportFax2nd(m_DeviceInfo, "") _
                        AndAlso (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly")) _
                        AndAlso (.Item(intSelectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2")) Then
                        ' Fax2ndの時に、Line2がReceiveOnlyの場合、Line1への書き換え
                        .Item(intSelectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                    End If

                End With
                DispListViewItem(lstProgramKey.Items(intListPasteRows))

                ' The next search starts after the row just filled, so each pasted key takes a
                ' different row.
                intListSelectFirstRows = intListPasteRows + 1
            Next intPasteRows

            ' データ件数の再表示を行う
            GetDataCount()
            ' ボタンEnabled/Disable状態の再設定を行う
            SetButtonsEnabled()

            lstProgramKey.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        End Sub

        ''' <summary>
        ''' Returns the list index of the first row at or after intFirstListIndex whose key has no
        ''' entry. It returns -1 when the start is past the end or no such row exists. Only rows
        ''' visible under the filter are searched.
        ''' </summary>
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            Dim intListSelectedIndex As Integer
            Dim intPasteListIndex As Integer

            intPasteListIndex = -1
            If intFirstListIndex <= lstProgramKey.Items.Count - 1 Then
                For intListSelectedIndex = intFirstListIndex To lstProgramKey.Items.Count - 1
                    If Not Me.GetObject(Me.GetObjectIndex(lstProgramKey.Items(intListSelectedIndex))).IsEntry() Then
                        intPasteListIndex = intListSelectedIndex
                        Exit For
                    End If
                Next
            End If
            Return intPasteListIndex
        End Function

#End Region
#End Region

#Region "オプション選択"
        Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' PerformClick raises the button's Click only when the button can be selected. The
            ' double-click is therefore ignored whenever SetButtonsEnabled has disabled editing.
            btnEdit_AcsD.PerformClick()
        End Sub
        'キーアップで選択状態が変わるため
        Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        'マウスアップで選択状態が変わるため
        Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

        '=== コンテキストメニュー
        Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
            ' The context-menu items forward to the toolbar buttons, so each action runs through
            ' one handler and obeys the same enabled state.
            btnCopy_Acs.PerformClick()
        End Sub

        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            btnDelete_Acs.PerformClick()
        End Sub

        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
            btnPaste_Acs.PerformClick()
        End Sub

        Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
            btnFind_AcsD.PerformClick()
        End Sub

#End Region

        Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
            ' ItemCheck is raised before the list box's checked state changes. The event data,
            ' which carries the new value, is therefore handed to the filter before DispListView
            ' asks it which modes are checked.
            myFilter.SetFilterItem(e)
            DispListView()
        End Sub

    End Class
End Namespace
