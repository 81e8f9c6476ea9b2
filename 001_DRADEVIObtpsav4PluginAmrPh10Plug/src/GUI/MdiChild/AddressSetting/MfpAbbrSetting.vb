' Shows the device's speed-dial entries in a filterable list view and lets the user edit, delete,
' copy, paste and renumber them. Each list row's Tag holds the index of its entry in
' m_DeviceInfo.DeviceData.Address.AbbrCollection. The handlers go from selected rows to collection
' entries through that index, then redraw only the touched rows with DispListViewItem. Edit flags
' are worked out by comparing an entry with the entry at the same index in DeviceDataB02, so an
' entry edited back to that state gets its old flag again. Deleting or renumbering an entry also
' rewrites the group, program key, TSI, fax forwarding and S/MIME settings that refer to its
' number. Most operations end by recounting entries, refreshing button states and updating the
' tree.
#Region "Import"
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.SpeedDial
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common

#End Region

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' MDI child view for one device; the base AbstractMfpView constructor receives the management,
''' device and parameter objects, which this class reads as m_DeviceManagementInfo, m_DeviceInfo and
''' m_ParameterInfo.
''' </summary>
Public Class MfpAbbrSetting
#Region "Constructor/Destructor"
    Inherits MdiChild.AbstractMfpView

    ''' <summary>
    ''' InitializeComponent must run before myInit, because myInit reads designer controls such as
    ''' lblDialItemCount and clbSendModeFilter and attaches handlers to lstDial.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV41.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        Call Me.InitializeComponent()
        Call myInit()
    End Sub
#End Region

#Region "Constant"
#End Region

#Region "Member"
    'データ更新イベントのハンドラー定義
    Public Delegate Sub DataChangedEventHandler()

    'データ更新イベント
    Public Shadows Event DataChanged As DataChangedEventHandler

    ''' <summary>
    ''' Counts of free slots and of registered entries, filled by GetDataCount through
    ''' CAbbr.DataCount; myEmptyCount is the limit in GetSelectedRowStatus and is returned by
    ''' GetAllEmptyCount and, with no selection, by both later-empty-count functions.
    ''' </summary>
    Private myEmptyCount As Integer
    Private myEntryCount As Integer

    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Filter over the send-mode checked list box; IsView asks it whether a row's send mode is
    ''' currently checked.
    ''' </summary>
    Private myFilter As CFilter

    ''' <summary>
    ''' Suffix and separator for the count label, built once in myInit and joined in DispEntryCount.
    ''' </summary>
    Private myItemUnit As String
    Private mySpltUnit As String
    ''' <summary>
    ''' Send modes known to the filter, filled in myInit; its last element is the mode that decides
    ''' whether empty slots are shown.
    ''' </summary>
    Private mySendModeList() As String

#End Region

#Region "Initialize"
    ''' <summary>
    ''' Order matters here: the send-mode list is filled before the filter is initialised from it,
    ''' and the list columns are set up before any rows are drawn.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myFilter = New CFilter(Me.clbSendModeFilter, Me.m_ParameterInfo)

        Call CFormUtility.SetControlStyle(Me, ToolTip1)
        Call CFormUtility.SetResourceContext(Me, EditContextMenu)

        Call CAbbr.CreateSendModeList(mySendModeList, m_ParameterInfo, m_DeviceInfo)
        Call InitListView()
        Call myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.SpeedDial)

        ' The label's designer text is captured here as the unit suffix before DispEntryCount
        ' first overwrites the label; taken any later, it would hold a count string instead.
        myItemUnit = Space(1) + Me.lblDialItemCount.Text
        mySpltUnit = Space(1) + "/" + Space(1)

        '短縮一覧フィルタ
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck

        'リスト
        AddHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
        ' These list handlers are attached with AddHandler rather than Handles so that
        ' SetlstDialHandlerEnable can detach and reattach the same three delegates.
        AddHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
        AddHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
    End Sub

    Private Sub InitListView()
        ' Applies the shared list style with the context menu and icon images, then builds columns
        ' from AbbrListColumn; DispListView and DispListViewItem rely on the columns following the
        ' same visible-column order.
        CFormUtility.SetListViewStyle(lstDial, EditContextMenu, Me.ctlIconList.Items, True)

        Call CAbbr.ResetListColumns(m_ParameterInfo.AbbrListColumn, lstDial)
    End Sub
#End Region

#Region "View"
    ''' <summary>
    ''' Registered entries are filtered by their own send mode; unregistered slots are shown or
    ''' hidden by whether the last entry of mySendModeList is checked.
    ''' </summary>
    Private Function IsView(ByVal objAbbr As DataObjectV41.Device.Address.CAbbr) As Boolean
        If objAbbr.IsEntry Then
            Return myFilter.IsCheckSendMode(objAbbr.SendConfiguration.AddressInfo.SendMode)
        End If
        Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
    End Function

    ''' <summary>
    ''' Maps a column's ItemNo to display text: 0 status from the edit flag, 1 displayed number, 2
    ''' name, 3 send mode name, 4 address or phone, 5 frequent-use flag, 6 search key for existing
    ''' entries only. Any other number yields an empty string, so an unknown column shows blank.
    ''' </summary>
    Private Function GetItemData(ByVal objAbbr As DataObjectV41.Device.Address.CAbbr, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)
            Case 1
                Return objAbbr.DispAbbrNo
            Case 2
                Return objAbbr.Name
            Case 3
                Return m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
            Case 4
                Return m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
            Case 5
                ' WellUse is stored as text and converted with CBool before it is formatted.
                Return m_ParameterInfo.GetWellUse(CBool(objAbbr.WellUse))
            Case 6
                If objAbbr.IsExist Then
                    Return m_ParameterInfo.GetSearchKey(objAbbr.SearchKey)
                End If
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds every row from the collection; blnImport suppresses the automatic selection of the
    ''' first row. Column 0 is always the item text, and each later column adds a sub-item only when
    ''' visible, so sub-item positions shift with visibility: with columns 1 and 3 hidden, column 2
    ''' becomes sub-item 1 and column 4 sub-item 2.
    ''' </summary>
    Public Sub DispListView(Optional ByVal blnImport As Boolean = False)
        Me.Cursor = Cursors.WaitCursor

        '消しとり
        With lstDial
            ' BeginUpdate and EndUpdate stop repainting while rows are added; the sorter is
            ' cleared so rows stay in the order they are added, which is collection order.
            .BeginUpdate()
            .Items.Clear()
            .ListViewItemSorter = Nothing

            For Each objAbbr As DataObjectV41.Device.Address.CAbbr In Me.m_DeviceInfo.DeviceData.Address.AbbrCollection
                'フィルタ
                If (Not IsView(objAbbr)) Then Continue For
                Dim itemAbbr As ListViewItem
                ' Rows hidden by the filter are skipped, so list row indices and collection
                ' indices differ once any filter is active; the code here reaches entries through
                ' the Tag, never through the row index.
                itemAbbr = .Items.Add(GetItemData(objAbbr, 0), UCtlIconListAddress.GetImageIndex(objAbbr))

                With itemAbbr
                    For i As Integer = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
                        If m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
                            .SubItems.Add(GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(i).ItemNo))
                        End If
                    Next
                    ' Tag is the zero-based collection index derived from the 1-based number:
                    ' AbbrNo "5" gives Tag 4. The code treats the entry with number n as sitting
                    ' at index n-1, as btnChangeNo_Click also does.
                    .Tag = CInt(objAbbr.AbbrNo) - 1
                End With
            Next
            .EndUpdate()
            ' After Items.Clear nothing is selected, so the selection check always passes here and
            ' a non-import redraw selects row 0 whenever there are rows.
            If (Not blnImport AndAlso .Items.Count > 0 AndAlso .SelectedItems.Count = 0) Then .Items(0).Selected = True
        End With

        ' Button states and the count label are refreshed after the rows are in place, since both
        ' read the list and the collection.
        SetButtonsEnabled()
        GetDataCount()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place; it walks columns in the same order as DispListView and
    ''' writes into sub-items that must already exist, so it works only on rows built under the
    ''' current column visibility.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objAbbr As DataObjectV41.Device.Address.CAbbr = Me.GetAbbr(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objAbbr)
            Dim iSubItemIndex As Integer
            With .SubItems
                iSubItemIndex = 0
                .Item(iSubItemIndex).Text = GetItemData(objAbbr, 0)
                For i As Integer = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
                    If m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
                        iSubItemIndex += 1
                        .Item(iSubItemIndex).Text = GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(i).ItemNo)
                    End If
                Next
            End With

        End With
    End Sub

    ''' <summary>
    ''' Indexed property over the live collection; the setter replaces the element outright, which
    ''' SingleEdit and btnChangeNo_Click use to store a new object.
    ''' </summary>
    Private Property GetAbbr(ByVal intObjectIndex As Integer) As DataObjectV41.Device.Address.CAbbr
        Get
            Return Me.m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)
        End Get
        Set(ByVal value As DataObjectV41.Device.Address.CAbbr)
            Me.m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex) = value
        End Set
    End Property

#End Region

#Region "Control"
    ''' <summary>
    ''' Reads back the collection index that DispListView stored in Tag.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

#End Region

#Region "Event"
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' DispListView recounts as well, so the count label is set twice on load.
    ''' </summary>
    Private Sub MfpAbbrSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call GetDataCount()
        Call DispListView()

    End Sub

    ''' <summary>
    ''' Opens the keyword search over lstDial with the columns GetFindColumn returns for 0 and 2,
    ''' and keeps the last keyword in m_ParameterInfo.FindKeyWord so the next search starts with it.
    ''' </summary>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        Dim frm As GUI.Common.FFindKeyWord
        With m_ParameterInfo
            frm = New GUI.Common.FFindKeyWord(.MessageBoxTitle, .HelpFolderPath, _
                                              Me.lstDial, _
                                              .GetFindColumn(0, .AbbrListColumn), _
                                              .GetFindColumn(2, .AbbrListColumn), _
                                              "")
            With frm
                .FindWord = m_ParameterInfo.FindKeyWord
                Call .ShowDialog()
                m_ParameterInfo.FindKeyWord = .FindWord
                Call .Dispose()
            End With
            frm = Nothing
        End With

        ' Button states are recomputed from the selection as it stands after the dialog closes.
        Call SetButtonsEnabled()
    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Chooses the editor by selection size: none shows an error, one opens the single-entry
        ' editor, several open the bulk editor.
        Select Case Me.lstDial.SelectedItems.Count
            Case 0 '選択行なし
                Call myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1 ' 一件選択
                Call SingleEdit()
            Case Else '複数選択
                Call MultiEdit()
        End Select
    End Sub

    ''' <summary>
    ''' Maps an empty search key to the sentinel "NoSetting", so MultiEdit treats an empty key and a
    ''' mixed selection alike and SetMultiData knows not to write it.
    ''' </summary>
    Private Function ChangeSearchKey(ByVal strSearchKey As String) As String
        If strSearchKey = "" Then
            Return "NoSetting"
        Else
            Return strSearchKey
        End If
    End Function

    ''' <summary>
    ''' Gathers the values the selected entries share, offers them in FMultiEdit, and writes back
    ''' only the groups of settings the user ticked. Shared values are reduced by sentinels: WellUse
    ''' becomes "" when entries differ, the search key becomes "NoSetting" when they differ or are
    ''' empty, and the group number or level becomes "" when entries differ. Example: WellUse
    ''' "True", "True", "False" ends as "" and shows as an indeterminate tick.
    ''' </summary>
    Private Sub MultiEdit()
        Dim i, intObjectIndex As Integer
        Dim bolIsGroupList, bolIsLevelList As Boolean
        Dim referData As DataObjectV41.Device.Address.Parameter.CReferLicence 'Group/Levelの設定エリア
        Dim strWellUse, strSearchKey As String
        strWellUse = ""
        strSearchKey = ""
        referData = New DataObjectV41.Device.Address.Parameter.CReferLicence
        bolIsLevelList = False
        bolIsGroupList = False

        Try
            '多段説明に使用するデータを取得し、共通データがあるかのチェックを行う
            For i = 0 To lstDial.SelectedItems.Count - 1
                intObjectIndex = (GetObjectIndex(lstDial.SelectedItems(i)))

                With m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)

                    ' The first selected entry seeds the shared values; later entries can only
                    ' clear them, because each comparison is skipped once its value has been
                    ' cleared.
                    If i = 0 Then
                        strWellUse = .WellUse
                        strSearchKey = ChangeSearchKey(.SearchKey)
                    Else
                        '1つでも異なる設定がある場合はnothingにする
                        If strWellUse <> "" Then
                            If CBool(strWellUse) <> CBool(.WellUse) Then
                                strWellUse = ""
                            End If
                        End If

                        '1つでも異なる設定がある場合はNosettingにする
                        If strSearchKey <> "NoSetting" Then
                            If strSearchKey <> ChangeSearchKey(.SearchKey) Then
                                strSearchKey = "NoSetting"
                            End If

                        End If
                    End If

                    ' Group and Level entries are tracked separately; an entry with any other
                    ' UseReferLicence value adds to neither.
                    If .ReferLicence.UseReferLicence = "Group" Then
                        bolIsGroupList = True
                        If i = 0 Then
                            referData.ReferGroupNo = .ReferLicence.ReferGroupNo
                        Else
                            If referData.ReferGroupNo <> .ReferLicence.ReferGroupNo Then
                                referData.ReferGroupNo = ""
                            End If
                        End If
                    ElseIf .ReferLicence.UseReferLicence = "Level" Then
                        bolIsLevelList = True
                        If i = 0 Then
                            referData.ReferPossibleLevel = .ReferLicence.ReferPossibleLevel
                        Else
                            If referData.ReferPossibleLevel <> .ReferLicence.ReferPossibleLevel Then
                                referData.ReferPossibleLevel = ""
                            End If
                        End If
                    End If
                End With
            Next
            ' When the selection mixes Group and Level entries there is no common licence setting,
            ' so all three fields are cleared; with only one kind the mode is set to that kind.
            If bolIsLevelList And bolIsGroupList Then
                referData.ReferGroupNo = ""
                referData.ReferPossibleLevel = ""
                referData.UseReferLicence = ""
            ElseIf bolIsGroupList = True Then
                referData.UseReferLicence = "Group"
            ElseIf bolIsLevelList = True Then
                referData.UseReferLicence = "Level"
            End If

            Dim objFEdit As FMultiEdit = New FMultiEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
            With objFEdit
                .SearchKeyValue = strSearchKey

                ' A mixed WellUse is shown as an indeterminate tick; the True value set with it is
                ' not written back, because SetMultiData skips WellUse while the state stays
                ' Indeterminate.
                If strWellUse = "" Then
                    .WellUseValue = True
                    .WellUseCheckState = CheckState.Indeterminate
                Else
                    .WellUseValue = CBool(strWellUse)
                End If

                .ReferData = referData

                ' Each group of settings is written only when its edit box was ticked in the
                ' dialog; otherwise the entries are left as they were.
                If .ShowDialog() = DialogResult.OK Then
                    If .ChkEdit_SearchKey = True Then
                        '検索キー・優先コール・Well使用頻度の設定を上書きする
                        SetMultiData(.SearchKeyValue, .WellUseValue, .WellUseCheckState)
                    End If
                    If .ChkEdit_Reffer = True Then
                        'Group/Level設定を上書きする
                        SetMultiData(referData)
                    End If
                End If
            End With
            objFEdit.Dispose()
            objFEdit = Nothing

        Finally
            referData = Nothing
        End Try
        ' Focus returns to the list and the tree is refreshed whether or not the dialog was
        ' confirmed.
        lstDial.Focus()
        'ツリー更新
        Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Returns the entry at the same index in DeviceDataB02, which the edit-flag logic compares
    ''' against as the reference state.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV41.Device.Address.CAbbr
        Return Me.m_DeviceInfo.DeviceDataB02.Address.AbbrCollection(intIndex)
    End Function

    ''' <summary>
    ''' Multi Edit用：データ上書き
    ''' (検索キー・優先度・よく使う)
    ''' </summary>
    ''' <param name="strSearchKey"></param>
    ''' <param name="bolWellUse"></param>
    ''' <param name="enmWellUseState"></param>
    ''' <remarks></remarks>
    Private Sub SetMultiData(ByVal strSearchKey As String, ByVal bolWellUse As Boolean, ByVal enmWellUseState As CheckState)
        Dim i, intObjectIndex As Integer
        For i = 0 To lstDial.SelectedItems.Count - 1
            intObjectIndex = (GetObjectIndex(lstDial.SelectedItems(i)))
            With m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)

                ' WellUse is written only when the tick is definite, and the search key only when
                ' it is neither empty nor "NoSetting", so a mixed key left untouched in the dialog
                ' keeps each entry's own key.
                If enmWellUseState <> CheckState.Indeterminate Then .WellUse = CStr(bolWellUse)
                If Not strSearchKey.Equals("") Then
                    If strSearchKey <> "NoSetting" Then
                        .SearchKey = strSearchKey
                    End If
                End If

                ' Recomputes the edit flag against the reference entry: if the entry now equals
                ' it, the reference flag is restored, so an undone edit leaves no change;
                ' otherwise Registered becomes Modified and NotRegistered becomes Appended, and
                ' any other flag is kept.
                Dim enmEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
                enmEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
                If .Equals(GetOriginalInfo(intObjectIndex)) Then
                    .EditFlag = enmEditFlag
                Else
                    Select Case enmEditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered '3
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered '4
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    End Select
                End If
            End With
            ' Each changed row is redrawn in place through its list item rather than by rebuilding
            ' the whole list.
            DispListViewItem(lstDial.SelectedItems(i))
        Next

        Call GetDataCount()
    End Sub

    ''' <summary>
    ''' Multi Edit用：データ上書き
    ''' (Group/Level設定)
    ''' </summary>
    ''' <param name="referData"></param>
    ''' <remarks></remarks>
    Private Sub SetMultiData(ByVal referData As DataObjectV41.Device.Address.Parameter.CReferLicence)
        Dim i, intObjectIndex As Integer
        For i = 0 To lstDial.SelectedItems.Count - 1
            intObjectIndex = (GetObjectIndex(lstDial.SelectedItems(i)))
            With m_DeviceInfo.DeviceData.Address.AbbrCollection(intObjectIndex)

                ' The mode is copied to every selected entry; the group number is written for
                ' Group, and the level for any other mode, including an empty one.
                .ReferLicence.UseReferLicence = referData.UseReferLicence
                If referData.UseReferLicence = "Group" Then
                    .ReferLicence.ReferGroupNo = referData.ReferGroupNo
                Else
                    .ReferLicence.ReferPossibleLevel = referData.ReferPossibleLevel
                End If

                ' Same flag rule as the other overload: equal to the reference entry restores its
                ' flag; otherwise Registered becomes Modified and NotRegistered becomes Appended.
                Dim enmEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
                enmEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
                If .Equals(GetOriginalInfo(intObjectIndex)) Then
                    .EditFlag = enmEditFlag
                Else
                    Select Case enmEditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered '3
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered '4
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    End Select
                End If
            End With
            DispListViewItem(lstDial.SelectedItems(i))
        Next

        Call GetDataCount()
    End Sub

    ''' <summary>
    ''' Edits a copy of the selected entry so the collection changes only on OK. An empty slot goes
    ''' through FSelectMode first, and the editor opens only if that dialog returns OK; cancelling
    ''' there leaves everything unchanged.
    ''' </summary>
    Private Sub SingleEdit()
        Dim intObjectIndex As Integer
        ' Reads the Tag of the first selected item; btnEdit_AcsD_Click calls this only when
        ' exactly one item is selected.
        intObjectIndex = Convert.ToInt32(Me.lstDial.SelectedItems(0).Tag)

        Dim objResult As Boolean
        Dim objAddress As DataObjectV41.Device.Address.CAbbr
        objAddress = Me.GetAbbr(intObjectIndex).Copy
        objResult = objAddress.IsExist

        If Not objResult Then
            Dim objSelect As FSelectMode
            objSelect = New FSelectMode(Me.m_ParameterInfo, Me.m_DeviceInfo)
            Try
                With objSelect
                    .EditAbbr = objAddress

                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        objAddress = .EditAbbr

                        objResult = True
                    End If
                End With
            Finally
                objSelect.Dispose()
                objSelect = Nothing
            End Try
        End If

        If objResult Then
            Dim objEdit As New FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)

            Try
                With objEdit
                    .EditAbbr = objAddress
                    .OriginalAbbr = GetOriginalInfo(intObjectIndex).Copy

                    If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        Dim enmEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
                        enmEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag

                        Dim __address As DataObjectV41.Device.Address.CAbbr
                        __address = Me.GetOriginalInfo(intObjectIndex).Copy

                        ' When the licence mode is unchanged, the field that mode does not use is
                        ' taken back from the reference entry: a Group entry gets the reference
                        ' level, a Level entry the reference group number. The unused field then
                        ' matches the reference and cannot by itself make the Equals check below
                        ' see a change.
                        If .EditAbbr.ReferLicence.UseReferLicence.Equals(__address.ReferLicence.UseReferLicence) Then
                            If .EditAbbr.ReferLicence.UseReferLicence = "Group" Then
                                .EditAbbr.ReferLicence.ReferPossibleLevel = __address.ReferLicence.ReferPossibleLevel
                            ElseIf .EditAbbr.ReferLicence.UseReferLicence = "Level" Then
                                .EditAbbr.ReferLicence.ReferGroupNo = __address.ReferLicence.ReferGroupNo
                            End If
                        End If

                        ' Same edit-flag rule as SetMultiData, applied to the dialog's result
                        ' before it replaces the collection element.
                        If .EditAbbr.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                            .EditAbbr.EditFlag = enmEditFlag
                        Else
                            Select Case enmEditFlag
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered '3
                                    .EditAbbr.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered '4
                                    .EditAbbr.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                            End Select
                        End If

                        ' The dialog's object is stored in the collection through GetAbbr's
                        ' setter; the counts and the selected row are refreshed after that.
                        Me.GetAbbr(intObjectIndex) = .EditAbbr
                        Call GetDataCount()
                        DispListViewItem(lstDial.SelectedItems(0))
                    End If
                End With

                ' Buttons, focus and tree are refreshed whether or not the editor was confirmed,
                ' and Finally disposes the editor even if one of these steps throws.
                Call SetButtonsEnabled()
                lstDial.Focus()

                'ツリー更新
                Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
            Finally
                objEdit.Dispose()
                objEdit = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works out the states that drive button and menu enabling for the current selection. They
    ''' cover whether the selected registered entries exceed the free slots, whether the clipboard
    ''' fits into the empty rows from the first selected row down, and whether any selected entry
    ''' exists. They also cover whether every selected entry has IsEntry set and whether every one
    ''' has an allowed send mode. Needs at least one selected item, because it reads
    ''' SelectedIndices(0).
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus,
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus,
                                     ByRef objDataExist As CParameterInfo.DataExistStatus,
                                     ByRef bolAllEdited As Boolean,
                                     ByRef bolEnableEdit As Boolean)
        Dim intSelectIndex, intListIndex As Integer
        '一覧全体に修正データを含む行数
        Dim intEditCount As Integer = 0
        '選択行を含む登録データの行数
        Dim intEntryCount As Integer = 0
        '選択行を含む未設定データの行数
        Dim intEmptyCount As Integer = 0
        Dim intEnableSendModeCount As Integer = 0

        'Sendeメニューしか選択できない。
        '有効のsendフラグ
        Dim objEnableSendModeTypeList As New Collections.ArrayList
        ' The allowed send modes start with a fixed set and grow with the device. Fax support adds
        ' Fax, and by network fax type IPAddressFax, or SipFax when SIP adapter support is also
        ' present. Without fax support, a prefix/suffix connection plus an installed hard disk
        ' adds Fax. Ifax and WebDav follow their own flags.
        objEnableSendModeTypeList.Add("Email")
        objEnableSendModeTypeList.Add("Ftp")
        objEnableSendModeTypeList.Add("Smb")
        objEnableSendModeTypeList.Add("Box")
        objEnableSendModeTypeList.Add("None")

        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
            objEnableSendModeTypeList.Add("Fax")
            If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                objEnableSendModeTypeList.Add("IPAddressFax")
            End If

            'sipadapter
            If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True Then
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                    objEnableSendModeTypeList.Add("SipFax")
                End If
            End If

        ElseIf _
        Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
            objEnableSendModeTypeList.Add("Fax")
        End If
        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            objEnableSendModeTypeList.Add("Ifax")
        End If

        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable Then
            objEnableSendModeTypeList.Add("WebDav")
        End If


        ' For each selected row, IsEntry feeds bolAllEdited, the send mode feeds bolEnableEdit,
        ' and IsExist feeds both the limit status and the exist status.
        Dim objAbbr As DataObjectV41.Device.Address.CAbbr
        '選択範囲で登録済みと未設定をカウント
        For Each objListViewItem As ListViewItem In lstDial.SelectedItems
            objAbbr = m_DeviceInfo.DeviceData.Address.AbbrCollection(Convert.ToInt32(objListViewItem.Tag))
            If objAbbr.IsEntry Then
                intEditCount += 1
            End If
            'Sendeメニューしか選択できない。
            If objEnableSendModeTypeList.Contains(objAbbr.SendConfiguration.AddressInfo.SendMode) Then
                intEnableSendModeCount += 1
            End If
            If objAbbr.IsExist Then
                intEntryCount += 1
            End If
        Next

        ' More existing entries selected than free slots reports LimitOver, e.g. 4 selected
        ' entries against 3 free slots.
        If intEntryCount > Me.myEmptyCount Then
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

        '選択されている開始行（一番上)を基準に下方方向に空きスロット数を取得し、クリップボードのデータ数を超えていた場合は貼り付け無効
        intSelectIndex = lstDial.SelectedIndices(0)
        For intListIndex = intSelectIndex To lstDial.Items.Count - 1
            If Not m_DeviceInfo.DeviceData.Address.AbbrCollection(GetObjectIndex(lstDial.Items(intListIndex))).IsExist Then
                intEmptyCount += 1
            End If
        Next
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr() > intEmptyCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' Editing is allowed only when every selected entry's send mode is in the list built
        ' above.
        If intEnableSendModeCount = lstDial.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If
    End Sub

    ''' <summary>
    ''' Turns the exist status into a Boolean: ExistEntryData gives True, NoEntryData gives False.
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
    ''' Normal means the pasted data fits and gives True; LimitOver gives False.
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
    ''' An empty clipboard gives False before the fit status is looked at.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr() = 0 Then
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
    ''' Edit Button
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled

        ' Each of these setters keeps three controls in step: the view's button, its context menu
        ' item and the matching menu item on the device view.
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Delete Button
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled

        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Copy Button
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        Me.btnCopy_Acs.Enabled = bEnabled
        Me.ctmCopy.Enabled = bEnabled

        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Paste Button
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        Me.btnPaste_Acs.Enabled = bEnabled
        Me.ctmPaste.Enabled = bEnabled

        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Find Button
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        Me.btnFind_AcsD.Enabled = bEnabled
        Me.ctmSearch.Enabled = bEnabled

        Me.m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Deletes the selected entries after confirmation. It first checks links from TSI, fax
    ''' forwarding, group speed dials and program keys, and if any is found it asks a second time
    ''' with a message listing them. Entries are marked by flag and reset rather than removed from
    ''' the collection, so each slot and its row remain.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If (myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes) Then
            Exit Sub
        End If

        Dim intSelectItemIndex As Integer
        Dim bolTsiResult As Boolean
        Dim bolTsiLinkResult As Boolean
        Dim bolForwardingResult As Boolean
        Dim bolGroupResult As Boolean
        Dim bolProgramResult As Boolean
        Dim objAbbr As DataObjectV41.Device.Address.CAbbr
        Dim aryAbbr_int As ArrayList
        '削除確認メッセージ
        Dim strMsg As String
        ' The message starts with the linked-entry header, and one line is appended for each kind
        ' of link found.
        strMsg = CResource.GetResource("Message_LinkedAbbr", "", "") + vbCrLf
        'TSI宛先設定でＴＳＩ設定を行っていたら、bolTsiresult->True
        bolTsiResult = False
        bolTsiLinkResult = False
        bolForwardingResult = False

        Dim i As Integer

        'TSIを設定している短縮があるかチェック
        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") = True Then
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For Each objListViewItem As ListViewItem In lstDial.SelectedItems
                    objAbbr = m_DeviceInfo.DeviceData.Address.AbbrCollection(Convert.ToInt32(objListViewItem.Tag))

                    For i = 0 To .TsiList.Count - 1
                        If .TsiList.Item(i).IsDestinationAbbr = True AndAlso .TsiList.Item(i).AbbrNo.Equals(objAbbr.AbbrNo) Then
                            bolTsiResult = True
                            strMsg = strMsg + vbCrLf + CResource.GetResource("LinkAbbrTsi", "", "")
                            Exit For
                        End If
                        If .TsiList.Item(i).IsDestinationBox = True AndAlso .TsiList.Item(i).BoxNo.Equals(objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                            bolTsiResult = True
                            strMsg = strMsg + vbCrLf + CResource.GetResource("LinkAbbrTsi", "", "")
                            Exit For
                        End If
                    Next

                    If bolTsiResult = True Then
                        Exit For
                    End If

                Next
            End With
        Else
            ' With TSI disabled, links are recorded in bolTsiLinkResult without a message line and
            ' without forcing the second confirmation; that flag still makes the delete loop clear
            ' the TSI references.
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For Each objListViewItem As ListViewItem In lstDial.SelectedItems
                    objAbbr = m_DeviceInfo.DeviceData.Address.AbbrCollection(Convert.ToInt32(objListViewItem.Tag))

                    For i = 0 To .TsiList.Count - 1
                        If .TsiList.Item(i).IsDestinationAbbr = True AndAlso .TsiList.Item(i).AbbrNo.Equals(objAbbr.AbbrNo) Then
                            bolTsiLinkResult = True
                            Exit For
                        End If
                        If .TsiList.Item(i).IsDestinationBox = True AndAlso .TsiList.Item(i).BoxNo.Equals(objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                            bolTsiLinkResult = True
                            Exit For
                        End If
                    Next

                    If bolTsiResult = True Then
                        Exit For
                    End If

                Next
            End With
        End If

        '----------------------------------------------------
        'forwarding設定項目に連動
        aryAbbr_int = New ArrayList
        ' The selected numbers are collected as integers, so leading zeros do not matter when they
        ' are matched against the forwarding target below.
        For Each objListViewItem As ListViewItem In lstDial.SelectedItems
            aryAbbr_int.Add(Convert.ToInt32(m_DeviceInfo.DeviceData.Address.AbbrCollection(Convert.ToInt32(objListViewItem.Tag)).AbbrNo))
        Next


        'DeviceManageInfoから転送設定の値を取得する
        With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
            ' Forwarding counts as a link only when a condition is set and is not "None", the kind
            ' is "Abbr", and the target is numeric and among the selected numbers, e.g. target
            ' "12" with entry 12 selected.
            If Not (IsNothing(.Condition)) Then
                If .Condition.Equals("") = False Then
                    If Not .Condition.Equals("None") Then
                        If .Kind.Equals("Abbr") Then
                            If IsNumeric(.TargetNo) Then
                                intSelectItemIndex = Convert.ToInt32(.TargetNo)
                                If aryAbbr_int.Contains(intSelectItemIndex) Then
                                    bolForwardingResult = True
                                    strMsg = strMsg + vbCrLf + CResource.GetResource("LinkAbbrForwarding", "", "")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End With

        '----------------------------------------------------

        Dim bUE20676 As Boolean = False
        '----------------------------------------------------
        'groupAbbr設定項目に連動
        '----------------------------------------------------
        For Each objListViewItem As ListViewItem In lstDial.SelectedItems
            objAbbr = m_DeviceInfo.DeviceData.Address.AbbrCollection(Convert.ToInt32(objListViewItem.Tag))
            'Group Abbr Address
            If bolGroupResult = False Then
                ' Each check stops being repeated once it has found a link, and the loop ends when
                ' both have; bUE20676 records that either one was found.
                bolGroupResult = CGroupAbbr.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, objAbbr.AbbrNo)
            End If
            If bolProgramResult = False Then
                bolProgramResult = CProgramKey.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, objAbbr.AbbrNo, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
            End If

            If bolGroupResult = True Or bolProgramResult = True Then
                bUE20676 = True
                If bolGroupResult = True And bolProgramResult = True Then
                    Exit For
                End If
            End If
        Next

        'Group Adress
        'GroupAbbr設定項目に連動
        If bolGroupResult = True Then
            strMsg = strMsg + vbCrLf + CResource.GetResource("SendMode_GroupAbbr", "", "")
        End If
        'ProgramKey設定項目に連動
        If bolProgramResult = True Then
            strMsg = strMsg + vbCrLf + CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
        End If
        '----------------------------------------------------
        '削除対象がその他の項目に連動がある場合は、更に確認を行う
        If bUE20676 = False AndAlso bolForwardingResult = False AndAlso bolTsiResult = False Then
            'Do nothing
        Else
            '選択行の内短縮→グループの一括アドレス帳に登録されているものがある場合、メッセージ出力でYes->削除続行No->処理をキャンセルする
            strMsg = strMsg + vbCrLf + CResource.GetResource("Message_DoDeleteGroup", "", "")

            ' Answering No to the second prompt cancels the whole delete, so nothing is changed.
            If myMessageBox.ShowYesNoMsgNatural(strMsg) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' Group references to the selected numbers are removed first, with program key and TSI
        ' settings passed along, before each entry is reset.
        Try
            '処理中カーソル
            Me.Cursor = Cursors.WaitCursor

            '処理中は一覧を非表示にする
            lstDial.BeginUpdate()

            'Group Adress
            'GroupAbbr設定項目に連動している場合は、グループから該当短縮を削除する。
            'GroupAbbr設定項目に連動
            CGroupAbbr.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, _
                                      aryAbbr_int, Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, _
                                      Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi)

            For Each objListViewItem As ListViewItem In lstDial.SelectedItems
                objAbbr = m_DeviceInfo.DeviceData.Address.AbbrCollection(Convert.ToInt32(objListViewItem.Tag))

                With objAbbr
                    ' Flag transitions on delete: Modified or Registered become Deleted; Appended,
                    ' OnError and OnErrorDuplicate become NotRegistered; other flags are
                    ' unchanged. After that the entry is reset with SetDefault(False), and program
                    ' key references to its number are removed.
                    Select Case .EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                    .SetDefault(False)

                    CProgramKey.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .AbbrNo)
                    'Forwardingの削除OK->設定項目の初期化
                    If bolForwardingResult = True Then
                        ' The forwarding target is cleared and its condition set to "None" only
                        ' for the entry whose number equals it, compared as integers.
                        If IsNumeric(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) AndAlso Convert.ToInt32(.AbbrNo) = Convert.ToInt32(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) Then
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
                        End If
                    End If
                    'TSIの削除OK->設定項目の初期化
                    If bolTsiResult = True Or bolTsiLinkResult = True Then
                        ' Clears the TSI items whose destination is this number; see
                        ' RemoveTsiAbbr.
                        RemoveTsiAbbr(.AbbrNo)
                    End If

                End With

                DispListViewItem(objListViewItem)
            Next

            lstDial.EndUpdate()

            Call GetDataCount()
            Call SetButtonsEnabled()
            lstDial.Focus()

            'ツリー更新
            m_ParameterInfo.UpdateListViewByDeleteSpeedDial()
            Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

        Catch ex As Exception

        Finally
            ' The wait cursor is put back in every case, including when a step above throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies the registered selected entries to the device view's clipboard; empty slots are
    ''' skipped. For Group-mode entries the level is filled in first from the device's licence group
    ''' list, where ReferGroupNo is 1-based: group "2" reads element 1.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        Dim objAddress As DataObjectV41.Device.Address.CAbbr
        Dim objSelectAddresses As New DataObjectV41.Device.Address.CAbbrCollection
        For Each objListViewItem As ListViewItem In lstDial.SelectedItems
            objAddress = m_DeviceInfo.DeviceData.Address.AbbrCollection(Convert.ToInt32(objListViewItem.Tag))
            If objAddress.IsEntry Then
                If objAddress.ReferLicence.UseReferLicence = "Group" Then
                    With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
                        objAddress.ReferLicence.ReferPossibleLevel = .ReferLicenceGroupList(CInt(objAddress.ReferLicence.ReferGroupNo) - 1).ReferPossibleLevel
                    End With
                End If

                objSelectAddresses.Add(objAddress.Copy)
            End If
        Next

        m_ParameterInfo.FDeviceView.ClipBoardCopyAbbr(objSelectAddresses)
    End Sub

    ''' <summary>
    ''' Method名: btnPaste_Acs_Click
    ''' 機能: WC 短縮設定画面貼り付けボタン押下処理。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        ' Pastes clipboard entries into empty rows from the first selected row downward.
        Dim pasteList As DataObjectV41.Device.Address.CAbbrCollection

        ' GetPasteEnableData returns the clipboard entries that can be pasted into this device; if
        ' there are fewer than on the clipboard, the user can stop or go on with the subset.
        pasteList = CAbbr.GetPasteEnableData(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), _
            Me.m_ParameterInfo.FDeviceView.ClipBoardPasteAbbr(), _
            m_DeviceInfo, m_DeviceManagementInfo, Me.m_ParameterInfo)

        Dim ans As DialogResult
        If pasteList.Count <> Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr() Then
            ans = myMessageBox.ShowYesNoMsg("Error_NothingCopyData")
            If ans = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' If nothing is pasteable, the method ends here without changes, after the question above.
        If pasteList.Count = 0 Then Exit Sub

        Dim intObjectIndex As Integer
        ' A row must be selected; its list index is where the search for empty rows starts.
        Dim selectedListIndex As Integer = lstDial.SelectedIndices(0)

        Dim i As Integer
        Dim intNewFirstListIndex As Integer = 0
        Dim strSearchKeyTemp As String
        Dim msg As String = ""
        Dim deviceType As InterfaceDefine.Transfer.CDragData.ETransferDeviceType = m_ParameterInfo.FDeviceView.ClipBoardDeviceType()

        ' Each clipboard entry takes the next empty, non-deleted row at or after
        ' selectedListIndex, and the start then moves past that row. With the selection at row 3
        ' and rows 3 and 5 empty, the first entry goes to row 3 and the second to row 5. When no
        ' row is left, the remaining entries are not pasted.
        For i = 0 To pasteList.Count - 1
            '貼り付け先リストindexを取得
            intNewFirstListIndex = SearchPasteItemByList(selectedListIndex)
            If intNewFirstListIndex < 0 Then Exit For

            With m_DeviceInfo.DeviceData.Address.AbbrCollection
                '貼り付け先freindlistのアイテムindexを取得
                intObjectIndex = GetObjectIndex(lstDial.Items(intNewFirstListIndex))
                ' The target slot's own number is kept: the pasted copy replaces the element, then
                ' gets that number back, also as its S/MIME address number, and is flagged
                ' Appended.
                strSearchKeyTemp = .Item(intObjectIndex).AbbrNo
                .Item(intObjectIndex) = pasteList.Item(i).Copy
                With .Item(intObjectIndex)
                    .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    .AbbrNo = strSearchKeyTemp
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strSearchKeyTemp

                    If .WhatIsMySendMode = DataObjectV41.Device.Common.CEnumDefine.SendModeType.Fax Then
                        'Line2判断
                        If (Not Me.m_ParameterInfo.IsSupportFax2nd(Me.m_DeviceInfo, "")) Then
                            If (deviceType <> InterfaceDefine.Transfer.CDragData.ETransferDeviceType.SDE) Then
                                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            Else
                                If (Not .FaxConfiguration.FaxCommonMode.IsOverseas) Then
                                    .FaxConfiguration.FaxCommonMode.IsFaxCapability = False
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If
                        Else
                            If (Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") AndAlso .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2")) Then
                                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                            End If
                        End If
                    End If
                End With

                'add 2012/10/19 
                Dim strDateSet As String = ""
                Dim deviceDate As DataObjectV41.Device.Common.CCommonTime
                Dim systemDate As DateTime
                ' The validation date comes from the device clock stored in DeviceDataB02, or from
                ' the PC clock when its year is empty; only year, month and day are taken from the
                ' device.
                deviceDate = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
                If IsNothing(deviceDate.Year) OrElse deviceDate.Year.Length = 0 Then
                    systemDate = Now
                    strDateSet = systemDate.ToString
                Else
                    systemDate = New DateTime(Convert.ToInt32(deviceDate.Year), Convert.ToInt32(deviceDate.Month), Convert.ToInt32(deviceDate.Day))
                    strDateSet = systemDate.ToString
                End If


                'End Add

                'validation checkとエラーメッセージの取得処理を追加
                If Not CAbbr.Validator(.Item(intObjectIndex), msg, "", strDateSet, m_ParameterInfo.IsSupportPrefixSuffix(m_DeviceInfo)) Then
                    ' A pasted entry that fails validation stays in place with the OnError flag.
                    .Item(intObjectIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                End If

            End With

            ' The row is redrawn and the next search starts just below it.
            DispListViewItem(lstDial.Items(intNewFirstListIndex))
            selectedListIndex = intNewFirstListIndex + 1
        Next

        Call GetDataCount()
        Call SetButtonsEnabled()
        lstDial.Focus()

        'ツリー更新
        Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
    End Sub
    ''' <summary>
    ''' Method名: SearchPasteItemByList
    ''' 機能: 貼り付け先となる空き行のリストindexを検索する。
    ''' </summary>
    ''' <param name="intFirstListIndex"></param>
    ''' <remarks>
    ''' </remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intListIndex As Integer
        Dim intNewFirstListIndex As Integer = -1

        ' Returns the list index of the first row at or after intFirstListIndex whose entry does
        ' not exist and is not flagged Deleted. It returns -1 when the start is past the last row
        ' or no row qualifies. Deleted slots are passed over, so a pending delete is not
        ' overwritten by a paste.
        If intFirstListIndex <= lstDial.Items.Count - 1 Then

            For intListIndex = intFirstListIndex To lstDial.Items.Count - 1
                With m_DeviceInfo.DeviceData.Address.AbbrCollection(GetObjectIndex(lstDial.Items(intListIndex)))
                    If Not .IsExist And (.EditFlag <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        intNewFirstListIndex = intListIndex
                        Exit For
                    End If
                End With
            Next
            Return intNewFirstListIndex
        Else

            Return -1
        End If
    End Function

    ''' <summary> 受信者フィルターのイベントのEnabled制御
    ''' </summary>
    ''' <param name="enable"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SetlstDialHandlerEnable(ByVal enable As Boolean)
        ' Attaching again while the handlers are already attached, as they are after myInit, adds
        ' a second subscription, so calls have to alternate False then True.
        If (enable) Then

            '短縮一覧
            AddHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
            AddHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
            AddHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
        Else

            '短縮一覧
            RemoveHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
            RemoveHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
            RemoveHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
        End If
    End Sub

    ''' <summary>
    ''' Mouse and key releases recompute button states for the new selection.
    ''' </summary>
    Private Sub lstDial_MouseUp(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstDial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Double-click edits through the Edit button, so no editor opens while that button is
    ''' disabled.
    ''' </summary>
    Private Sub lstDial_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()

        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Entry数を取得する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDataCount()
        Dim itemCount As Integer
        ' CAbbr.DataCount fills the entry and empty counts used elsewhere in this class; the item
        ' count it also returns is not used.
        CAbbr.DataCount(m_DeviceInfo.DeviceData.Address.AbbrCollection, myEntryCount, myEmptyCount, itemCount)

        DispEntryCount(myEntryCount)
    End Sub

    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Shows existing entries over total slots; 12 of 100 slots gives "12 / 100" followed by
        ' the unit text captured in myInit.
        lblDialItemCount.Text = intEntryCount.ToString + mySpltUnit + CStr(m_DeviceInfo.DeviceData.Address.AbbrCollection.Count) + myItemUnit
    End Sub

    '-------------------------------------------------------------
    'コンテキストメニュー処理
    '-------------------------------------------------------------
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        Me.btnCopy_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Me.btnPaste_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        Me.btnFind_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the checked state changes, so the filter is updated from the event
    ''' arguments before the list is rebuilt.
    ''' </summary>
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        myFilter.SetFilterItem(e)
        DispListView()
    End Sub

    '前後の行に空きスロットがいくつあるか
    Public Function GetAllEmptyCount() As Integer
        ' Returns the free-slot count from the last GetDataCount call.
        Return myEmptyCount
    End Function

    ''' <summary>
    ''' Counts slots without IsEntry up to the end of the collection, including slots hidden by the
    ''' filter; a first selected Tag of 10 in a 100-slot collection examines indices 10 to 99.
    ''' </summary>
    Public Function GetLaterEmptyCount() As Integer
        Dim intListIndex As Integer
        With Me.lstDial
            ' With no selection the total empty count is returned. Otherwise the count starts at
            ' the first selected entry's collection index.
            If .SelectedItems.Count = 0 Then Return myEmptyCount

            Dim intSelectIndex As Integer = GetObjectIndex(.SelectedItems(0))

            Dim intNumofBlank As Integer = 0
            With m_DeviceInfo.DeviceData.Address
                For intListIndex = intSelectIndex To .AbbrCollection.Count - 1
                    If Not .AbbrCollection(intListIndex).IsEntry Then
                        intNumofBlank += 1
                    End If
                Next
            End With
            Return intNumofBlank
        End With

    End Function

    ''' <summary>
    ''' Both functions return the list index of the first selected row; with no selection
    ''' GetSelectRow gives 0 and GetFocusRow gives -1, so only GetFocusRow tells the two cases
    ''' apart.
    ''' </summary>
    Public Function GetSelectRow() As Integer
        If lstDial.SelectedItems.Count = 0 Then
            Return 0
        Else
            Return lstDial.SelectedIndices.Item(0)
        End If
    End Function

    Public Function GetFocusRow() As Integer
        If lstDial.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return lstDial.SelectedIndices.Item(0)
        End If
    End Function

    ''' <summary>
    ''' Selects the row at the given list index; an index outside the list throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub SetFocusRow(ByVal intTargetRow As Integer)
        lstDial.Items(intTargetRow).Selected = True
    End Sub

    ''' <summary>
    ''' Resets TSI items whose destination is "Abbr" and whose number equals sTargetNo as a string:
    ''' destination becomes "None", all three numbers become "1" and the TSI text is emptied.
    ''' Returns False if an exception stops the loop.
    ''' </summary>
    Private Function RemoveTsiAbbr(ByVal sTargetNo As String) As Boolean
        Dim funcResult As Boolean = True
        Dim i As Integer
        Try
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For i = 0 To .TsiList.Count - 1
                    If .TsiList.Item(i).AbbrNo.Equals(sTargetNo) AndAlso .TsiList.Item(i).Destination.Equals("Abbr") Then
                        .TsiList.Item(i).Destination = "None"
                        .TsiList.Item(i).AbbrNo = "1"
                        .TsiList.Item(i).BoxNo = "1"
                        .TsiList.Item(i).GroupAbbrNo = "1"
                        .TsiList.Item(i).TsiInfo = ""
                    End If
                Next
            End With
        Catch ex As Exception
            funcResult = False
        End Try

        Return funcResult
    End Function



    ''' <summary>
    ''' Moves the selected entry to another number chosen in FAbbrNoChange. The old slot is marked
    ''' Deleted unless it was Appended, in which case it is reset. A copy is placed at index new
    ''' number minus 1 with the Appended flag, and its OldAbbrNo keeps the first number it had:
    ''' moving 5 to 8 records "5", and moving it again to 10 still records "5". Links to the old
    ''' number are rewritten afterwards.
    ''' </summary>
    Private Sub btnChangeNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeNo_AcsD.Click
        ' ＃３９２　短縮番号の変更
        Dim tmp_FAbbrNochange As GUI.Common.FAbbrNoChange
        ' The dialog gets the live collection and a copy of the selected entry; the selection must
        ' not be empty, since SelectedItems(0) is read here.
        tmp_FAbbrNochange = New GUI.Common.FAbbrNoChange(m_DeviceInfo.DeviceData.Address.AbbrCollection, Me.GetAbbr(Convert.ToInt32(lstDial.SelectedItems(0).Tag)).Copy, m_DeviceInfo, m_ParameterInfo, "data/PSDA_1deviceAbbrSetting.html#changeNo")
        Try
            If tmp_FAbbrNochange.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim abb_no_cng As String
                Dim abb_no_old As String = ""
                abb_no_cng = tmp_FAbbrNochange.ChangeNo
                Dim intObjectIndex As Integer
                intObjectIndex = Convert.ToInt32(lstDial.SelectedItems(0).Tag)

                ' The copy is taken before the source slot is changed, so the data moved is the
                ' state before deletion or reset.
                Dim objOldAbbr As DataObjectV41.Device.Address.CAbbr = Me.GetAbbr(intObjectIndex).Copy

                If (objOldAbbr.OldAbbrNo.Length = 0) Then
                    abb_no_old = objOldAbbr.AbbrNo
                Else
                    abb_no_old = objOldAbbr.OldAbbrNo
                End If

                If Me.GetAbbr(intObjectIndex).EditFlag <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Me.GetAbbr(intObjectIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                ElseIf Me.GetAbbr(intObjectIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Me.GetAbbr(intObjectIndex).SetDefault(False)
                End If

                ' The element at the destination index is replaced, so whatever was there is
                ' overwritten; the number is then set, because the copy still carries the old one.
                Me.GetAbbr(CInt(abb_no_cng) - 1) = objOldAbbr.Copy
                Me.GetAbbr(CInt(abb_no_cng) - 1).AbbrNo = abb_no_cng '被変更先の短縮番号への入れ込み

                Me.GetAbbr(CInt(abb_no_cng) - 1).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Me.GetAbbr(CInt(abb_no_cng) - 1).OldAbbrNo = abb_no_old

                ' Links are rewritten using the old number taken from the copy.
                chengeAbbrLink(objOldAbbr.AbbrNo, abb_no_cng, objOldAbbr.IsSendModeTypeBox)

                '短縮番号変更後の動作を追加
                m_ParameterInfo.UpdateListViewByDeleteSpeedDial()
                GetDataCount()
                DispListViewItem(lstDial.SelectedItems(0))
                ' The destination row is found by Tag because the filter can make its list index
                ' differ from its collection index; if that row is filtered out, no row matches
                ' and none is redrawn.
                For Each objItem As ListViewItem In lstDial.Items
                    If GetObjectIndex(objItem) = CInt(abb_no_cng) - 1 Then DispListViewItem(objItem)
                Next
                SetButtonsEnabled()
                lstDial.Focus()
                Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

            End If
        Catch ex As Exception
        Finally
            tmp_FAbbrNochange.Dispose()
            tmp_FAbbrNochange = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Detects each kind of reference to the old number first, then rewrites them: groups, program
    ''' keys, TSI items, the fax forwarding target and the moved entry's S/MIME address number. All
    ''' checks finish before any rewrite, so no check sees an earlier change.
    ''' </summary>
    Private Sub chengeAbbrLink(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String, ByVal isBox As Boolean)
        Dim loop_i As Integer = 0
        Dim rtn_change_from As Boolean = False
        Dim rtn_change_program As Boolean = False
        Dim rtn_change As Boolean = False
        Dim rtn_change_to As Boolean = False
        Dim rtn_change_fw As Boolean = False

        'グループのチェック->短縮番号の変更
        rtn_change_from = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility.CGroupAbbr.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, tgtAbbrNo)

        rtn_change_program = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility.CProgramKey.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, tgtAbbrNo, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)

        With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            For loop_i = 0 To .TsiList.Count - 1
                ' For a box-mode entry the TSI loop matches nothing, so its TSI links are left
                ' alone.
                If isBox Then
                ElseIf .TsiList.Item(loop_i).AbbrNo.Equals(tgtAbbrNo) Then
                    rtn_change_to = True
                    Exit For
                End If
            Next
        End With
        'Forwardingのチェック
        With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
            If Not (IsNothing(.Condition)) Then
                If Not .Condition.Equals("None") Then
                    If .Kind.Equals("Abbr") Then
                        ' Here the forwarding target is matched to the old number by string
                        ' equality.
                        If .TargetNo.Equals(tgtAbbrNo) Then
                            rtn_change_fw = True
                        End If
                    End If
                End If
            End If
        End With

        '②-1短縮-->グループを変更
        If rtn_change_from = True Then

            Call Me.changeAbbrLink_Group(tgtAbbrNo, newAbbrNo)

        End If
        If rtn_change_program = True Then
            Call Me.changeAbbrLink_Program(tgtAbbrNo, newAbbrNo)
        End If

        '③短縮->TSI短縮のリンクの変更
        If rtn_change_to = True Then

            Call Me.changeAbbrLink_Tsi(tgtAbbrNo, newAbbrNo)

        End If

        If rtn_change_fw = True Then
            If tgtAbbrNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
                Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = newAbbrNo
            End If
        End If

        '④ S/MIMEのリンクの変更
        With Me.GetAbbr(CInt(newAbbrNo) - 1).SendConfiguration.AddressInfo
            ' The S/MIME address number is updated only when SmimeData is "Exist", and it is read
            ' from the entry now at the new index.
            If .SmimeData = "Exist" Then
                .SmimeSetting.AddressNo = newAbbrNo
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rewrites every occurrence of the old number in each registered group and marks changed
    ''' groups Modified. Program keys that use such a group are marked Modified too.
    ''' </summary>
    Private Sub changeAbbrLink_Group(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)
        Dim rtn_change As Boolean = False
        Dim loop_i As Integer
        Dim loop_j As Integer

        For loop_i = 0 To Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count - 1
            rtn_change = False
            With Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection(loop_i)
                If .IsEntry Then
                    For loop_j = 0 To .AbbrNoList.Count - 1
                        If .AbbrNoList(loop_j) = tgtAbbrNo Then
                            .AbbrNoList(loop_j) = newAbbrNo
                            rtn_change = True
                        End If
                    Next
                    If rtn_change = True Then
                        .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                        If DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility.CProgramKey.IsFoundLinkGroupAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .GroupAbbrNo) Then
                            Me.changeAbbrLink_ProgramByGroup(.GroupAbbrNo)
                        End If
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Registered program keys whose mode is "Abbr" and whose number matches get the new number and
    ''' are marked Modified.
    ''' </summary>
    Private Sub changeAbbrLink_Program(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)
        Dim rtn_change As Boolean = False
        Dim loop_i As Integer

        For loop_i = 0 To Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count - 1
            rtn_change = False
            With Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(loop_i)
                If .IsEntry Then
                    With .SendConfiguration.AddressInfo

                        If .SendMode = "Abbr" Then
                            If .AbbrNo = tgtAbbrNo Then
                                .AbbrNo = newAbbrNo
                                rtn_change = True
                            End If
                        End If

                    End With

                    If rtn_change = True Then
                        .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Receives a group number and marks Modified every registered program key whose mode is
    ''' "GroupAbbr" and whose group number equals it; the key's own data is not changed.
    ''' </summary>
    Private Sub changeAbbrLink_ProgramByGroup(ByVal tgtAbbrNo As String)
        Dim rtn_change As Boolean = False
        Dim loop_i As Integer

        For loop_i = 0 To Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count - 1
            rtn_change = False
            With Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(loop_i)
                If .IsEntry Then
                    With .SendConfiguration.AddressInfo

                        If .SendMode = "GroupAbbr" Then
                            If .GroupAbbrNo = tgtAbbrNo Then
                                rtn_change = True
                            End If
                        End If

                    End With

                    If rtn_change = True Then
                        .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the number on TSI items whose destination is "Abbr" and whose number matches;
    ''' returns False if an exception stops the loop.
    ''' </summary>
    Private Function changeAbbrLink_Tsi(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String) As Boolean
        Dim funcResult As Boolean = True
        Dim i As Integer
        Try

            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For i = 0 To .TsiList.Count - 1
                    If .TsiList.Item(i).AbbrNo.Equals(tgtAbbrNo) AndAlso .TsiList.Item(i).Destination.Equals("Abbr") Then
                        .TsiList.Item(i).AbbrNo = newAbbrNo
                    End If
                Next
            End With
        Catch ex As Exception
            funcResult = False
        End Try

        Return funcResult
    End Function

    ''' <summary>
    ''' Impor時に空スペースを検索する。
    ''' </summary>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Function GetAllEmptyCount4Imports() As Integer
        ' Counts empty slots over the whole collection through CAbbr.EmptyDataCount instead of
        ' returning the cached myEmptyCount.
        Return CAbbr.EmptyDataCount(Me.m_DeviceInfo.DeviceData.Address.AbbrCollection)
    End Function

    ''' <summary>
    ''' Impor時に後ろの空スペースを検索する。
    ''' </summary>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Function GetLaterEmptyCount4Imports() As Integer
        Dim intListIndex As Integer

        With Me.lstDial
            If .SelectedItems.Count = 0 Then Return myEmptyCount

            Dim intSelectIndex As Integer = GetObjectIndex(.SelectedItems(0))

            Dim intNumofBlank As Integer = 0
            With m_DeviceInfo.DeviceData.Address
                For intListIndex = intSelectIndex To .AbbrCollection.Count - 1
                    ' A slot counts as empty unless its flag is Modified, Appended, Deleted or
                    ' Registered, so Deleted slots count as occupied, unlike GetLaterEmptyCount,
                    ' which goes by IsEntry; the starting index and the no-selection result are
                    ' the same as there.
                    Select Case .AbbrCollection(intListIndex).EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            intNumofBlank += 1
                    End Select
                Next
            End With
            Return intNumofBlank
        End With

    End Function

#End Region

End Class
End Namespace
