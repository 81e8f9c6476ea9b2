' Lists the device's CAbbr entries from m_DeviceInfo.DeviceData.Address.AbbrCollection in lstDial,
' filtered by send mode, and handles editing, copying, pasting, deleting and renumbering them.
' Each list row's Tag holds the entry's zero-based index in AbbrCollection (AbbrNo minus 1), and
' every handler reaches the data through that index, not through the row position. A change is
' judged against the entry at the same index in DeviceDataB02: an unchanged entry gets that
' entry's edit flag back, and a changed one becomes Modified or Appended. Deleting or renumbering
' also rewrites whatever points at the entry: group abbreviations, program keys, both TSI lists
' and fax forwarding. After a change the handlers redraw the affected rows, recount entries into
' the label, reset the buttons and update the tree held by m_ParameterInfo.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports Util = DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.SpeedDial
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.UserControl

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' m_DeviceManagementInfo, m_DeviceInfo and m_ParameterInfo come from AbstractMfpView, whose
''' constructor receives them. All reads and writes of entry data go through
''' m_DeviceInfo.DeviceData, and all baseline comparisons go through m_DeviceInfo.DeviceDataB02.
''' </summary>
Public Class MfpAbbrSetting
    Inherits AbstractMfpView

#Region " 定数 "

#End Region

#Region " 変数 "
    Public Event DataChanged()
    ''' <summary>
    ''' Number of free slots from the last GetDataCount call. GetAllEmptyCount returns it,
    ''' GetLaterEmptyCount and GetLaterEmptyCount4Imports fall back to it when nothing is selected,
    ''' and GetSelectedRowStatus compares the selected entry count against it.
    ''' </summary>
    Private myEmptyCount As Integer                                    '空き件数
    ''' <summary>
    ''' Number of registered entries from the last GetDataCount call; DispEntryCount writes it into
    ''' lblDialItemCount.
    ''' </summary>
    Private myEntryCount As Integer                                    '登録件数
    ''' <summary>
    ''' Created in myInit with the parameter info's message box title; it shows the error, yes/no
    ''' and link-warning prompts.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Bound to clbSendModeFilter in myInit. IsView asks it whether a send mode is currently
    ''' checked, which decides which entries DispListView shows.
    ''' </summary>
    Private myFilter As CFilter

    ''' <summary>
    ''' Unit suffix for the count label: a space followed by the label's text as it was when myInit
    ''' ran, before DispEntryCount first overwrote it.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between entry count and slot count in the label: " / ".
    ''' </summary>
    Private mySpltUnit As String

    ''' <summary>
    ''' Filled by Util.CAbbr.CreateSendModeList in myInit and handed to myFilter.Initialize. IsView
    ''' uses its last element as the send mode for slots that hold no entry.
    ''' </summary>
    Private mySendModeList() As String
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' The base constructor must run first so that m_ParameterInfo and m_DeviceInfo are set before
    ''' myInit reads them.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()

        ' Must follow InitializeComponent, because myInit styles the controls, reads the label
        ' text and attaches handlers to controls that only exist after it.
        myInit()

    End Sub

#End Region

#Region " 共通処理 "

    ''' <summary>
    ''' The order of steps matters. The send mode list must be built before the filter is
    ''' initialized with it. The columns must be reset before any rows are added. The label text
    ''' must be captured before GetDataCount replaces it. The ItemCheck handler is attached only
    ''' after myFilter.Initialize, so check changes made while initializing never trigger
    ''' DispListView.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myFilter = New CFilter(Me.clbSendModeFilter, m_ParameterInfo)

        'コントロールスタイル設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

        'リソース設定
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        'リスト項目の設定（ヘッダに関わる単位付）
        Util.CAbbr.CreateSendModeList(mySendModeList, m_ParameterInfo, m_DeviceInfo)

        'リストビュー初期化
        Me.InitListView()

        'フィルタリング情報の初期化
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.SpeedDial)

        ' Captured here, in the constructor path, because the first GetDataCount (from the Load
        ' handler) replaces lblDialItemCount.Text with the count string.
        myItemUnit = Space(1) + Me.lblDialItemCount.Text
        mySpltUnit = Space(1) + "/" + Space(1)

        ' These handlers are attached in code rather than with Handles, so SetlstDialHandlerEnable
        ' can detach and reattach the three lstDial ones. Calling it with False before True leaves
        ' exactly one copy of each.
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
        AddHandler lstDial.MouseUp, AddressOf Me.lstDial_MouseUp
        AddHandler lstDial.KeyUp, AddressOf Me.lstDial_KeyUp
        AddHandler lstDial.DoubleClick, AddressOf Me.lstDial_DoubleClick
    End Sub

    ''' <summary>
    ''' Applies the common list style, context menu and icon list to lstDial, then rebuilds the
    ''' columns from m_ParameterInfo.AbbrListColumn. DispListView and DispListViewItem assume that
    ''' column layout when they fill subitems.
    ''' </summary>
    Private Sub InitListView()
        '項目数取得
        CFormUtility.SetListViewStyle(lstDial, EditContextMenu, Me.ctlIconList.Items, True)

        'カラム再設定
        Util.CAbbr.ResetListColumns(m_ParameterInfo.AbbrListColumn, lstDial)
    End Sub

    ''' <summary>
    ''' A registered entry is shown when its own send mode is checked in the filter. An empty slot
    ''' has no meaningful send mode, so it is shown only when the last item of mySendModeList is
    ''' checked. Unchecking that item therefore hides every empty slot and leaves paste targets only
    ''' among the visible rows.
    ''' </summary>
    Private Function IsView(ByVal objAbbr As CAbbr) As Boolean

        If objAbbr.IsEntry Then
            'フィルタリング対象の場合は、返却
            Return myFilter.IsCheckSendMode(objAbbr.SendConfiguration.AddressInfo.SendMode)

        Else
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))

        End If

    End Function

    ''' <summary>
    ''' Maps a column item number from AbbrListColumn to the text for that column; any number
    ''' outside 0 to 6 yields an empty string. Item 0, the edit status text, always fills the first
    ''' column. The search key is shown only for entries where IsExist is true; for the rest the
    ''' column is blank.
    ''' </summary>
    Private Function GetItemData(ByVal objAbbr As CAbbr, ByVal intItemNo As Integer) As String

        Select Case intItemNo
            Case 0 'Address_EditFlag_Title
                Return m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)
            Case 1 'Address_DispAbbrNo_Title
                Return objAbbr.DispAbbrNo
            Case 2 'Common_Name
                Return objAbbr.Name
            Case 3 'Common_SendMode
                Return m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
            Case 4
                Return m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
            Case 5 'Common_WellUse
                Return m_ParameterInfo.GetWellUse(CBool(objAbbr.WellUse))
            Case 6 'Common_SearchKey
                If objAbbr.IsExist Then
                    Return m_ParameterInfo.GetSearchKey(objAbbr.SearchKey)
                Else
                    Return ""
                End If
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Rebuilds every row from AbbrCollection in collection order. The sorter is cleared before
    ''' adding, so rows stay in slot order and row positions follow AbbrNo among the visible
    ''' entries. Pass True for blnImport to skip the automatic first-row selection. Afterwards the
    ''' buttons and the count label are refreshed.
    ''' </summary>
    Public Sub DispListView(Optional ByVal blnImport As Boolean = False)

        Dim i As Integer

        'カーソルをビジーに
        Me.Cursor = Cursors.WaitCursor

        With lstDial
            .BeginUpdate()
            .Items.Clear()
            ' With a sorter set, each Add would re-sort the items. The paste search and the
            ' later-empty counting walk rows in order, so the rows must keep collection order.
            .ListViewItemSorter = Nothing

            For Each objAbbr As CAbbr In m_DeviceInfo.DeviceData.Address.AbbrCollection

                If IsView(objAbbr) Then
                    Dim ltvi As ListViewItem
                    ltvi = .Items.Add(Me.GetItemData(objAbbr, 0), UCtlIconListAddress.GetImageIndex(objAbbr))
                    With ltvi
                        ' Starts at 1 because column 0 is the item text. A hidden column adds no
                        ' subitem, so subitem positions count visible columns only;
                        ' DispListViewItem counts them the same way. For example, if column 2 is
                        ' hidden, the value for column 3 lands in subitem 2.
                        For i = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
                            If m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(i).ItemNo))
                            End If
                        Next

                        ' The Tag keeps the collection index, derived from AbbrNo. AbbrNo "7"
                        ' gives Tag 6, which GetAbbr(6) reads back. The handlers depend on slot k
                        ' always holding AbbrNo k+1.
                        .Tag = CInt(objAbbr.AbbrNo) - 1
                    End With
                End If

            Next

            .EndUpdate()

            ' Selects the first row after a normal rebuild so that edit and copy have a target. An
            ' import rebuild leaves the list without a selection.
            If blnImport = False Then
                If .Items.Count > 0 Then
                    If .SelectedItems.Count = 0 Then
                        .Items(0).Selected = True
                    End If
                End If
            End If

        End With

        'ボタン制御
        SetButtonsEnabled()

        'データ件数表示
        GetDataCount()

        'カーソルを元に戻す
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place from the entry its Tag points to, instead of rebuilding
    ''' the whole list. The column visibility must be unchanged since the row was built; otherwise
    ''' the visible-column counter m no longer matches the subitems the row has.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        With objListViewItem
            Dim objAbbr As CAbbr = Me.GetAbbr(Me.GetObjectIndex(objListViewItem))
            Dim i As Integer

            .ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)

            With .SubItems
                Dim m As Integer

                m = 0
                ' Subitem 0 is the item's own text, so the edit status is written there. The loop
                ' below then advances m only for visible columns.
                .Item(m).Text = Me.GetItemData(objAbbr, 0)

                For i = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
                    If m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
                        m += 1
                        .Item(m).Text = Me.GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(i).ItemNo)
                    End If
                Next

            End With

        End With

    End Sub

    ''' <summary>
    ''' A parameterized property, so callers can both read a slot and replace it (as SingleEdit and
    ''' the renumber handler do) using an index taken from a row Tag.
    ''' </summary>
    Private Property GetAbbr(ByVal intObjectIndex As Integer) As CAbbr
        Get
            Return m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)
        End Get
        Set(ByVal value As CAbbr)
            ' Replaces the object held in the slot; references to the previous object taken before
            ' this call no longer point at the stored entry.
            m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' Reads back the collection index that DispListView stored in the row's Tag.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Dim intIndex As Integer

        intIndex = CInt(intListViewItem.Tag)

        Return intIndex
    End Function

    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    ''' <summary>
    ''' GetDataCount runs first so that myEmptyCount and the label are set; DispListView then fills
    ''' the list and recounts.
    ''' </summary>
    Private Sub MfpAbbrSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ''データ件数表示
        GetDataCount()

        '一覧表示
        DispListView()

    End Sub

    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        ' Opens the keyword search over lstDial, using the columns that
        ' m_ParameterInfo.GetFindColumn derives from AbbrListColumn for items 0 and 2.
        Dim objFForm As New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, _
                                            lstDial, m_ParameterInfo.GetFindColumn(0, _
                                                         m_ParameterInfo.AbbrListColumn), _
                                                         m_ParameterInfo.GetFindColumn(2, _
                                                         m_ParameterInfo.AbbrListColumn), "")

        With objFForm
            ' The keyword is kept in m_ParameterInfo.FindKeyWord, so the next search opens with
            ' the last word entered, whatever the dialog result was.
            .FindWord = m_ParameterInfo.FindKeyWord
            .ShowDialog()

            m_ParameterInfo.FindKeyWord = .FindWord
            ' Disposed by hand because ShowDialog does not dispose the form; FindWord is read
            ' before disposal.
            .Dispose()
        End With

        '''ボタン制御
        SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' Edit dispatch by selection size: none shows an error and stops, one goes to SingleEdit, two
    ''' or more go to MultiEdit. The double-click and context menu handlers also arrive here through
    ''' PerformClick.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        'アイテムの選択チェック
        Select Case lstDial.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub

            Case 1
                '単一の場合、シングル変更へ
                SingleEdit()

            Case Else
                'Else の場合、複数一括変更
                MultiEdit()

        End Select

    End Sub

    ''' <summary>
    ''' 検索キーを返却します
    ''' </summary>
    ''' <param name="strSearchKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChangeSearchKey(ByVal strSearchKey As String) As String
        ' Turns an empty search key into the "NoSetting" marker. MultiEdit also uses that marker
        ' when selected keys differ, and SetMultiData never writes it, so an empty key and mixed
        ' keys are both left untouched.
        If strSearchKey = "" Then
            Return "NoSetting"
        Else
            Return strSearchKey
        End If
    End Function

    ''' <summary>
    ''' 一括編集メソッド
    ''' </summary>
    ''' <remarks>
    ''' 各微妙に異なる部分を除き、登録データ対象としている処理です。
    ''' Abstactに持って行こうかと思いましたが、
    ''' 量産への影響を考慮しここにとどめます。
    ''' </remarks>
    Private Sub MultiEdit()
        'コントロールされるインデックス
        Dim intObjectIndex, intIndex As Integer

        '共通のウェルユーズの値
        Dim bolWellUseValue As String = ""
        ' Holds the search key shared by all selected entries, or "NoSetting" when they differ or
        ' are empty. For example, keys "A","A" give "A" and keys "A","B" give "NoSetting".
        Dim strSearchKey As String = ""

        ''元データの参照先ライセンスデータ
        Dim dataReferLicence As New CReferLicence
        ' Set when any selected entry uses the Group or the Level licence mode. If both are set
        ' the selection is mixed, and all licence values handed to the dialog are cleared.
        Dim hasGroupNo As Boolean = False
        Dim hasLevelNo As Boolean = False
        Try


            ''選択アイテムの各種確認チェック>>設定可能グループを確認し、各項目へ入れる
            For intIndex = 0 To lstDial.SelectedItems.Count - 1
                ' The first selected entry seeds the common values, and later entries only clear
                ' them on a mismatch. For example, WellUse "1","1","0" ends as "", which makes the
                ' dialog show an indeterminate box.
                intObjectIndex = GetObjectIndex(lstDial.SelectedItems(intIndex))
                With m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)

                    'ListIndexOutOfRange対策
                    If intIndex = 0 Then
                        bolWellUseValue = .WellUse
                        strSearchKey = ChangeSearchKey(.SearchKey)
                    Else
                        'Wellusは 0=false,1=trueの２つしかない
                        If bolWellUseValue <> "" AndAlso CBool(bolWellUseValue) <> CBool(.WellUse) Then
                            bolWellUseValue = ""
                        End If
                        If strSearchKey <> "NoSetting" AndAlso strSearchKey <> ChangeSearchKey(.SearchKey) Then
                            strSearchKey = "NoSetting"
                        End If
                    End If

                    ' Keeps the group number only while every Group entry agrees; any difference
                    ' blanks it. Level entries are handled the same way below for the possible
                    ' level.
                    If .ReferLicence.UseReferLicence = "Group" Then
                        hasGroupNo = True
                        If intIndex = 0 Then
                            dataReferLicence.ReferGroupNo = .ReferLicence.ReferGroupNo
                        Else
                            If dataReferLicence.ReferGroupNo <> .ReferLicence.ReferGroupNo Then
                                dataReferLicence.ReferGroupNo = ""
                            End If
                        End If

                    ElseIf .ReferLicence.UseReferLicence = "Level" Then
                        hasLevelNo = True
                        If intIndex = 0 Then
                            dataReferLicence.ReferPossibleLevel = .ReferLicence.ReferPossibleLevel
                        Else
                            If dataReferLicence.ReferPossibleLevel <> .ReferLicence.ReferPossibleLevel Then
                                dataReferLicence.ReferPossibleLevel = ""
                            End If
                        End If
                    End If
                End With
            Next

            ' For a selection holding both modes there is no common mode to offer, so the mode and
            ' both values are blanked.
            If hasLevelNo And hasGroupNo Then
                dataReferLicence.ReferGroupNo = ""
                dataReferLicence.ReferPossibleLevel = ""
                dataReferLicence.UseReferLicence = ""
            ElseIf hasGroupNo Then
                dataReferLicence.UseReferLicence = "Group"
            ElseIf hasLevelNo Then
                dataReferLicence.UseReferLicence = "Level"
            End If

            ' A new dialog is created per call and disposed after use. Its return values are read
            ' only when the result is OK.
            Dim frm As New GUI.Setting.Address.SpeedDial.FMultiEdit(m_ParameterInfo, m_DeviceInfo)
            With frm

                .SearchKeyValue = strSearchKey
                ' "" means the selected WellUse values differed. The check state is set to
                ' Indeterminate so the dialog shows that, and SetMultiData skips WellUse unless
                ' the user picks a definite state.
                If bolWellUseValue = "" Then
                    .WellUseValue = True
                    .WellUseCheckState = CheckState.Indeterminate
                Else
                    .WellUseValue = CBool(bolWellUseValue)
                End If

                ' The same CReferLicence object is later passed to SetMultiData when
                ' ChkEdit_Reffer is set, so whatever it holds after the dialog closes is applied
                ' to every selected entry.
                .ReferData = dataReferLicence

                If .ShowDialog() = DialogResult.OK Then
                    ' The search key flag gates both the search key and WellUse, which go through
                    ' one SetMultiData call; the licence is applied separately.
                    If .ChkEdit_SearchKey Then
                        SetMultiData(.SearchKeyValue, .WellUseValue, .WellUseCheckState)
                    End If

                    If .ChkEdit_Reffer Then
                        SetMultiData(dataReferLicence)
                    End If
                End If
            End With
            frm.Dispose()

        Finally
            dataReferLicence = Nothing
        End Try


        ' Focus and tree update run whether the dialog was confirmed or cancelled.
        lstDial.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Returns the baseline entry at the same index in DeviceDataB02. Edit flags are decided
    ''' against it: an edited entry that again equals it gets its flag back.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV62.Device.Address.CAbbr
        Return m_DeviceInfo.DeviceDataB02.Address.AbbrCollection(intIndex)
    End Function

    ''' <summary>
    ''' Applies the common WellUse and search key from the multi-edit dialog to every selected
    ''' entry, then re-derives each entry's edit flag and redraws its row. WellUse is skipped while
    ''' the check state is Indeterminate; the search key is skipped when it is empty or "NoSetting".
    ''' </summary>
    Private Sub SetMultiData(ByVal strSearchKey As String, ByVal bolWellUse As Boolean, ByVal enmWellUseState As CheckState)

        'コントロールされるインデックス
        Dim intObjectIndex As Integer

        With lstDial
            For intIndex As Integer = 0 To .SelectedItems.Count - 1
                intObjectIndex = GetObjectIndex(.SelectedItems(intIndex))
                Dim objAbbr = m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)

                'ウェルユーズ変更
                If enmWellUseState <> CheckState.Indeterminate Then
                    ' Stored as the text of the Boolean, so the values written here are "True" or
                    ' "False".
                    objAbbr.WellUse = CStr(bolWellUse)
                End If

                '検索キー変更
                If Not strSearchKey.Equals("") AndAlso strSearchKey <> "NoSetting" Then
                    objAbbr.SearchKey = strSearchKey
                End If

                'EditFlag変更
                Dim editFlag As CEnumDefine.EEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag
                ' If the entry equals its baseline again, it gets the baseline flag back.
                ' Otherwise Registered becomes Modified and NotRegistered becomes Appended, and
                ' any other baseline flag leaves the current flag unchanged. For example, a
                ' Registered entry whose key changed becomes Modified, and reverting the key
                ' restores Registered.
                If objAbbr.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                    objAbbr.EditFlag = editFlag
                Else
                    Select Case editFlag
                        Case CEnumDefine.EEditFlag.Registered
                            objAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                        Case CEnumDefine.EEditFlag.NotRegistered
                            objAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                    End Select
                End If

                '小文字より、基本データの更新
                DispListViewItem(.SelectedItems(intIndex))

            Next
        End With

        'データ件数表示
        GetDataCount()

    End Sub

    ''' <summary>
    ''' Applies the licence data from the multi-edit dialog to every selected entry. The mode is
    ''' always written. The group number is written only for "Group"; for any other mode, "Level" or
    ''' blank, the possible level is written. The edit flag is then re-derived as in the other
    ''' overload.
    ''' </summary>
    Private Sub SetMultiData(ByVal referData As CReferLicence)

        'コントロールされるインデックス
        Dim intObjectIndex As Integer

        With lstDial
            For intIndex As Integer = 0 To .SelectedItems.Count - 1
                intObjectIndex = GetObjectIndex(.SelectedItems(intIndex))
                Dim objAbbr = m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)

                '参照許可変更
                objAbbr.ReferLicence.UseReferLicence = referData.UseReferLicence
                If referData.UseReferLicence = "Group" Then
                    objAbbr.ReferLicence.ReferGroupNo = referData.ReferGroupNo
                Else
                    objAbbr.ReferLicence.ReferPossibleLevel = referData.ReferPossibleLevel
                End If

                'EditFlag変更
                Dim editFlag As CEnumDefine.EEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag
                If objAbbr.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                    objAbbr.EditFlag = editFlag
                Else
                    Select Case editFlag
                        Case CEnumDefine.EEditFlag.Registered
                            objAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                        Case CEnumDefine.EEditFlag.NotRegistered
                            objAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                    End Select
                End If

                '小文字より、基本データの更新
                DispListViewItem(.SelectedItems(intIndex))

            Next
        End With

        'データ件数表示
        GetDataCount()

    End Sub

    ''' <summary>
    ''' 単一編集
    ''' </summary>
    ''' <remarks>編集処理を直接呼び出します</remarks>
    Private Sub SingleEdit()

        ''編集対象のインデックス
        Dim intObjectIndex As Integer = CInt(lstDial.SelectedItems(0).Tag)
        ''編集対象の短縮ＩＮＦＯ（EDITFLAGを変更しているのでコピーを取る）
        Dim objAbbrInfoTemp As CAbbr = Me.GetAbbr(intObjectIndex).Copy
        '選択時点で登録済みならFSelectModeを通らない
        Dim blnExistFlg As Boolean = objAbbrInfoTemp.IsExist

        ' An empty slot must first get a send mode through FSelectMode. Cancelling there ends the
        ' edit, because blnExistFlg stays False.
        If Not blnExistFlg Then
            '未登録なら登録モード選択ダイアログを表示
            Using frm As New GUI.Setting.Address.SpeedDial.FSelectMode(m_ParameterInfo, m_DeviceInfo)
                With frm
                    .EditAbbr = objAbbrInfoTemp
                    If .ShowDialog() = DialogResult.OK Then
                        objAbbrInfoTemp = .EditAbbr
                        blnExistFlg = True
                    End If
                End With
            End Using
        End If

        ' A slot that already existed, or one that just got a mode, opens the single edit dialog
        ' with both the working copy and a copy of the baseline entry.
        If blnExistFlg Then
            '登録済み（登録中を含めて）なら単一設定

            Using frm As New GUI.Setting.Address.SpeedDial.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
                With frm
                    'EDITインスタンスデータを復元
                    .EditAbbr = objAbbrInfoTemp

                    '編集前の状態を設定
                    .OriginalAbbr = Me.GetOriginalInfo(intObjectIndex).Copy

                    If .ShowDialog() = DialogResult.OK Then
                        '設定を保存

                        Dim editFlag As CEnumDefine.EEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag
                        Dim original As DataObjectV62.Device.Address.CAbbr = Me.GetOriginalInfo(intObjectIndex).Copy
                        ' When the licence mode is unchanged, the value the current mode does not
                        ' use is restored from the baseline: Group keeps the original level, and
                        ' Level keeps the original group number. Without this a hidden field could
                        ' differ and make Equals report a change that is not shown.
                        If .EditAbbr.ReferLicence.UseReferLicence.Equals(original.ReferLicence.UseReferLicence) Then
                            If .EditAbbr.ReferLicence.UseReferLicence = "Group" Then
                                .EditAbbr.ReferLicence.ReferPossibleLevel = original.ReferLicence.ReferPossibleLevel
                            ElseIf .EditAbbr.ReferLicence.UseReferLicence = "Level" Then
                                .EditAbbr.ReferLicence.ReferGroupNo = original.ReferLicence.ReferGroupNo
                            End If
                        End If

                        ' Same flag rule as SetMultiData, applied to the dialog's entry before it
                        ' is stored in the slot.
                        If .EditAbbr.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                            .EditAbbr.EditFlag = editFlag
                        Else
                            Select Case editFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    .EditAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    .EditAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If

                        ' Stores the dialog's object itself in the slot. Counting and redrawing
                        ' below read it from there.
                        Me.GetAbbr(intObjectIndex) = .EditAbbr

                        '小文字より、リスト表示と基本データの更新
                        GetDataCount()
                        DispListViewItem(lstDial.SelectedItems(0))

                    End If
                End With

                'ボタン制御
                SetButtonsEnabled()

                lstDial.Focus()

                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End Using

        End If
    End Sub

    ''' <summary>
    ''' ListView上の情報よりグレーアウト状態の取得
    ''' </summary>
    ''' <param name="objDataEmptyAll">データ空き状態</param>
    ''' <param name="objDataEmptyUnder">クリップボードデータ空き状態</param>
    ''' <param name="objDataExist">データ存在状態</param>
    ''' <param name="bolAllEdited">データ変更状態</param>
    ''' <param name="bolEnableEdit">選択データがすべてSpeedDialならTrue</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolEnableEdit As Boolean _
                                     )

        ' Works out the state of the current selection for the edit commands: whether the existing
        ' entries fit in the free slots, whether any exist, whether all are registered, whether
        ' the clipboard fits below the selection, and whether every entry's send mode is editable
        ' here. At least one row must be selected, because SelectedIndices(0) is read.
        Dim i As Integer
        Dim intEditCount As Integer = 0                                    '変更登録件数
        Dim intEntryCount As Integer = 0                                   '登録済件数
        Dim intEmptyCount As Integer = 0                                   '空きデータ件数
        Dim intSpeedCount As Integer = 0
        ' Send modes that count as editable. The five base modes are always present, WebDav is
        ' always added last, and the fax-related modes depend on device support and on the network
        ' fax type.
        Dim alllist As ArrayList = New ArrayList

        alllist.Add("Email")
        alllist.Add("Ftp")
        alllist.Add("Smb")
        alllist.Add("Box")
        alllist.Add("None")

        ' With fax support, Fax is always added, IPAddressFax when the network fax type is
        ' "IPAddressFax", and SipFax only with a SIP adapter and type "SipFax". Without fax
        ' support, Fax is added only when the device has prefix/suffix connection and an installed
        ' HDD.
        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
            alllist.Add("Fax")

            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                alllist.Add("IPAddressFax")
            End If

            If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter _
            AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                alllist.Add("SipFax")
            End If
        Else
            If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso _
               m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                alllist.Add("Fax")
            End If
        End If

        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            alllist.Add("Ifax")
        End If


        alllist.Add("WebDav")

        ' Counts, over the selected rows: entries where IsEntry is true, entries where IsExist is
        ' true, and entries whose send mode appears in alllist.
        For Each listItem As ListViewItem In lstDial.SelectedItems
            Dim objAbbrInfo As CAbbr = Me.GetAbbr(CInt(listItem.Tag))

            If objAbbrInfo.IsEntry Then
                intEditCount += 1
            End If

            If objAbbrInfo.IsExist Then
                intEntryCount += 1
            End If

            If alllist.Contains(objAbbrInfo.SendConfiguration.AddressInfo.SendMode) Then
                intSpeedCount += 1
            End If

        Next listItem

        ' LimitOver when more existing entries are selected than there are free slots in the whole
        ' collection. For example, 4 selected entries and 3 free slots give LimitOver.
        If intEntryCount > myEmptyCount Then
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        If intEntryCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intEditCount = lstDial.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' Counts non-existing rows from the first selected row to the end of the visible list.
        ' Rows hidden by the filter are not counted.
        For i = lstDial.SelectedIndices(0) To lstDial.Items.Count - 1
            If Not Me.GetAbbr(GetObjectIndex(lstDial.Items(i))).IsExist Then
                intEmptyCount += 1
            End If
        Next i

        ' The clipboard fits only if it holds no more entries than that count. For example, a
        ' clipboard of 5 with 3 free rows below the selection gives LimitOver.
        If m_ParameterInfo.FDeviceView.ClipBoardCountAbbr > intEmptyCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' True only when every selected entry's send mode is in alllist.
        If intSpeedCount = lstDial.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If

    End Sub

    ''' <summary>
    ''' 登録済データが存在するか？
    ''' </summary>
    ''' <param name="objDataExist">データ存在状態</param>
    ''' <returns>登録済データ存在時、TRUE</returns>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        ' Turns the existence status into a Boolean; NoEntryData gives False and ExistEntryData
        ' gives True.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select

    End Function

    ''' <summary>
    ''' ペースト可能な状態であるか
    ''' </summary>
    ''' <param name="objDataEmpty">データ空き状態</param>
    ''' <returns>True.ペースト可 False.ペースト不可</returns>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' LimitOver gives False and Normal gives True.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select

    End Function

    ''' <summary>
    ''' コピー可能な状態であるか
    ''' </summary>
    ''' <param name="objDataEmpty">データ空き状態</param>
    ''' <returns>True.ペースト可 False.ペースト不可</returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' An empty clipboard gives False whatever the empty status; otherwise the result follows
        ' the same mapping as IsEmptyPastedData.
        If m_ParameterInfo.FDeviceView.ClipBoardCountAbbr = 0 Then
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
    ''' Each SetEnabled method switches the toolbar button, the context menu item and the device
    ''' view's menu item together, so all three ways into a command stay in step.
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

    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        '選択されているItemの数のみ繰り返し
        '選択状態にかかわらず空であるデータが存在するので選択されているデータの数でループする

        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then

            ' abbrExits and groupOrProgramExits record links from group abbreviations and program
            ' keys. tsiAbbrExits records TSI links in a list that is switched on, and
            ' tsiAbbrExits2 records links in a list that is switched off. forwardAbbrExits records
            ' the fax forwarding link. Only the links that add a line to strFMsg lead to the
            ' second confirmation.
            Dim abbrExits As Boolean = False
            Dim groupOrProgramExits As Boolean = False
            ' Starts the link warning with its resource header; each link type found appends one
            ' more resource line below.
            Dim strFMsg As String = CResource.GetResource("Message_LinkedAbbr", "", "") & vbCrLf
            Dim tsiAbbrExits As Boolean = False
            Dim tsiAbbrExits2 As Boolean = False
            Dim forwardAbbrExits As Boolean = False

            ' Tsi.Enable is compared case-insensitively with "TRUE". A link in an enabled list
            ' adds a warning line. A link in a disabled list is recorded silently, but it still
            ' causes RemoveTsiAbbr to run later.
            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper().Equals("TRUE") Then
                With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                    For idx_ As Integer = 0 To lstDial.SelectedItems.Count - 1
                        Dim objAbbrTemp As CAbbr = Me.GetAbbr(CInt(lstDial.SelectedItems(idx_).Tag))
                        For idx As Integer = 0 To .TsiList.Count - 1
                            ' A TSI entry links to a selected entry either as an abbreviation
                            ' destination with the same AbbrNo, or as a box destination whose
                            ' BoxNo equals the entry's box ID. Both loops stop at the first hit,
                            ' so at most one warning line is added for this list.
                            If .TsiList(idx).IsDestinationAbbr AndAlso _
                             .TsiList(idx).AbbrNo.Equals(objAbbrTemp.AbbrNo) Then
                                tsiAbbrExits = True
                                strFMsg = strFMsg + vbCrLf + CResource.GetResource("LinkAbbrTsi", "", "")
                                Exit For
                            ElseIf .TsiList(idx).IsDestinationBox AndAlso _
                               .TsiList(idx).BoxNo.Equals(objAbbrTemp.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                tsiAbbrExits = True
                                strFMsg = strFMsg + vbCrLf + CResource.GetResource("LinkAbbrTsi", "", "")
                                Exit For
                            End If
                        Next
                        If tsiAbbrExits Then
                            Exit For
                        End If
                    Next
                End With
            Else
                With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                    For idx_ As Integer = 0 To lstDial.SelectedItems.Count - 1
                        Dim objAbbrTemp As CAbbr = Me.GetAbbr(CInt(lstDial.SelectedItems(idx_).Tag))
                        For idx As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(idx).IsDestinationAbbr AndAlso _
                             .TsiList(idx).AbbrNo.Equals(objAbbrTemp.AbbrNo) Then
                                tsiAbbrExits2 = True
                                Exit For
                            ElseIf .TsiList(idx).IsDestinationBox AndAlso _
                               .TsiList(idx).BoxNo.Equals(objAbbrTemp.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                tsiAbbrExits2 = True
                                Exit For
                            End If
                        Next
                        If tsiAbbrExits2 Then
                            Exit For
                        End If
                    Next
                End With
            End If

            ' TsiConfiguration2 is searched only when the first list gave no link of either kind.
            ' Its enable flag is compared with "ON" instead of "TRUE".
            If Not tsiAbbrExits AndAlso Not tsiAbbrExits2 Then
                If (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper.Equals("ON")) Then
                    With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                        For idx_ As Integer = 0 To lstDial.SelectedItems.Count - 1
                            Dim objAbbrTemp As CAbbr = Me.GetAbbr(CInt(lstDial.SelectedItems(idx_).Tag))
                            For idx As Integer = 0 To .TsiList.Count - 1
                                If .TsiList(idx).IsDestinationAbbr AndAlso _
                                 .TsiList(idx).AbbrNo.Equals(objAbbrTemp.AbbrNo) Then
                                    tsiAbbrExits = True
                                    strFMsg = strFMsg + vbCrLf + CResource.GetResource("LinkAbbrTsi", "", "")
                                    Exit For
                                ElseIf .TsiList(idx).IsDestinationBox AndAlso _
                                   .TsiList(idx).BoxNo.Equals(objAbbrTemp.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                    tsiAbbrExits = True
                                    strFMsg = strFMsg + vbCrLf + CResource.GetResource("LinkAbbrTsi", "", "")
                                    Exit For
                                End If
                            Next
                            If tsiAbbrExits Then
                                Exit For
                            End If
                        Next
                    End With
                Else
                    With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                        For idx_ As Integer = 0 To lstDial.SelectedItems.Count - 1
                            Dim objAbbrTemp As CAbbr = Me.GetAbbr(CInt(lstDial.SelectedItems(idx_).Tag))
                            For idx As Integer = 0 To .TsiList.Count - 1
                                If .TsiList(idx).IsDestinationAbbr AndAlso _
                                 .TsiList(idx).AbbrNo.Equals(objAbbrTemp.AbbrNo) Then
                                    tsiAbbrExits2 = True
                                    Exit For
                                ElseIf .TsiList(idx).IsDestinationBox AndAlso _
                                   .TsiList(idx).BoxNo.Equals(objAbbrTemp.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                    tsiAbbrExits2 = True
                                    Exit For
                                End If
                            Next
                            If tsiAbbrExits2 Then
                                Exit For
                            End If
                        Next
                    End With
                End If
            End If
            '削除

            Dim lstAbbrNo As ArrayList = New ArrayList()

            ' The numbers are collected as Int32 so they can be compared with the forwarding
            ' target as numbers. For example, a target of "007" matches the entry with AbbrNo "7".
            For Each lst As ListViewItem In lstDial.SelectedItems
                lstAbbrNo.Add(Convert.ToInt32(Me.GetAbbr(CInt(lst.Tag)).AbbrNo))
            Next

            ''Fax転送の確認
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
                ' Forwarding counts only when its condition is set and not "None", its kind is
                ' "Abbr", and its target is numeric.
                If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("") AndAlso _
                     Not .Condition.Equals("None") AndAlso .Kind.Equals("Abbr") AndAlso IsNumeric(.TargetNo) Then
                    Dim strForwardAbbrNo As Integer
                    strForwardAbbrNo = Convert.ToInt32(.TargetNo)

                    If lstAbbrNo.Contains(strForwardAbbrNo) Then
                        forwardAbbrExits = True
                        strFMsg = strFMsg + vbCrLf + CResource.GetResource("LinkAbbrForwarding", "", "")

                    End If

                End If
            End With

            Dim linkExits As Boolean = False

            ' Stops early once both a group link and a program key link have been found, because
            ' the flags cannot change further.
            For Each lst As ListViewItem In lstDial.SelectedItems

                Dim objAbbrInfo As CAbbr = Me.GetAbbr(CInt(lst.Tag))
                If Not abbrExits Then
                    abbrExits = Util.CGroupAbbr.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, objAbbrInfo.AbbrNo)
                End If

                If Not groupOrProgramExits Then
                    groupOrProgramExits = Util.CProgramKey.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, objAbbrInfo.AbbrNo, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                End If

                If abbrExits Or groupOrProgramExits Then
                    linkExits = True
                    If abbrExits And groupOrProgramExits Then
                        Exit For

                    End If
                End If
            Next
            If abbrExits Then
                strFMsg = strFMsg + vbCrLf + CResource.GetResource("SendMode_GroupAbbr", "", "")
            End If
            If groupOrProgramExits Then
                strFMsg = strFMsg + vbCrLf + CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            End If

            ' The second confirmation appears only when there are links. Answering No leaves every
            ' entry and every link as it was.
            If linkExits OrElse forwardAbbrExits OrElse tsiAbbrExits Then
                strFMsg = strFMsg + vbCrLf + CResource.GetResource("Message_DoDeleteGroup", "", "")
                If Me.myMessageBox.ShowYesNoMsgNatural(strFMsg) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            Try
                '一括削除のためParamUpdate用メッセージ表示もキャンセル
                Me.Cursor = Cursors.WaitCursor
                lstDial.BeginUpdate()

                ' Receives the numbers of all selected entries together with the group, program
                ' key and TSI data, before any entry is reset.
                Util.CGroupAbbr.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, lstAbbrNo, Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi)

                For idx As Integer = 0 To lstDial.SelectedItems.Count - 1
                    Dim objAbbrTemp As CAbbr = Me.GetAbbr(CInt(lstDial.SelectedItems(idx).Tag))
                    With objAbbrTemp
                        ' On delete, Modified and Registered become Deleted. Appended, OnError and
                        ' OnErrorDuplicate become NotRegistered. Any other flag is left as it is.
                        Select Case .EditFlag
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                .EditFlag = CEnumDefine.EEditFlag.Deleted
                                '新規追加データを削除した時，削除フラグを追加
                            Case CEnumDefine.EEditFlag.Appended
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                            Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        End Select
                        .SetDefault(False)

                        Util.CProgramKey.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .AbbrNo)

                        ''Fax転送
                        If forwardAbbrExits AndAlso IsNumeric(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) AndAlso (Convert.ToInt32(.AbbrNo) = Convert.ToInt32(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo)) Then
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
                        End If
                        ''Tsi
                        If tsiAbbrExits Or tsiAbbrExits2 Then
                            RemoveTsiAbbr(.AbbrNo)
                        End If

                    End With
                    ' Redraws the row in place; the entry's slot and Tag stay the same, so only
                    ' its contents and icon change.
                    DispListViewItem(lstDial.SelectedItems(idx))

                Next idx

                lstDial.EndUpdate()

                'データ件数表示更新
                GetDataCount()

                ''ボタン制御
                SetButtonsEnabled()

                lstDial.Focus()

                '文字数カウンタ更新
                m_ParameterInfo.UpdateListViewByDeleteSpeedDial()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

            Catch ex As Exception
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Copies only selected entries where IsEntry is true; empty slots are skipped. The resulting
    ''' collection goes to the device view's clipboard, and an empty selection yields an empty
    ''' clipboard.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

        Dim objAbbrInfo As CAbbr
        Dim objClipBoard As New CAbbrCollection
        For Each lstItem As ListViewItem In lstDial.SelectedItems
            objAbbrInfo = Me.GetAbbr(CInt(lstItem.Tag))


            If objAbbrInfo.IsEntry Then
                If (objAbbrInfo.ReferLicence.UseReferLicence = "Group") Then
                    With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
                        ' For the Group mode, the entry's possible level is filled from the
                        ' device's licence group list. ReferGroupNo is one-based, so group "3"
                        ' reads ReferLicenceGroupList(2). This writes into the stored entry itself
                        ' before the copy is taken.
                        objAbbrInfo.ReferLicence.ReferPossibleLevel = .ReferLicenceGroupList(CInt(objAbbrInfo.ReferLicence.ReferGroupNo) - 1).ReferPossibleLevel
                    End With
                End If

                objClipBoard.Add(objAbbrInfo.Copy)
            End If

        Next

        'ClipBoard格納
        Me.m_ParameterInfo.FDeviceView.ClipBoardCopyAbbr(objClipBoard)

        objClipBoard = Nothing

    End Sub
    Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        Dim objDeviceType As bt.psa.v2.Plugin.InterfaceDefine.Transfer.CDragData.ETransferDeviceType
        Dim intIndex As Integer                '' クリップボードデータインデックス
        Dim intFirstAbbrIndex As Integer       '' 選択データインデックス
        Dim intListIndex As Integer            '' ListViewのインデックス
        Dim intFirstListIndex As Integer       '' Listviewの対象行インデックス
        Dim lstClipBoardAbbr As CAbbrCollection
        Dim strCurrentAbbrNo As String

        Dim message As String = ""
        Dim dateText As String

        ' Util.CAbbr.GetPasteEnableData reduces the clipboard to the entries this device can take.
        ' If some were dropped, the user chooses whether to paste the rest; if none remain,
        ' nothing happens.
        lstClipBoardAbbr = Util.CAbbr.GetPasteEnableData(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                                                    Me.m_ParameterInfo.FDeviceView.ClipBoardPasteAbbr, _
                                                    m_DeviceInfo, m_DeviceManagementInfo, Me.m_ParameterInfo)

        '' クリップボードデータ数と実際にペースト可能なデータ数を比較する
        If lstClipBoardAbbr.Count <> Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        If lstClipBoardAbbr.Count = 0 Then
            Exit Sub
        End If

        ' Pasting starts at the first selected row, so a selection is required. Each clipboard
        ' entry goes into the next free row at or after the current position.
        intFirstListIndex = lstDial.SelectedIndices(0)

        Dim data As CAbbr

        ''短縮ペースト
        'Fax->短縮で貼り付け可能
        'SipFax->短縮で貼り付け不可能
        objDeviceType = Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceType
        For intIndex = 0 To lstClipBoardAbbr.Count - 1

            ' For example, with row 4 selected and rows 4 and 5 occupied, the first entry goes
            ' into row 6 and the search for the second starts at row 7. When no free row is left,
            ' the remaining clipboard entries are dropped.
            intListIndex = Me.SearchPasteItemByList(intFirstListIndex)

            If (intListIndex < 0) Then
                Exit For
            End If

            With m_DeviceInfo.DeviceData.Address.AbbrCollection
                intFirstAbbrIndex = Me.GetObjectIndex(lstDial.Items(intListIndex))
                strCurrentAbbrNo = .Item(intFirstAbbrIndex).AbbrNo
                ' The slot gets a copy of the clipboard entry and is then marked Appended. The
                ' slot's own AbbrNo is put back, so the rule that slot k holds AbbrNo k+1 still
                ' holds.
                .Item(intFirstAbbrIndex) = lstClipBoardAbbr.Item(intIndex).Copy
                data = .Item(intFirstAbbrIndex)

                data.EditFlag = CEnumDefine.EEditFlag.Appended
                data.AbbrNo = strCurrentAbbrNo
                '@ Add 2009/12/21
                data.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strCurrentAbbrNo
                If Not data.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing Then
                    If data.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                        data.SendConfiguration.AddressInfo.SmimeData = "Exist"
                    End If
                End If
                '「Fax」モードのときのみFAX回線を置き換える
                If (data.WhatIsMySendMode = CEnumDefine.SendModeType.Fax) Then

                    ' Only for Fax mode, the communication line is taken from the clipboard entry
                    ' and then checked against this device. Line2, Line3 or Line4 become "None"
                    ' when the device lacks that line or the line is set to "ReceiveOnly".
                    data.FaxConfiguration.FaxCommonMode.CommLine.CommLine = lstClipBoardAbbr.Item(intIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine

                    Select Case data.FaxConfiguration.FaxCommonMode.CommLine.CommLine
                        Case "Line2"
                            If Not m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd _
                            OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting = "ReceiveOnly" Then
                                data.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        Case "Line3"
                            If Not m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd _
                            OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting = "ReceiveOnly" Then
                                data.FaxConfiguration.FaxCommonMode.CommLine.CommLine = _
                               "None"
                            End If
                        Case "Line4"
                            If Not m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th _
                            OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting = "ReceiveOnly" Then
                                data.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                    End Select
                End If

                dateText = ""
                ' The date passed to the validator comes from the baseline device date setting, or
                ' from the current time when the year is missing. For example, year "2020", month
                ' "3", day "5" gives that date at midnight. The text uses the current culture's
                ' format.
                Dim obj As CCommonTime = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
                If IsNothing(obj.Year) OrElse obj.Year.Length = 0 Then
                    Dim myDate As Date = Now
                    dateText = myDate.ToString
                Else
                    Dim myDate As New Date(Convert.ToInt32(obj.Year), _
                                           Convert.ToInt32(obj.Month), _
                                           Convert.ToInt32(obj.Day))
                    dateText = myDate.ToString
                End If

                ' An entry that fails validation is still pasted, flagged OnError.
                If Not Util.CAbbr.Validator(.Item(intFirstAbbrIndex), message, "", dateText, Me.m_ParameterInfo.IsSupportPrefixSuffix(m_DeviceInfo)) Then
                    .Item(intFirstAbbrIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                End If
            End With
            Me.DispListViewItem(lstDial.Items(intListIndex))
            ' The next search starts just past the row used here, so each free row receives at
            ' most one entry.
            intFirstListIndex = intListIndex + 1
        Next

        'データ件数表示
        GetDataCount()

        ''ボタン制御
        SetButtonsEnabled()

        lstDial.Focus()

        'ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' 貼り付けリスト検索
    ''' </summary>
    ''' <param name="intFirstListIndex">初期ListViewインデックス</param>
    ''' <returns>次のペースト対象項目のインデックスを返却する</returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

        ' Returns the list row index of the first row at or after intFirstListIndex whose entry
        ' does not exist and is not flagged Deleted, or -1 when the start lies past the end or no
        ' such row exists. Deleted slots are skipped so their pending deletion is not overwritten
        ' by a paste.
        Dim intIndex As Integer                'ListViewインデックス
        Dim intObjectIndex As Integer          '実対象インデックス
        Dim intListIndex As Integer = -1       '''コントロールされるインデックス

        If intFirstListIndex > lstDial.Items.Count - 1 Then
            Return intListIndex
        End If

        With lstDial
            For intIndex = intFirstListIndex To .Items.Count - 1
                intObjectIndex = Me.GetObjectIndex(.Items(intIndex))
                Dim objAbbrInfo As CAbbr = Me.GetAbbr(intObjectIndex)
                '未登録（値なしも含めて）＆Delete以外なら対象
                If Not objAbbrInfo.IsExist And Not (objAbbrInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    intListIndex = intIndex
                    Exit For
                End If
            Next
        End With

        Return intListIndex

    End Function

    ''' <summary>
    ''' ListView通常処理のイベントの追加と削除
    ''' </summary>
    ''' <param name="enable"></param>
    ''' <remarks></remarks>
    Private Sub SetlstDialHandlerEnable(ByVal enable As Boolean)
        ' Removing and adding the same three handlers keeps one copy of each only when removal
        ' comes first. A repeated AddHandler would make each event run twice.
        If enable Then
            AddHandler Me.lstDial.MouseUp, AddressOf Me.lstDial_MouseUp
            AddHandler Me.lstDial.KeyUp, AddressOf Me.lstDial_KeyUp
            AddHandler Me.lstDial.DoubleClick, AddressOf Me.lstDial_DoubleClick
        Else
            RemoveHandler Me.lstDial.MouseUp, AddressOf Me.lstDial_MouseUp
            RemoveHandler Me.lstDial.KeyUp, AddressOf Me.lstDial_KeyUp
            RemoveHandler Me.lstDial.DoubleClick, AddressOf Me.lstDial_DoubleClick
        End If
    End Sub

    ''' <summary>
    ''' MouseUp
    ''' </summary>
    ''' <param name="sender">イベントソースオブジェクト</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstDial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ''ボタン制御
        SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' KeyUp
    ''' </summary>
    ''' <param name="sender">イベントソースオブジェクト</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstDial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ''ボタン制御
        SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' DoubleClick
    ''' </summary>
    ''' <param name="sender">イベントソースオブジェクト</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstDial_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '編集処理を行う
        Me.btnEdit_AcsD.PerformClick()

        ''ボタン制御
        SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' データ件数カウント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDataCount()
        ' Util.CAbbr.DataCount receives the collection together with myEntryCount, myEmptyCount
        ' and a local default count. The entry count is then shown, and myEmptyCount is kept for
        ' the empty-count methods.
        Dim intDefaultCount As Integer

        Util.CAbbr.DataCount(m_DeviceInfo.DeviceData.Address.AbbrCollection, myEntryCount, myEmptyCount, intDefaultCount)

        ''データ件数表示
        Me.DispEntryCount(myEntryCount)

    End Sub

    ''' <summary>
    ''' データ件数表示
    ''' </summary>
    ''' <param name="intEntryCount">ユーザー登録件数</param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)

        ' Example: 12 registered entries in 500 slots show "12 / 500" followed by the captured
        ' unit text.
        Me.lblDialItemCount.Text = intEntryCount.ToString & mySpltUnit & m_DeviceInfo.DeviceData.Address.AbbrCollection.Count & myItemUnit

    End Sub


    ''' <summary>
    ''' Each context menu item forwards to its button. PerformClick raises Click only when the
    ''' button can be selected, that is, when it is enabled and visible.
    ''' </summary>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        Me.btnCopy_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Me.btnPaste_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        Me.btnFind_AcsD.PerformClick()
    End Sub

#End Region


#Region " フィルタ "

    '重複イベント呼び出し禁止
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        ' ItemCheck is raised before the item's checked state changes, so the filter takes the new
        ' state from e. The list is rebuilt right away, which also clears and resets the
        ' selection.
        myFilter.SetFilterItem(e)

        ''リスト再表示
        DispListView()
    End Sub

#End Region

#Region " データ件数インターフェース "

    ''' <summary>
    ''' データ件数インターフェース
    ''' </summary>
    ''' <returns>空きエリア件数</returns>
    ''' <remarks></remarks>
    Public Function GetAllEmptyCount() As Integer

        ' Returns the free slot count from the last GetDataCount call; it is not recounted here.
        Return myEmptyCount

    End Function

#End Region

#Region " 削除制御整合線 "

    ''' <summary>
    ''' データ件数インターフェース
    ''' </summary>
    ''' <returns>空きエリア件数</returns>
    ''' <remarks>選択箇所から以降の空きデータ件数</remarks>
    Public Function GetLaterEmptyCount() As Integer
        ' With nothing selected, the total free count is returned. Otherwise the count starts at
        ' the collection index of the first selected row and includes slots hidden by the filter.
        ' For example, with the selection on AbbrNo 10 in a collection of 20 slots, slots 10 to 20
        ' are checked.
        Dim intEmptyCount As Integer                         '空きデータ件数
        Dim intSelectRow As Integer                          '選択行
        Dim intLoop As Integer                               'Loop

        With lstDial

            If .SelectedItems.Count = 0 Then
                Return myEmptyCount
            End If

            ' Counts non-entry slots from the first selected row's entry to the end of
            ' AbbrCollection.
            intSelectRow = GetObjectIndex(.Items(.SelectedIndices(0)))
            intEmptyCount = 0

            With Me.m_DeviceInfo.DeviceData.Address
                For intLoop = intSelectRow To .AbbrCollection.Count - 1
                    If Not .AbbrCollection(intLoop).IsEntry Then
                        intEmptyCount += 1
                    End If
                Next
            End With

        End With

        Return intEmptyCount

    End Function

    ''' <summary>
    ''' 現在の選択行を取得
    ''' </summary>
    ''' <returns>選択行</returns>
    ''' <remarks></remarks>
    Public Function GetSelectRow() As Integer

        ' Returns the list row index of the first selected row, or 0 when nothing is selected. Row
        ' 0 and no selection are therefore indistinguishable here.
        If lstDial.SelectedItems.Count = 0 Then
            Return 0
        End If

        Return lstDial.SelectedIndices(0)

    End Function

    ''' <summary>
    ''' フォーカスのある行を取得
    ''' </summary>
    ''' <returns>選択行</returns>
    ''' <remarks></remarks>
    Public Function GetFocusRow() As Integer

        'フォーカスのある項目数が0の場合(新規)は-1を設定する
        If GetSelectRow() = 0 AndAlso lstDial.SelectedItems.Count = 0 Then
            ' -1 marks the case where nothing is selected, which GetSelectRow would report as row
            ' 0.
            Return -1

        Else
            Return GetSelectRow()

        End If
    End Function

    ''' <summary>
    ''' フォーカスのある行を設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFocusRow(ByVal intTargetRow As Integer)

        ' The index is a list row position as returned by GetSelectRow. An index outside the list
        ' throws ArgumentOutOfRangeException.
        lstDial.Items(intTargetRow).Selected = True

    End Sub

#End Region

#Region "deleteTsiAbbr"
    ''' <summary>
    ''' Resets every TSI entry in both lists whose destination is "Abbr" and whose AbbrNo equals
    ''' sTargetNo: the destination becomes "None", the three numbers become "1", and the TSI text is
    ''' cleared. Returns False when an exception stops the reset part way, and True otherwise.
    ''' </summary>
    Private Function RemoveTsiAbbr(ByVal sTargetNo As String) As Boolean
        Dim bFlag As Boolean = True
        Try
            '-------------------------------------------------------------------------
            'TSIのセンタ&バックアップ＼＼KN SS区別
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For idx As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(idx).AbbrNo.Equals(sTargetNo) AndAlso .TsiList(idx).Destination.Equals("Abbr") Then
                        .TsiList(idx).Destination = "None"
                        .TsiList(idx).AbbrNo = "1"
                        .TsiList(idx).BoxNo = "1"
                        .TsiList(idx).GroupAbbrNo = "1"
                        .TsiList(idx).TsiInfo = ""
                    End If
                Next
            End With

            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                For idx As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(idx).AbbrNo.Equals(sTargetNo) AndAlso .TsiList(idx).Destination.Equals("Abbr") Then
                        .TsiList(idx).Destination = "None"
                        .TsiList(idx).AbbrNo = "1"
                        .TsiList(idx).BoxNo = "1"
                        .TsiList(idx).GroupAbbrNo = "1"
                        .TsiList(idx).TsiInfo = ""
                    End If
                Next
            End With
            '--------------------------------------------------------------------------
        Catch ex As Exception
            bFlag = False
        End Try
        Return bFlag
    End Function
#End Region
#Region " 名称一括変更 "

    ''' <summary>
    ''' Moves the first selected entry to another slot number chosen in FAbbrNoChange, which
    ''' receives the collection and a copy of the entry. The old slot is emptied or marked Deleted,
    ''' the target slot gets the entry as Appended, and all links are pointed at the new number.
    ''' </summary>
    Private Sub btnChangeNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeNo_AcsD.Click
        Dim intObjectIndex As Integer
        Dim frm As New GUI.Common.FAbbrNoChange(m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                        Me.GetAbbr(CInt(lstDial.SelectedItems(0).Tag)).Copy, _
                                        Me.m_DeviceInfo, _
                                        Me.m_ParameterInfo, _
                                        "data/PSDA_1deviceAbbrSetting.html#changeNo")
        Try
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strNewAbbrNO As String, _
                    strOldAbbrNO As String = ""

                strNewAbbrNO = frm.ChangeNo
                intObjectIndex = CInt(lstDial.SelectedItems(0).Tag)
                ' The With block works on a snapshot taken before the source slot is changed
                ' below, so the copy placed in the target still has the original data and number.
                With Me.GetAbbr(intObjectIndex).Copy

                    If .OldAbbrNo.Length = 0 Then
                        strOldAbbrNO = .AbbrNo
                    Else
                        strOldAbbrNO = .OldAbbrNo
                    End If

                    '移動元の番号
                    If Me.GetAbbr(intObjectIndex).EditFlag <> CEnumDefine.EEditFlag.Appended Then
                        Me.GetAbbr(intObjectIndex).EditFlag = CEnumDefine.EEditFlag.Deleted
                    Else
                        '新しく追加している場合
                        If Me.GetAbbr(intObjectIndex).EditFlag = CEnumDefine.EEditFlag.Appended Then
                            Me.GetAbbr(intObjectIndex).SetDefault(False)
                        End If
                    End If


                    '移动后的编号
                    Me.GetAbbr(CInt(strNewAbbrNO) - 1) = .Copy
                    Me.GetAbbr(CInt(strNewAbbrNO) - 1).AbbrNo = strNewAbbrNO
                    Me.GetAbbr(CInt(strNewAbbrNO) - 1).EditFlag = CEnumDefine.EEditFlag.Appended
                    Me.GetAbbr(CInt(strNewAbbrNO) - 1).OldAbbrNo = strOldAbbrNO
                    ' Links are redirected from the snapshot's AbbrNo, which is still the source
                    ' number.
                    chengeAbbrLink(.AbbrNo, strNewAbbrNO, .IsSendModeTypeBox)
                    '文字数カウンタ更新
                    m_ParameterInfo.UpdateListViewByDeleteSpeedDial()

                    'データ件数表示更新
                    GetDataCount()

                    '表示更新
                    DispListViewItem(lstDial.SelectedItems(0))
                    ' Finds the target's row by Tag, because row positions differ from slot
                    ' indexes when the filter hides rows. A hidden target has no row, and nothing
                    ' is redrawn for it.
                    For Each objNewItem As ListViewItem In lstDial.Items
                        If CInt(objNewItem.Tag) = CInt(strNewAbbrNO) - 1 Then
                            DispListViewItem(objNewItem)
                            Exit For
                        End If
                    Next

                    'ボタン制御
                    SetButtonsEnabled()
                    lstDial.Focus()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

                End With

            End If

        Catch ex As Exception
            ' Any exception ends the move without a message; the dialog is disposed in Finally
            ' either way.
            Exit Sub
        Finally
            frm.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' 短缩联动修改
    ''' </summary>
    ''' <param name="tgtAbbrNo">旧短缩编号</param>
    ''' <param name="newAbbrNo">新短缩编号</param>
    ''' <remarks></remarks>
    Private Sub chengeAbbrLink(ByVal tgtAbbrNo As String, _
                               ByVal newAbbrNo As String, _
                               ByVal isBox As Boolean)
        ' Finds which data refers to the old number, then rewrites each kind found: groups,
        ' program keys, TSI lists and fax forwarding. Last, it moves the S/MIME address number of
        ' the entry now in the new slot. The TSI search here matches on AbbrNo alone, while
        ' changeAbbrLink_Tsi rewrites only entries whose destination is "Abbr".
        Dim i As Integer = 0
        Dim groupExit As Boolean = False
        Dim programExit As Boolean = False
        Dim tsiExit As Boolean = False
        Dim forwardExit As Boolean = False
        Dim hasTsi As Boolean = False
        '检索联动群组
        groupExit = Util.CGroupAbbr.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, tgtAbbrNo)

        '检索联动群组项目
        programExit = Util.CProgramKey.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, tgtAbbrNo, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)

        'TSI检索设定
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            For i = 0 To .TsiList.Count - 1
                ' When the moved entry is a box (isBox is True) no TSI match is recorded, so both
                ' TSI lists are left unchanged.
                If Not isBox AndAlso .TsiList(i).AbbrNo.Equals(tgtAbbrNo) Then
                    tsiExit = True
                    Exit For
                End If
            Next
        End With

        'TSI-tsi検索設定
        If Not tsiExit Then
            ' The second TSI list is searched only when the first had no match, but
            ' changeAbbrLink_Tsi rewrites matches in both lists.
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                For i = 0 To .TsiList.Count - 1
                    If Not isBox AndAlso .TsiList(i).AbbrNo.Equals(tgtAbbrNo) Then
                        tsiExit = True
                        Exit For
                    End If
                Next
            End With
        End If


        'Fax转送检索
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
            ' Unlike deletion, the target is compared as text here, so "007" does not match AbbrNo
            ' "7".
            If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") AndAlso _
                 .Kind.Equals("Abbr") AndAlso .TargetNo.Equals(tgtAbbrNo) Then
                forwardExit = True
            End If
        End With

        If groupExit = True Then
            '群组联动修改
            changeAbbrLink_Group(tgtAbbrNo, newAbbrNo)
        End If

        If programExit = True Then
            '群组项目联动
            changeAbbrLink_Program(tgtAbbrNo, newAbbrNo)
        End If

        If tsiExit = True Then
            'TSI联动
            changeAbbrLink_Tsi(tgtAbbrNo, newAbbrNo)
        End If

        If forwardExit AndAlso tgtAbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = newAbbrNo
        End If

        '当前变更地址SMIME_DATA变更
        With Me.GetAbbr(CInt(newAbbrNo) - 1).SendConfiguration.AddressInfo

            If .SmimeData = "Exist" Then
                .SmimeSetting.AddressNo = newAbbrNo
            End If
        End With
    End Sub


    ''' <summary>
    ''' 变更群组内短缩编号
    ''' </summary>
    ''' <param name="tgtAbbrNo">旧短缩编号</param>
    ''' <param name="newAbbrNo">新短缩编号</param>
    ''' <remarks></remarks>
    Private Sub changeAbbrLink_Group(ByVal tgtAbbrNo As String, _
                               ByVal newAbbrNo As String)
        ' Replaces every occurrence of the old number in each registered group's AbbrNoList and
        ' flags changed groups Modified. Program keys that send to such a group are flagged as
        ' well, because the group's contents changed even though its number did not.
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim existFlg As Boolean = False
        With Me.m_DeviceInfo.DeviceData.Address
            For i = 0 To .GroupAbbrCollection.Count - 1
                existFlg = False
                With .GroupAbbrCollection(i)
                    If .IsEntry Then
                        For j = 0 To .AbbrNoList.Count - 1
                            If .AbbrNoList(j) = tgtAbbrNo Then
                                .AbbrNoList(j) = newAbbrNo
                                existFlg = True
                            End If
                        Next

                        If existFlg Then
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                            If Util.CProgramKey.IsFoundLinkGroupAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .GroupAbbrNo) = True Then
                                changeAbbrLink_ProgramByGroup(.GroupAbbrNo)
                            End If
                        End If
                    End If
                End With
            Next
        End With
    End Sub


    ''' <summary>
    ''' 变更群组项目内短缩编号
    ''' </summary>
    ''' <param name="tgtAbbrNo">旧短缩编号</param>
    ''' <param name="newAbbrNo">新短缩编号</param>
    ''' <remarks></remarks>
    Private Sub changeAbbrLink_Program(ByVal tgtAbbrNo As String, _
                               ByVal newAbbrNo As String)
        ' Rewrites the number of each registered program key that sends to this entry (SendMode
        ' "Abbr") and flags it Modified.
        Dim i As Integer = 0
        Dim existFlg As Boolean = False
        With Me.m_DeviceInfo.DeviceData.Address
            For i = 0 To .ProgramKeyCollection.Count - 1
                existFlg = False
                With .ProgramKeyCollection(i)
                    If .IsEntry Then

                        With .SendConfiguration.AddressInfo
                            If .SendMode = "Abbr" AndAlso tgtAbbrNo = .AbbrNo Then
                                .AbbrNo = newAbbrNo
                                existFlg = True
                            End If
                        End With
                        If existFlg Then
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                        End If
                    End If
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' 変更群组项目内短缩编号（群组用）
    ''' </summary>
    ''' <param name="tgtAbbrNo">群组编号</param>
    ''' <remarks></remarks>
    Private Sub changeAbbrLink_ProgramByGroup(ByVal tgtAbbrNo As String)
        ' The argument is a group number despite its name. Matching program keys (SendMode
        ' "GroupAbbr") are only flagged Modified; nothing in them is rewritten.
        Dim i As Integer = 0
        Dim existFlg As Boolean = False
        With Me.m_DeviceInfo.DeviceData.Address
            For i = 0 To .ProgramKeyCollection.Count - 1
                existFlg = False
                With .ProgramKeyCollection(i)
                    If .IsEntry Then

                        With .SendConfiguration.AddressInfo
                            If .SendMode = "GroupAbbr" AndAlso tgtAbbrNo = .GroupAbbrNo Then
                                existFlg = True
                            End If
                        End With

                        If existFlg Then
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                        End If
                    End If
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' TSI设定内短缩编号联动
    ''' </summary>
    ''' <param name="tgtAbbrNo">旧短缩编号</param>
    ''' <param name="newAbbrNo">新短缩编号</param>
    ''' <remarks></remarks>
    Private Function changeAbbrLink_Tsi(ByVal tgtAbbrNo As String, _
                               ByVal newAbbrNo As String) As Boolean
        ' Rewrites AbbrNo to the new number in both TSI lists, but only for entries whose
        ' destination is "Abbr". Returns False when an exception interrupts the loops.
        Dim bResult As Boolean = True
        Try
            '-------------------------------------------------------------------------------
            'TSIのセンタ&バックアップ＼＼KN SS区別
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For idx As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(idx).AbbrNo.Equals(tgtAbbrNo) AndAlso .TsiList(idx).Destination.Equals("Abbr") Then
                        .TsiList(idx).AbbrNo = newAbbrNo
                    End If
                Next
            End With

            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                For idx As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(idx).AbbrNo.Equals(tgtAbbrNo) AndAlso .TsiList(idx).Destination.Equals("Abbr") Then
                        .TsiList(idx).AbbrNo = newAbbrNo
                    End If
                Next
            End With
        Catch ex As Exception
            bResult = False

        End Try
        Return bResult
        '-------------------------------------------------------------------------------
    End Function
#End Region

#Region "Import用件数取得メソッド Start"
    ''' <summary>
    ''' データ件数インターフェース
    ''' </summary>
    ''' <returns>空きエリア件数</returns>
    ''' <remarks></remarks>
    Public Function GetAllEmptyCount4Imports() As Integer
        ' Counts free slots over the whole collection through Util.CAbbr.EmptyDataCount,
        ' independently of myEmptyCount.
        Return Util.CAbbr.EmptyDataCount(m_DeviceInfo.DeviceData.Address.AbbrCollection)
    End Function

    ''' <summary>
    ''' データ件数インターフェース
    ''' </summary>
    ''' <returns>空きエリア件数</returns>
    ''' <remarks>選択箇所から以降の空きデータ件数</remarks>
    Public Function GetLaterEmptyCount4Imports() As Integer
        ' Same walk as GetLaterEmptyCount, but a slot counts as free according to its edit flag
        ' rather than IsEntry. With nothing selected it returns myEmptyCount, the count from the
        ' last GetDataCount, not a flag-based count.
        Dim intEmptyCount As Integer                         '空きデータ件数
        Dim intSelectRow As Integer                          '選択行
        Dim intLoop As Integer                               'Loop

        With lstDial

            If .SelectedItems.Count = 0 Then
                Return myEmptyCount
            End If

            intSelectRow = GetObjectIndex(.Items(.SelectedIndices(0)))
            intEmptyCount = 0

            With Me.m_DeviceInfo.DeviceData.Address
                For intLoop = intSelectRow To .AbbrCollection.Count - 1
                    ' For import, a slot counts as free unless its flag is Modified, Appended,
                    ' Deleted or Registered. OnError and NotRegistered slots are therefore counted.
                    Select Case .AbbrCollection(intLoop).EditFlag
                        Case CEnumDefine.EEditFlag.Modified, _
                             CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Deleted, _
                             CEnumDefine.EEditFlag.Registered
                            Continue For
                    End Select
                    ' Example: slots flagged Registered, OnError and NotRegistered after the
                    ' selection give 2.
                    intEmptyCount += 1
                Next
            End With

        End With

        Return intEmptyCount

    End Function
#End Region

End Class
End Namespace
