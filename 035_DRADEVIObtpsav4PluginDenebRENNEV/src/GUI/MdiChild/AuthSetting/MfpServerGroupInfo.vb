' Lists the device's authentication server groups in a list view and lets the user edit or delete
' them or make one the default. Each change is written into the working data and its edit flags.
' DispListView rebuilds all rows from the working list, and DispListViewItem refreshes one row in
' place. Each row's Tag holds the zero-based list position that GetObject uses to reach the group.
' Selection changes call SetButtonsEnabled. After an edit or delete, RollbackOrijin resets the
' working list to the baseline when no flag or entry state differs from it, and UpdateTree
' refreshes the tree.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Namespace GUI.MdiChild.AuthSetting

    ''' <summary>
    ''' Working data is m_DeviceInfo.DeviceData and the baseline is DeviceDataB02. DialogToObject,
    ''' RollbackOrijin and the default handling compare the two, reading both group lists by the
    ''' same position.
    ''' </summary>
    Public Class MfpServerGroupInfo
        Inherits AbstractMfpView

#Region "==========メンバ変数定義=========="

        ''メッセージボックス
        Private myMessageBox As Library.CMessageBox

        ''項目選択文字列
        Private myItemUnit As String
        Private mySpltUnit As String
        Private myEmptyCount As Integer
        Private myEntryCount As Integer

        Private myResultCounterLimitSetting As CResultCounterLimitSetting
        ''' <summary>
        ''' Cached copy of the setting's DefaultServerGroup that is passed to IsDefault when rows
        ''' and buttons are decided. DispListView reloads it, and ChangeDefault updates it together
        ''' with the setting.
        ''' </summary>
        Private myDefaultServerGroup As String

        ''カスタマイズ 2010.08.04 17:40 s
        Private myOriginalDefaultSubjectNo As String
        ''カスタマイズ 2010.08.04 17:40 e

#End Region

#Region "==========コンストラクタ=========="

        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _DeviceInfo As DataObjectV71.CDevice, _
                       ByVal _ParameterInfo As CParameterInfo)
            ' myInit runs after InitializeComponent because it styles and wires controls the
            ' designer creates. It also reads m_ParameterInfo, which has to be available once the
            ' base constructor returns.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            'この呼び出しは Windows フォーム デザイナで必要です。
            InitializeComponent()

            '初期化処理は InitializeComponent() 呼び出しの後で行う
            myInit()
        End Sub

#End Region

#Region "==========初期化=========="

        ''' <summary>
        ''' Runs once from the constructor and sets up the message box, control styles, resources,
        ''' list columns and the list view handlers.
        ''' </summary>
        Private Sub myInit()
            'メッセージボックス
            myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

            'コンポーネントにスタイルを設定
            Library.CFormUtility.SetControlStyle(Me, ToolTip1)

            'リソース設定
            Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

            ' Columns must exist before any rows are added, which first happens in DispListView on
            ' Load.
            InitListView()

            ' Handlers
            AddHandler lstServerGroupInfo.MouseUp, AddressOf lstServerGroupInfo_MouseUp
            ' Both key release and mouse release re-evaluate the buttons, so a selection change by
            ' either input is picked up.
            AddHandler lstServerGroupInfo.KeyUp, AddressOf lstServerGroupInfo_KeyUp
            AddHandler lstServerGroupInfo.DoubleClick, AddressOf lstServerGroupInfo_DoubleClick

        End Sub

        Private Sub InitListView()
            'ListView のユーザープロパティを定義してリストビューを初期化する
            Library.CFormUtility.SetListViewStyle(lstServerGroupInfo, EditContextMenu, ctlIconList.Items, True)

            ' The column set comes from ServerGroupInfoColumn. DispListView and DispListViewItem
            ' walk the same collection, so it must stay unchanged between building a row and
            ' refreshing it.
            CServerGroupInfo.ResetListColumns( _
                        m_ParameterInfo.ServerGroupInfoColumn, lstServerGroupInfo)

        End Sub

        ''' <summary>
        ''' Maps an item number to the text shown in a cell: 0 is the status column, otherwise it is
        ''' the ItemNo of a column definition. Unknown numbers give an empty string.
        ''' </summary>
        Private Function GetItemData(ByVal objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo, ByVal intItemNo As Integer) As String
            Dim strData As String

            With objServerGroupInfo
                Select Case intItemNo
                    Case 0
                        strData = m_ParameterInfo.GetStatusMessage(.EditFlag)
                    Case 1
                        ' The Index is padded to two digits and followed by a one-character
                        ' marker, so every entry has the same width. For example, Index "3" as the
                        ' default gives "03*", and Index "12" otherwise gives "12 ".
                        Dim strIndex As String = objServerGroupInfo.Index.PadLeft(2, "0"c)
                        If objServerGroupInfo.IsDefault(myDefaultServerGroup) Then
                            strIndex &= "*"
                        Else
                            strIndex &= Space(1)
                        End If
                        strData = strIndex
                    Case 2
                        strData = m_ParameterInfo.GetServerGroupInfoName(objServerGroupInfo)
                    Case 3
                        strData = m_ParameterInfo.GetServerGroupInfoConnectSetting(objServerGroupInfo)
                    Case Else
                        strData = ""
                End Select
            End With

            Return strData
        End Function

        ''' <summary>
        ''' Rebuilds every row from the working list and reloads the cached default. It is called on
        ''' Load and after the default is changed.
        ''' </summary>
        Public Sub DispListView()
            Dim item As System.Windows.Forms.ListViewItem
            Dim objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            Dim intColumn As Integer

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            myDefaultServerGroup = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.DefaultServerGroup

            With Me.lstServerGroupInfo
                .BeginUpdate()
                .Items.Clear()
                ' Sorting is switched off so rows stay in list order; ChangeDefault relies on this
                ' when it reaches rows by list position.
                .ListViewItemSorter = Nothing

                For Each objServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList

                    '----------------------------------------------------------------------------------------
                    ' サーバーグループ追加
                    '---------------------------------------------------------------------------------------
                    item = .Items.Add(GetItemData(objServerGroupInfo, 0), UserControl.UCtlIconListAuth.GetImageIndex(objServerGroupInfo.EditFlag))

                    '----------------------------------------------------------------------------------------
                    ' サーバーグループ内の項目を追加（各行のリスト項目）
                    '---------------------------------------------------------------------------------------
                    For intColumn = 1 To m_ParameterInfo.ServerGroupInfoColumn.Count - 1
                        ' Column 0 is always the status text given to Items.Add. Later columns are
                        ' added only when visible, so subitem positions count visible columns
                        ' only.
                        If m_ParameterInfo.ServerGroupInfoColumn.Item(intColumn).ColumnVisible Then
                            item.SubItems.Add(GetItemData(objServerGroupInfo, m_ParameterInfo.ServerGroupInfoColumn.Item(intColumn).ItemNo))
                        End If
                    Next

                    ' Index is one-based text, so the Tag becomes the zero-based list position;
                    ' for example, Index "03" gives 2. GetObject later uses this value, which
                    ' assumes each group sits at position Index-1.
                    item.Tag = CInt(objServerGroupInfo.Index) - 1
                    item = Nothing
                Next

                .EndUpdate()

                ' Clear drops any selection, so this selects the first row whenever the list has
                ' rows. Callers that want another row selected must reselect it afterwards.
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    .Items.Item(0).Selected = True
                End If

            End With

            SetButtonsEnabled()

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Sub

        ''' <summary>
        ''' Refreshes the icon and cell texts of a row that DispListView already built, for the
        ''' group its Tag points to. It adds no subitems, so the row must have been built with the
        ''' same visible columns.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As System.Windows.Forms.ListViewItem)
            Dim objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            Dim intColumn As Integer

            objServerGroupInfo = GetObject(GetObjectIndex(objListViewItem))
            objListViewItem.ImageIndex = UserControl.UCtlIconListAuth.GetImageIndex(objServerGroupInfo.EditFlag)

            ''----------------------------------------------------------------------------------------
            '' サブアイテム
            ''---------------------------------------------------------------------------------------
            With objListViewItem.SubItems
                ' intIndex advances only for visible columns, which matches the subitems added in
                ' DispListView.
                Dim intIndex As Integer = 0
                .Item(intIndex).Text = GetItemData(objServerGroupInfo, 0)

                For intColumn = 1 To m_ParameterInfo.ServerGroupInfoColumn.Count - 1
                    If m_ParameterInfo.ServerGroupInfoColumn.Item(intColumn).ColumnVisible Then
                        intIndex = intIndex + 1
                        .Item(intIndex).Text = GetItemData( _
                                    objServerGroupInfo, m_ParameterInfo.ServerGroupInfoColumn.Item(intColumn).ItemNo)
                    End If
                Next
            End With

        End Sub

        '----------------------------------------------------------------------------------------
        ' 最終的に、listviewに登録されている0スタートのインデックス(item.Tag)となります。
        '---------------------------------------------------------------------------------------
        Private Function GetObjectIndex(ByVal intListViewItem As System.Windows.Forms.ListViewItem) As Integer

            Return CInt(intListViewItem.Tag)
        End Function

        ''' <summary>
        ''' intSelectedIndex is a position within the selected rows, not within the list. Returns
        ''' Nothing when nothing is selected.
        ''' </summary>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            Dim index As Integer

            index = SelectedObjectIndex(intSelectedIndex)
            If index < 0 Then
                Return Nothing
            End If
            Return Me.GetObject(index)
        End Function

        ''' <summary>
        ''' Returns -1 when nothing is selected. Callers pass a position below the selection count.
        ''' </summary>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            If Me.lstServerGroupInfo.SelectedItems.Count = 0 Then
                Return -1
            End If
            Return GetObjectIndex(Me.lstServerGroupInfo.SelectedItems.Item(intSelectedIndex))
        End Function
#End Region

#Region "==========イベント=========="

        ''' <summary>
        ''' The list is filled on Load, and the default number is recorded after the rows are shown.
        ''' </summary>
        Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            DispListView()
            'カスタマイズ 2010.08.04 19:20 s
            Dim ss As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
            myOriginalDefaultSubjectNo = ss.DefaultServerGroup
            'カスタマイズ 2010.08.04 19:20 e
        End Sub

        ''' <summary>
        ''' Sets edit, delete and set-default from the current selection, reading
        ''' myDefaultServerGroup. Callers run it after changing the selection, the flags or the
        ''' default.
        ''' </summary>
        Public Sub SetButtonsEnabled()
            Dim retstatus As CParameterInfo.DataExistStatus
            Dim blnAllEdited As Boolean
            Dim blnDeleted As Boolean

            Select Case lstServerGroupInfo.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledDefaultSettingButton(False)
                Case 1
                    Dim scgi As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo = SelectedObject(0)

                    SetEnabledEditButton(True)

                    ' A group that is already the default cannot be made default again. The
                    ' IsExist check below runs after this line and can still turn the button off.
                    SetEnabledDefaultSettingButton(Not scgi.IsDefault(myDefaultServerGroup))
                    If scgi.IsExist Then
                        SetEnabledDeleteButton(True)
                    Else
                        SetEnabledDeleteButton(False)
                        SetEnabledDefaultSettingButton(False)
                    End If

                    scgi = Nothing
                ' With several rows selected, only delete can be on, and only when
                ' GetSelectedRowStatus finds at least one existing group and none deleted. For
                ' example, three rows with two existing groups and none deleted enable delete.
                Case Else
                    GetSelectedRowStatus(retstatus, blnAllEdited, blnDeleted)

                    SetEnabledDeleteButton(Not blnDeleted)
                    SetEnabledDefaultSettingButton(False)
                    SetEnabledEditButton(False)
            End Select

        End Sub

        ''' <summary>
        ''' Each SetEnabled helper keeps the button, the context menu item and the main window menu
        ''' item in the same state.
        ''' </summary>
        Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
            btnSetDefault_AcsD.Enabled = bEnabled
            ctmDefaultSetting.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
        End Sub

        ''' <summary>
        ''' Counts entry, existing and deleted groups among the selected rows. bolDeleted is True
        ''' when none of them exists or any is deleted, and SetButtonsEnabled then disables delete.
        ''' </summary>
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
            ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
            Dim objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            Dim intEntryCount As Integer = 0
            Dim intExistCount As Integer = 0
            Dim intDeleteCount As Integer = 0
            Dim intIndex As Integer

            For intIndex = 0 To lstServerGroupInfo.SelectedItems.Count - 1
                objServerGroupInfo = SelectedObject(intIndex)
                If objServerGroupInfo.IsEntry() Then           ' 登録済みのサーバーグループをカウント
                    intEntryCount += 1
                End If
                If objServerGroupInfo.IsExist() Then           ' 登録済みのサーバーグループをカウント
                    intExistCount += 1
                End If
                If objServerGroupInfo.IsDeleted() Then         ' 削除済みのサーバーグループをカウント
                    intDeleteCount += 1
                End If
            Next

            If intExistCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If
            ' bolAllEdited is True only when every selected group is an entry.
            If intEntryCount = lstServerGroupInfo.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If
            If intExistCount > 0 Then
                If intDeleteCount > 0 Then       ' 削除対象がある
                    bolDeleted = True
                Else                        ' 削除対象がない
                    bolDeleted = False
                End If
            Else                            ' 存在するサーバーがない
                bolDeleted = True
            End If

        End Sub

        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            btnEdit_AcsD.Enabled = blnEnabled
            ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
            btnDelete_AcsD.Enabled = blnEnabled
            ctmDelete.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
        End Sub

        Private Sub lstServerGroupInfo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Routes through the button so a double-click takes the same path as the edit button.
            ' PerformClick raises Click only when the button can be selected, so with edit
            ' disabled this does nothing.
            btnEdit_AcsD.PerformClick()
            SetButtonsEnabled()
        End Sub

        Private Sub lstServerGroupInfo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstServerGroupInfo_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' The context menu items forward to the buttons, so each action has a single handler.
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            btnDelete_AcsD.PerformClick()
        End Sub

        Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
            btnSetDefault_AcsD.PerformClick()
        End Sub
#End Region

#Region "サーバーグループの削除ボタン押下後の処理"

        ''' <summary>
        ''' After confirmation, each selected group gets its flag moved as described below. The
        ''' default moves away if that group held it, the group's content is reset with SetDefault,
        ''' and its row is refreshed.
        ''' </summary>
        Private Sub btnDelete_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_AcsD.Click

            'サーバーグループを削除しますか？
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> System.Windows.Forms.DialogResult.Yes Then
                Return
            End If

            Dim objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            Dim intIndex As Integer

            ' The loop position indexes both SelectedObject and SelectedItems, so each pass
            ' handles the group behind the same row.
            For intIndex = 0 To lstServerGroupInfo.SelectedItems.Count - 1
                ' サーバーグループを削除
                objServerGroupInfo = SelectedObject(intIndex)
                ' Groups that were already saved become Deleted. Groups that were added but
                ' never saved go back to NotRegistered. Any other flag is left as it is.
                Select Case objServerGroupInfo.EditFlag
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                        objServerGroupInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                        objServerGroupInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                ''カスタマイズ(「既定」をセットする) 2010.08.04 16:25～2010.08.04 19:30 s
                If objServerGroupInfo.IsDefault(myDefaultServerGroup) Then
                    ' ChangeDefault makes the first entry group in list order the new default, or
                    ' falls back to "1" when there is none.
                    ChangeDefault()
                End If
                ''カスタマイズ(「既定」をセットする) 2010.08.04 16:25～2010.08.04 19:30 e

                'サーバーグループ名は、クリア
                objServerGroupInfo.SetDefault()
                objServerGroupInfo = Nothing

                'サーバーグループ一覧の詳細項目をリセット
                DispListViewItem(lstServerGroupInfo.SelectedItems.Item(intIndex))
            Next

            ' Buttons are re-evaluated once all rows have changed. RollbackOrijin then resets the
            ' working list if every flag and entry state is back at the baseline.
            SetButtonsEnabled()

            '削除フラグをリセット
            RollbackOrijin()

            lstServerGroupInfo.Focus()

            'ツリーを更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

#End Region

#Region "サーバーグループの編集ボタン押下後の処理"

        'オリジナル
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            ' The baseline group at the same list position; DialogToObject uses it to decide the
            ' new flag.
            Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intIndex)
        End Function

        '編集ボタン押下後の処理
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            Dim intObjectIndex As Integer

            ' Only the first selected row is edited; the edit button is enabled only when exactly
            ' one row is selected.
            intObjectIndex = SelectedObjectIndex(0)

            'サーバーグループ設定画面を表示する
            Dim fmEditServerGroup As New AuthServer.FEditServerGroup(m_ParameterInfo, m_DeviceInfo)
            With fmEditServerGroup
                'データの受け渡し
                .EditServerGroupInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intObjectIndex).Copy()

                ' The dialog works on a Copy, so cancelling leaves the working list as it was.
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    'サーバー情報をリストビューに反映

                    'カスタマイズ 2010.08.04 17:40 s
                    Dim iii As Integer
                    Dim objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo = .EditServerGroupInfo
                    ' DialogToObject sets the flag and stores the returned object into the working
                    ' list at the same position.
                    DialogToObject(objServerGroupInfo, intObjectIndex)
                    .EditServerGroupInfo = objServerGroupInfo
                    ' Turns the cached one-based default into a list position. jjj is clamped to 0
                    ' because Or evaluates both sides, so GetObject runs even when iii is
                    ' negative. For example, default "2" gives iii 1 and checks the second group.
                    ' Default "0" gives iii -1, checks the first group, and still calls
                    ' ChangeDefault.
                    iii = CInt(myDefaultServerGroup) - 1
                    Dim jjj As Integer
                    If iii < 0 Then
                        jjj = 0
                    Else
                        jjj = iii
                    End If

                    ' The default is moved whenever the group now holding it is not an entry.
                    If Not GetObject(jjj).IsEntry Or iii < 0 Then
                        ChangeDefault()
                    End If
                    'カスタマイズ 2010.08.04 17:40 e

                    DispListViewItem(lstServerGroupInfo.SelectedItems.Item(0))
                End If
            End With

            SetButtonsEnabled()

            ' The dialog is disposed only after its EditServerGroupInfo has been read back.
            fmEditServerGroup.Dispose()
            fmEditServerGroup = Nothing

            'フラグをリセット
            RollbackOrijin()

            Me.lstServerGroupInfo.Focus()

            'ツリーを更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub


        ''' <summary>
        ''' Makes the first group in list order whose IsEntry is True the default, in both the
        ''' setting and myDefaultServerGroup, then refreshes that row and the first row. iInt counts
        ''' list positions, so it matches row positions only while rows follow list order. For
        ''' example, if the first two groups are not entries and the third is, the third group's
        ''' Index becomes the default and row 2 is refreshed.
        ''' </summary>
        Private Sub ChangeDefault()
            Dim iInt As Integer = 0
            For Each sgi As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
                If sgi.IsEntry Then
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.DefaultServerGroup = sgi.Index
                    myDefaultServerGroup = sgi.Index
                    DispListViewItem(lstServerGroupInfo.Items.Item(iInt))
                    DispListViewItem(lstServerGroupInfo.Items.Item(0))
                    Return
                End If

                sgi = Nothing
                iInt = iInt + 1
            Next
            ' No group is an entry, so the default falls back to "1" and no row is refreshed here.
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.DefaultServerGroup = "1"
            myDefaultServerGroup = "1"
        End Sub

        ''' <summary>
        ''' objServerGeoupInfo is the object the dialog returned. Its flag is decided from the
        ''' baseline flag, not the one the dialog left, and the result replaces the list element at
        ''' intObjectIndex.
        ''' </summary>
        Private Sub DialogToObject(ByRef objServerGeoupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo, ByVal intObjectIndex As Integer)

            '値が変わっていない場合
            ' 　　元の状態で戻す
            '元の状態が　削除,登録の場合
            ' 　　編集済みとする
            '值が変わっていた場合にも
            ' 　　元の状態が　削除,登録の場合
            ' 　　編集済みとする


            Dim editflag As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Example: a group the user put back to match its baseline takes the baseline flag,
            ' even if the dialog's copy carried another one.
            editflag = GetOriginalInfo(intObjectIndex).EditFlag
            ' An unchanged group gets its original flag back. A changed group whose original flag
            ' was NotRegistered becomes Appended, and one that was Deleted becomes Modified;
            ' both are marked as registered. Any other flag keeps the value set by the dialog.
            If objServerGeoupInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                objServerGeoupInfo.EditFlag = editflag
            Else
                Select Case editflag
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        objServerGeoupInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                        objServerGeoupInfo.IsEntryInfo = True
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                        objServerGeoupInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                        objServerGeoupInfo.IsEntryInfo = True
                End Select
            End If

            ' Goes through GetObject's setter, which replaces the list element instead of copying
            ' fields into it.
            Me.GetObject(intObjectIndex) = objServerGeoupInfo
        End Sub

        ''' <summary>
        ''' 設定を取得/設定します。
        ''' </summary>
        Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            Get
                'サーバー設定の取得
                Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intObjectIndex)
            End Get
            Set(ByVal valueObject As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo)
                'サーバー設定の取得
                m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intObjectIndex) = valueObject
            End Set
        End Property

        ''' <summary>
        ''' Returns True and changes nothing as soon as any position differs from the baseline in
        ''' EditFlag or IsEntry. Only when all flags and entry states match does it replace each
        ''' differing group. It returns False in that case and also when the lists are equal. Both
        ''' lists are read by the same index, so they must have the same length.
        ''' </summary>
        Private Function RollbackOrijin() As Boolean
            Dim intIndex As Integer
            With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                If Not .ServerGroupInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList) Then
                    '一件でも編集したデータがあるかを確認する
                    For intIndex = 0 To .ServerGroupInfoList.Count - 1
                        If Not .ServerGroupInfoList.Item(intIndex).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(intIndex).EditFlag) Then
                            '編集フラグがanEditFlagと違っていればModeを返す
                            Return True
                        End If

                        '一番上のグループが登録されているかどうか判定
                        If Not .ServerGroupInfoList(intIndex).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intIndex).IsEntry) Then
                            'サーバーグループの登録状態が異なっていればModeを返す
                            Return True
                        End If

                    Next intIndex

                    '元の値に戻す
                    For intIndex = 0 To .ServerGroupInfoList.Count - 1
                        ' The baseline object is copied before it is stored, so later edits to the
                        ' working list leave the baseline unchanged.
                        If Not .ServerGroupInfoList.Item(intIndex).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(intIndex)) Then
                            '元の状態に戻す
                            .ServerGroupInfoList(intIndex) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intIndex).Copy()
                        End If
                    Next
                End If
            End With

            Return False

        End Function

#End Region

#Region "デフォルトボタンの処理"

        ''' <summary>
        ''' Makes the first selected group the default and updates the modify flag and group flags
        ''' against the baseline. It then rebuilds the list so the default marker moves.
        ''' </summary>
        Private Sub btnSetDefault_Acsd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault_AcsD.Click

            Dim intIndex As Integer
            ' The row position is kept so the same row can be reselected after DispListView, which
            ' selects the first row.
            intIndex = lstServerGroupInfo.SelectedIndices.Item(0)

            Dim objServerSettingOriginal As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting
            Dim objServerSetting As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting

            ' The number is read from the selected row's group Index, whatever the column layout.
            ' CInt drops any leading zeros, and ToString gives the unpadded form, for example
            ' "03" becomes "3".
            objServerSetting.DefaultServerGroup = CInt(SelectedObject(0).Index).ToString()

            'Default ServerGroup No. Modify Flagの設定
            If objServerSetting.DefaultServerGroup.Equals(objServerSettingOriginal.DefaultServerGroup) Then
                ' The modify flag compares the default as text with the baseline, so it clears
                ' again when the original default is chosen back.
                objServerSetting.DefaultServerModifyFlag = False
            Else
                objServerSetting.DefaultServerModifyFlag = True
            End If

            'Server List Edit Flagの設定
            SetServerSettingListEditFlag(objServerSetting, objServerSettingOriginal)

            ' A full rebuild is needed because both the old and the new default rows change their
            ' marker.
            DispListView()
            Me.lstServerGroupInfo.SelectedItems.Clear()
            Me.lstServerGroupInfo.Items.Item(intIndex).Selected = True
            SetButtonsEnabled()

            'Focus
            Me.lstServerGroupInfo.Focus()

            'ツリーを更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End Sub

        ''' <summary>
        ''' Adjusts flags in the working setting after the default changes, comparing the new and
        ''' baseline default positions. Only Modified and Registered groups change.
        ''' </summary>
        Private Sub SetServerSettingListEditFlag(ByVal objServerSetting As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting, _
            ByVal objOriginalServerSetting As DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting)

            ' Both default numbers are reduced by one before being compared with the zero-based
            ' loop index.
            Dim originalDefaultNumber As Integer
            Dim defaultNumber As Integer
            Dim objServerGroupInfo As DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo
            Dim intIndex As Integer

            '登録データの修正個所を調べる
            originalDefaultNumber = objOriginalServerSetting.DefaultServerGroupNumber() - 1
            defaultNumber = objServerSetting.DefaultServerGroupNumber() - 1

            For intIndex = 0 To objServerSetting.ServerGroupInfoList.Count - 1

                objServerGroupInfo = objServerSetting.ServerGroupInfoList.Item(intIndex)
                Select Case objServerGroupInfo.EditFlag

                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                        '変更した個所は、常に修正中とする。
                        ' 元々がの場合は元々へ戻ることを許す

                        'かつ　他にも動かして　元々の位置へ戻った場合はキャンセル
                        If intIndex = defaultNumber Or intIndex = originalDefaultNumber Then
                            ' A Modified group at the old or new default position goes back to
                            ' Registered when the default has moved. For example, with the default
                            ' moved from 1 to 3, positions 0 and 2 are checked, and a Modified
                            ' group at either becomes Registered.
                            If defaultNumber <> originalDefaultNumber Then
                                objServerGroupInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                            End If
                        End If

                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' An unedited group that matches its original is marked Modified when
                        ' the default has not moved, or when it sits at neither default position.
                        If defaultNumber = originalDefaultNumber Then
                            '元の位置が変更なしの場合に、修正中となる。
                            If objServerSetting.ServerGroupInfoList.Item(intIndex).Equals(objOriginalServerSetting.ServerGroupInfoList.Item(intIndex)) Then
                                ' Example: with the default unchanged, every Registered group that
                                ' equals its baseline becomes Modified.
                                objServerGroupInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        ElseIf Not intIndex = defaultNumber And Not intIndex = originalDefaultNumber Then
                            '元の位置かつ修正先のデフォルト位置でない場合
                            If objServerSetting.ServerGroupInfoList.Item(intIndex).Equals(objOriginalServerSetting.ServerGroupInfoList.Item(intIndex)) Then
                                ' Example: with the default moved from 1 to 3, a Registered group
                                ' at position 1 that equals its baseline becomes Modified, while
                                ' Registered groups at positions 0 and 2 stay as they are.
                                objServerGroupInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If

                End Select

                objServerGroupInfo = Nothing
            Next

        End Sub

#End Region


    End Class

End Namespace
