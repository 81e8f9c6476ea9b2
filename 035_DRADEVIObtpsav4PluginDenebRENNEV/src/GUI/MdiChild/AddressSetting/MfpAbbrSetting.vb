' Shows the device's speed-dial address entries (m_DeviceInfo.DeviceData.Address.AbbrCollection)
' in the ListView lstDial, filtered by a send-mode checklist, and edits them in place. Each row's
' Tag holds the entry's collection index, so every action maps selected rows back to entries
' through GetObjectIndex and GetAbbr. Edit, paste, delete and number-change actions change entries
' and set their EditFlag by comparing them with the entry at the same index in DeviceDataB02. They
' then refresh the changed rows, the count label, the button states and the tree through
' m_ParameterInfo. Deleting or renumbering an entry also updates links to its number held in group
' entries, program keys, both TSI lists and the fax forwarding setting.
Namespace GUI.MdiChild.AddressSetting
Public Class MfpAbbrSetting
    Inherits AbstractMfpView

    Public Event DataChanged()
    ''' <summary>
    ''' Free-slot count supplied by GetDataCount. GetSelectedRowStatus compares against it,
    ''' GetAllEmptyCount returns it, and both later-empty-count methods return it when no row is
    ''' selected.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count supplied by GetDataCount; DispEntryCount shows it as the first number of
    ''' lblDialItemCount.
    ''' </summary>
    Private myEntryCount As Integer
    Private myMessageBox As Library.CMessageBox
    Private myFilter As GUI.Common.CFilter
    ''' <summary>
    ''' Unit text of the count label. myInit builds it from the label's designer text with one
    ''' leading space, so it must be read before DispEntryCount first overwrites that label.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between the entry count and the total slot count in the label, a slash with one
    ''' space on each side.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Send modes offered by the filter checklist. IsView uses its last element as the filter item
    ''' for slots that hold no entry.
    ''' </summary>
    Private mySendModeList() As String

#Region "[Method]New"
    Public Sub New(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' myInit runs after InitializeComponent because it sets up designer controls
        ' (clbSendModeFilter, lstDial, lblDialItemCount, the icon list) and reads the base-class
        ' m_ParameterInfo and m_DeviceInfo.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub
#End Region

#Region "[Init]"
    ''' <summary>
    ''' Order matters here. The send-mode list must exist before the filter is initialized with it,
    ''' and the count units must be taken from the label before the first GetDataCount rewrites it.
    ''' The list handlers are attached with AddHandler rather than Handles, so
    ''' SetlstDialHandlerEnable can detach and reattach them.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New Library.CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)
        myFilter = New GUI.Common.CFilter(clbSendModeFilter, Me.m_ParameterInfo)
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, EditContextMenu)
        ' Supplies mySendModeList from the parameter and device info. The filter and IsView read
        ' it from here on.
        Utility.CAbbr.CreateSendModeList(mySendModeList, Me.m_ParameterInfo, Me.m_DeviceInfo)
        InitListView()
        ' The filter fills clbSendModeFilter from the send-mode list for the speed-dial address
        ' type. DispListView later asks it which modes are checked.
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.SpeedDial)

        ' Example: a label designed with the text "items" gives " items", so the label later reads
        ' like "5 / 100 items".
        myItemUnit = Space(1) & lblDialItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        ' ItemCheck is attached only after the filter is initialized, so the items added during
        ' Initialize cannot trigger a list rebuild before the list exists.
        AddHandler clbSendModeFilter.ItemCheck, AddressOf Me.clbSendModeFilter_ItemCheck
        AddHandler lstDial.MouseUp, AddressOf Me.lstDial_MouseUp
        AddHandler lstDial.KeyUp, AddressOf Me.lstDial_KeyUp
        AddHandler lstDial.DoubleClick, AddressOf Me.lstDial_DoubleClick
    End Sub


    ''' <summary>
    ''' Sets list style, context menu and icons, then builds the columns from AbbrListColumn.
    ''' DispListView and DispListViewItem walk the same AbbrListColumn, so the column order set here
    ''' is the one their subitems follow.
    ''' </summary>
    Private Sub InitListView()
        Library.CFormUtility.SetListViewStyle(Me.lstDial, EditContextMenu, Me.ctlIconList.Items, True)
        Utility.CAbbr.ResetListColumns(Me.m_ParameterInfo.AbbrListColumn, lstDial)

    End Sub
#End Region

#Region "[Disp]"
    ''' <summary>
    ''' A row is shown only when its send mode is checked in the filter. A slot without an entry has
    ''' no send mode of its own, so it is shown or hidden with the last entry of mySendModeList.
    ''' </summary>
    Private Function IsView(ByVal objAbbr As DataObjectV71.Device.Address.CAbbr) As Boolean
        If objAbbr.IsEntry Then
            ' Entries use the send mode stored in their address info.
            Return myFilter.IsCheckSendMode(objAbbr.SendConfiguration.AddressInfo.SendMode)
        Else
            ' UBound gives the last index of the array, e.g. 7 for an eight-element list.
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If
    End Function

    ''' <summary>
    ''' Maps a column item number, the ItemNo of an AbbrListColumn entry, to the cell text. 0 is the
    ''' status text for EditFlag, and any number not listed gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objAbbr As DataObjectV71.Device.Address.CAbbr, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                ' The status text comes from m_ParameterInfo, keyed by the entry's EditFlag. Edits
                ' that change the flag therefore change this column when the row is refreshed.
                Return Me.m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)
            Case 1
                Return objAbbr.DispAbbrNo
            Case 2
                Return objAbbr.Name
            Case 3
                Return Me.m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
            Case 4
                Return Me.m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
            Case 5
                Return Me.m_ParameterInfo.GetWellUse(objAbbr.WellUse)
            Case 6
                ' The search key is shown only for slots whose IsExist is True; other slots leave
                ' the cell blank.
                If objAbbr.IsExist Then
                    Return Me.m_ParameterInfo.GetSearchKey(objAbbr.SearchKey)
                Else
                    Return ""
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds every row from AbbrCollection. With blnImport True the rows are refreshed without
    ''' forcing a selection. The sorter is removed first, so rows appear in collection order, which
    ''' the index-based walks in SearchPasteItemByList and GetSelectedRowStatus depend on.
    ''' </summary>
    Public Sub DispListView(Optional ByVal blnImport As Boolean = False)
        'UIカーソル制御
        Me.Cursor = Cursors.WaitCursor

        With Me.lstDial
            .BeginUpdate()
            .Items.Clear()
            ' With a sorter set, each Add would insert in sorted position; clearing it keeps
            ' collection order during the rebuild.
            .ListViewItemSorter = Nothing

            For Each objAbbr As DataObjectV71.Device.Address.CAbbr In Me.m_DeviceInfo.DeviceData.Address.AbbrCollection
                If IsView(objAbbr) Then
                    ' The item text is column 0, the status text, and the icon comes from the icon
                    ' list's choice for this entry.
                    Dim objListViewItem As ListViewItem = .Items.Add(GetItemData(objAbbr, 0), Me.ctlIconList.GetImageIndex(objAbbr))
                    ' Starts at 1 because column 0 is the item text. Only visible columns add a
                    ' subitem, so subitem k is the k-th visible column: with column 1 hidden,
                    ' subitem 1 holds column 2.
                    For intCount As Integer = 1 To Me.m_ParameterInfo.AbbrListColumn.Count - 1
                        If Me.m_ParameterInfo.AbbrListColumn.Item(intCount).ColumnVisible Then
                            objListViewItem.SubItems.Add(GetItemData(objAbbr, Me.m_ParameterInfo.AbbrListColumn.Item(intCount).ItemNo))
                        End If
                    Next
                    ' Stores the collection index, not the number. Example: AbbrNo "12" gives Tag
                    ' 11. The code throughout treats entry number N as sitting at collection index
                    ' N-1.
                    objListViewItem.Tag = CInt(objAbbr.AbbrNo) - 1
                    objListViewItem = Nothing
                End If
            Next

            ' EndUpdate comes before the selection step so the first row is selected on the fully
            ' built list.
            .EndUpdate()
            'インポート時はデータのリフレッシュのみ
            If Not blnImport Then
                '最初の行を選択
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    ' Selects the first row only when nothing is selected, so edit and copy have a
                    ' target after a fresh display.
                    .Items(0).Selected = True
                End If
            End If
            'メニューの使用可不可
        End With
        ' Button states and the count label depend on the new rows and selection, so they are
        ' refreshed after the rebuild.
        SetButtonsEnabled()
        GetDataCount()
        'UIカーソル制御
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place from its entry, without rebuilding the list. It walks
    ''' the visible columns the same way DispListView does. The row must have been built with the
    ''' same column visibility, or subitem indexes will not line up.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' The row's Tag gives the collection index, and GetAbbr reads the live entry at that
        ' index.
        Dim objAbbr As DataObjectV71.Device.Address.CAbbr = GetAbbr(GetObjectIndex(objListViewItem))
        objListViewItem.ImageIndex = Me.ctlIconList.GetImageIndex(objAbbr)
        With objListViewItem.SubItems
            Dim intCount As Integer
            Dim intSubItemCount As Integer = 0
            ' Subitem 0 is the item text itself, so status goes there and the visible columns
            ' start at subitem 1.
            .Item(intSubItemCount).Text = GetItemData(objAbbr, 0)
            ' intSubItemCount advances only for visible columns, mirroring the Add calls in
            ' DispListView.
            For intCount = 1 To Me.m_ParameterInfo.AbbrListColumn.Count - 1
                If Me.m_ParameterInfo.AbbrListColumn.Item(intCount).ColumnVisible Then
                    intSubItemCount += 1
                    .Item(intSubItemCount).Text = GetItemData(objAbbr, Me.m_ParameterInfo.AbbrListColumn.Item(intCount).ItemNo)
                End If
            Next
        End With
    End Sub
#End Region

#Region "[Control]"

    ''' <summary>
    ''' m_DeviceInfo.DeviceData.Address.AbbrCollection のコントロール
    ''' </summary>
    Private Property GetAbbr(ByVal intObjectIndex As Integer) As DataObjectV71.Device.Address.CAbbr
        Get
            ' Indexed read of the live collection. Callers pass the index taken from a row Tag.
            Return Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV71.Device.Address.CAbbr)
            ' Replaces the element at that index. SingleEdit and the number change write edited
            ' copies back through this setter.
            Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the collection index that DispListView stored in the row Tag. The parameter is a
    ''' ListViewItem despite its name.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function
#End Region

#Region "[Event]"
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' Counts first so the label is set, then builds the list. DispListView counts again at its
    ''' end.
    ''' </summary>
    Private Sub MfpAbbrSetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        GetDataCount()
        DispListView(False)
    End Sub

    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        ' The dialog searches lstDial over the two columns that m_ParameterInfo picks for keys 0
        ' and 2 from AbbrListColumn.
        Dim dlgFind As GUI.Common.FFindKeyWord = New GUI.Common.FFindKeyWord(Me.m_ParameterInfo.MessageBoxTitle, Me.m_ParameterInfo.HelpFolderPath, Me.lstDial, Me.m_ParameterInfo.GetFindColumn(0, Me.m_ParameterInfo.AbbrListColumn), Me.m_ParameterInfo.GetFindColumn(2, Me.m_ParameterInfo.AbbrListColumn), "")
        dlgFind.FindWord = Me.m_ParameterInfo.FindKeyWord
        dlgFind.ShowDialog()
        ' The last search word is written back to m_ParameterInfo, so the next search dialog
        ' starts with it.
        Me.m_ParameterInfo.FindKeyWord = dlgFind.FindWord
        dlgFind.Dispose()
        dlgFind = Nothing
        SetButtonsEnabled()
    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The number of selected rows picks the path: none shows an error, one opens the
        ' single-entry dialog, several open the multi-entry dialog.
        Select Case lstDial.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1
                SingleEdit()
            Case Else
                MultiEdit()
        End Select
    End Sub

    ''' <summary>
    ''' Maps an empty search key to "NoSetting". MultiEdit also uses that marker when the selected
    ''' entries disagree, and SetMultiData writes no key when it gets "" or "NoSetting".
    ''' </summary>
    Private Function ChangeSearchKey(ByVal strSearchKey As String) As String
        If strSearchKey = "" Then
            Return "NoSetting"
        Else
            Return strSearchKey
        End If
    End Function

    ''' <summary>
    ''' Builds the multi-edit dialog's starting values from all selected entries. A value shared by
    ''' every entry is shown as is, and a differing value is reset. Mixed well-use becomes "" and
    ''' shows as an indeterminate check, a mixed search key becomes "NoSetting", and mixed group or
    ''' level numbers become "". On OK, only the parts the dialog marks as edited are applied
    ''' through SetMultiData.
    ''' </summary>
    Private Sub MultiEdit()
        Dim strWellUse As String = ""
        Dim strSearchKey As String = ""
        Dim intObjectIndex As Integer

        ' Collects the shared refer-licence values and is handed to the dialog as its ReferData.
        Dim referData As New DataObjectV71.Device.Address.Parameter.CReferLicence
        Dim bolCanLevelRefer As Boolean = False
        Dim bolCanGroupRefer As Boolean = False

        Try
            ' The first selected entry seeds the shared values; each later entry can only clear
            ' them.
            For intCount As Integer = 0 To lstDial.SelectedItems.Count - 1
                intObjectIndex = GetObjectIndex(lstDial.SelectedItems(intCount))

                Dim objAbbr As DataObjectV71.Device.Address.CAbbr = Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex)
                'Wellとサーチキーは画面情報から取得するのが必要
                If intCount = 0 Then
                    ' Well-use and search key are read from the first entry here, and the later
                    ' entries are compared against them below.
                    strWellUse = objAbbr.WellUse
                    strSearchKey = ChangeSearchKey(objAbbr.SearchKey)
                Else
                    ' Compared through CBool. Example: first "True", second "False" gives "". Once
                    ' "", the guard keeps it "" for the rest of the loop.
                    If Not strWellUse = "" AndAlso CBool(strWellUse) <> CBool(objAbbr.WellUse) Then
                        strWellUse = ""
                    End If
                    ' Once "NoSetting" is reached, the guard stops further comparisons, so a later
                    ' match cannot restore a key.
                    If Not strSearchKey = "NoSetting" AndAlso Not strSearchKey = ChangeSearchKey(objAbbr.SearchKey) Then
                        strSearchKey = "NoSetting"
                    End If
                End If

                ' Group and Level entries each track their own shared number. Entries with any
                ' other UseReferLicence value change neither and set neither flag.
                If objAbbr.ReferLicence.UseReferLicence = "Group" Then

                    bolCanGroupRefer = True
                    If intCount = 0 Then
                        referData.ReferGroupNo = objAbbr.ReferLicence.ReferGroupNo
                    Else
                        If Not referData.ReferGroupNo = objAbbr.ReferLicence.ReferGroupNo Then
                            referData.ReferGroupNo = ""
                        End If
                    End If
                ElseIf objAbbr.ReferLicence.UseReferLicence = "Level" Then

                    bolCanLevelRefer = True
                    If intCount = 0 Then
                        referData.ReferPossibleLevel = objAbbr.ReferLicence.ReferPossibleLevel
                    Else
                        If Not referData.ReferPossibleLevel = objAbbr.ReferLicence.ReferPossibleLevel Then
                            referData.ReferPossibleLevel = ""
                        End If
                    End If
                End If
                objAbbr = Nothing
            Next

            ' A selection that mixes Group and Level entries shows an empty refer setting.
            ' Example: one Group and one Level entry give UseReferLicence "". A selection with
            ' neither keeps the type CReferLicence starts with.
            If bolCanLevelRefer And bolCanGroupRefer Then
                referData.ReferGroupNo = ""
                referData.ReferPossibleLevel = ""
                referData.UseReferLicence = ""
            ElseIf bolCanGroupRefer Then
                referData.UseReferLicence = "Group"
            ElseIf bolCanLevelRefer Then
                referData.UseReferLicence = "Level"
            End If

            ' The dialog gets the shared parameter and device info as well as the start values set
            ' below.
            Dim dlgMultiSpeedDial As GUI.Setting.Address.SpeedDial.FMultiEdit = New GUI.Setting.Address.SpeedDial.FMultiEdit(m_ParameterInfo, m_DeviceInfo)
            With dlgMultiSpeedDial
                .SearchKeyValue = strSearchKey
                ' Mixed well-use is shown as an indeterminate check. SetMultiData then leaves each
                ' entry's own value alone unless the user resolves the check.
                If strWellUse = "" Then
                    .WellUseValue = True
                    .WellUseCheckState = CheckState.Indeterminate
                Else
                    .WellUseValue = CBool(strWellUse)
                End If
                .ReferData = referData
                ' ChkEdit_SearchKey gates both the search-key and the well-use update, and
                ' ChkEdit_Reffer gates the refer update. Both can run in one OK.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If .ChkEdit_SearchKey Then
                        SetMultiData(.SearchKeyValue, .WellUseValue, .WellUseCheckState)
                    End If

                    ' The refer update receives the same local referData object that was given to
                    ' the dialog as ReferData.
                    If .ChkEdit_Reffer Then
                        SetMultiData(referData)
                    End If

                End If
            End With
            dlgMultiSpeedDial.Dispose()
        Finally
            ' The Finally runs on both normal exit and exception. The focus and tree refresh below
            ' run only when no exception occurred.
            referData = Nothing
        End Try


        lstDial.Focus()
        ' The tree is refreshed whether the dialog was confirmed or cancelled.
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Reads the entry at the same index from DeviceDataB02. The edit methods use it as the
    ''' baseline when setting EditFlag and as the source of unedited values.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV71.Device.Address.CAbbr
        Return Me.m_DeviceInfo.DeviceDataB02.Address.AbbrCollection.Item(intIndex)
    End Function

    ''' <summary>
    ''' Applies well-use and search key to every selected entry, then sets each EditFlag against the
    ''' DeviceDataB02 baseline. An entry equal to the baseline gets the baseline's flag back.
    ''' Otherwise Registered becomes Modified, NotRegistered becomes Appended, and other flags stay.
    ''' Example: a Registered entry whose key changes becomes Modified.
    ''' </summary>
    Private Sub SetMultiData(ByVal strSearchKey As String, ByVal bolWellUse As Boolean, ByVal enmWellUseState As CheckState)
        Dim intObjectIndex As Integer
        For i As Integer = 0 To lstDial.SelectedItems.Count - 1
            intObjectIndex = GetObjectIndex(lstDial.SelectedItems(i))
            Dim objAbbr As DataObjectV71.Device.Address.CAbbr = Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex)

            ' An indeterminate check means "leave as is", so each entry keeps its own well-use.
            If enmWellUseState <> CheckState.Indeterminate Then
                objAbbr.WellUse = bolWellUse
            End If

            ' Both "" and the mixed marker "NoSetting" leave each entry's search key unchanged.
            If Not strSearchKey.Equals("") Then
                If strSearchKey <> "NoSetting" Then
                    objAbbr.SearchKey = strSearchKey
                End If
            End If

            '更新情報を設定
            Dim enmEditInfo As DataObjectV71.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag

            ' The baseline flag is read before this comparison, so an entry edited back to its
            ' baseline values returns to the baseline flag, not to Modified.
            If Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex).Equals(GetOriginalInfo(intObjectIndex)) Then
                '同一データの場合、更新情報を元に戻す
                objAbbr.EditFlag = enmEditInfo
            Else
                ' Only Registered and NotRegistered are mapped. Flags such as Appended, Deleted or
                ' OnError stay as they are.
                Select Case enmEditInfo
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                        objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                End Select
            End If
            ' Each row is refreshed as it changes, so status text and icon follow the new flag.
            DispListViewItem(lstDial.SelectedItems(i))
            objAbbr = Nothing
        Next
        GetDataCount()
    End Sub

    ''' <summary>
    ''' Applies the refer type to every selected entry. Group entries get the group number, and any
    ''' other type, including "" from a mixed selection, gets the level. The field the type does not
    ''' use keeps its old value. EditFlag is then set against the baseline as in the other overload.
    ''' </summary>
    Private Sub SetMultiData(ByVal referData As DataObjectV71.Device.Address.Parameter.CReferLicence)
        Dim intObjectIndex As Integer
        For i As Integer = 0 To lstDial.SelectedItems.Count - 1
            intObjectIndex = GetObjectIndex(lstDial.SelectedItems(i))
            Dim objAbbr As DataObjectV71.Device.Address.CAbbr = Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex)
            ' The type is written first, and the branch below tests the dialog's type rather than
            ' each entry's old type.
            objAbbr.ReferLicence.UseReferLicence = referData.UseReferLicence
            ' Example: a selection set to "Group" with ReferGroupNo "2" writes "2" to every
            ' entry's group number and leaves their levels unchanged.
            If referData.UseReferLicence = "Group" Then
                objAbbr.ReferLicence.ReferGroupNo = referData.ReferGroupNo
            Else
                objAbbr.ReferLicence.ReferPossibleLevel = referData.ReferPossibleLevel
            End If

            '更新情報を設定
            Dim enmEditInfo As DataObjectV71.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag

            If Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex).Equals(GetOriginalInfo(intObjectIndex)) Then
                '同一データの場合、更新情報を元に戻す
                objAbbr.EditFlag = enmEditInfo
            Else
                Select Case enmEditInfo
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                        objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                End Select
            End If
            DispListViewItem(lstDial.SelectedItems(i))
            objAbbr = Nothing
        Next
        GetDataCount()
    End Sub

    ''' <summary>
    ''' Edits a copy of the selected entry, so cancelling either dialog leaves the collection
    ''' untouched. The copy is written back through GetAbbr only on OK. A slot whose IsExist is
    ''' False first goes through FSelectMode, and the edit dialog opens only if that returns OK.
    ''' </summary>
    Private Sub SingleEdit()
        Dim objAbbr As DataObjectV71.Device.Address.CAbbr

        Dim objListViewItem As ListViewItem = lstDial.SelectedItems(0)
        Dim intObjectIndex As Integer = Convert.ToInt32(objListViewItem.Tag)
        ' Copy detaches the edit from the live entry until it is written back.
        objAbbr = Me.GetAbbr(intObjectIndex).Copy
        Dim bolIsExist As Boolean = objAbbr.IsExist

        ' The select dialog may hand back a different entry object, which replaces the copy before
        ' editing.
        If Not bolIsExist Then
            Using dlgSelect As New GUI.Setting.Address.SpeedDial.FSelectMode(Me.m_ParameterInfo, m_DeviceInfo, False)
                With dlgSelect
                    .EditAbbr = objAbbr
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        objAbbr = .EditAbbr
                        bolIsExist = True
                    End If
                End With
            End Using
        End If


        ' Also True when the select dialog was cancelled for an existing entry; it is False only
        ' for a non-existing slot whose selection was cancelled.
        If bolIsExist Then
            Using dlgSingleSpeedDial As New GUI.Setting.Address.SpeedDial.FSingleEdit(Me.m_ParameterInfo, m_DeviceInfo, False)

                With dlgSingleSpeedDial
                    .EditAbbr = objAbbr
                    ' The dialog gets its own copy of the baseline, so nothing it does reaches
                    ' DeviceDataB02.
                    .OriginalAbbr = GetOriginalInfo(intObjectIndex).Copy
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        '更新情報を設定
                        Dim enmEditInfo As DataObjectV71.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag

                        ' A separate baseline copy supplies the unedited refer fields below.
                        Dim objOldData As DataObjectV71.Device.Address.CAbbr = GetOriginalInfo(intObjectIndex).Copy
                        '如果  ReferLicence type　改变的话， ReferPossibleLevel 不做初期化（＝空のまま）、
                        '如果  ReferLicence type　未改变的话，按照旧的 ReferLicence type  上的设定
                        If .EditAbbr.ReferLicence.UseReferLicence.Equals(objOldData.ReferLicence.UseReferLicence) Then
                            If .EditAbbr.ReferLicence.UseReferLicence = "Group" Then
                                .EditAbbr.ReferLicence.ReferPossibleLevel = objOldData.ReferLicence.ReferPossibleLevel
                            ElseIf .EditAbbr.ReferLicence.UseReferLicence = "Level" Then
                                .EditAbbr.ReferLicence.ReferGroupNo = objOldData.ReferLicence.ReferGroupNo
                            End If
                        End If

                        ' If the edit matches the entry at the same index in DeviceDataB02, the
                        ' flag read there is restored. Otherwise Registered becomes Modified, NotRegistered
                        ' becomes Appended, and any other flag is kept. A device entry that is edited
                        ' becomes Modified; editing it back to its device values gives Registered
                        ' again.
                        If .EditAbbr.Equals(GetOriginalInfo(intObjectIndex)) Then
                            '同一データの場合、更新情報を元に戻す
                            .EditAbbr.EditFlag = enmEditInfo
                        Else
                            Select Case enmEditInfo
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                    .EditAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                    .EditAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                            End Select
                        End If
                        ' Writes the edited copy into the live collection. GetAbbr now returns
                        ' this object for the index.
                        Me.GetAbbr(intObjectIndex) = .EditAbbr

                        GetDataCount()
                        DispListViewItem(lstDial.SelectedItems(0))
                    End If

                    ' These run even when the edit dialog was cancelled, so buttons, focus and
                    ' tree are refreshed either way.
                    SetButtonsEnabled()
                    lstDial.Focus()
                    Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
                End With
            End Using
        End If


    End Sub

    ''' <summary>
    ''' Computes five status values for the current selection into the ByRef arguments.
    ''' objDataEmptyAll is LimitOver when more selected entries have IsExist True than myEmptyCount.
    ''' objDataExist and bolAllEdited say whether some or all selected entries have IsEntry True.
    ''' objDataEmptyUnder and bolEnableEdit are described below. At least one row must be selected,
    ''' because SelectedIndices(0) is read.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, ByRef bolEnableEdit As Boolean)

        Dim intAixtCount As Integer = 0 '既登録件数
        Dim intEmptyCount As Integer = 0 '空き件数
        Dim intEmptyCountUnder As Integer = 0 '空き件数(この行を含む)
        Dim intEnableEditMode As Integer = 0  '編集可能カウント

        ' Send modes counted as editable. The first five and "WebDav" are always present; the
        ' fax-related modes depend on the device settings below.
        Dim alEnableEmailSendMode As New ArrayList
        alEnableEmailSendMode.Add("Email")
        alEnableEmailSendMode.Add("Ftp")
        alEnableEmailSendMode.Add("Smb")
        alEnableEmailSendMode.Add("Box")
        alEnableEmailSendMode.Add("None")

        ' A fax-capable device adds "Fax" and the network fax type named in its settings, with
        ' "SipFax" only when a SIP adapter is also supported.
        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
            alEnableEmailSendMode.Add("Fax")

            Select Case Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo
                Case "IPAddressFax"
                    alEnableEmailSendMode.Add("IPAddressFax")
                Case "SipFax"
                    If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        alEnableEmailSendMode.Add("SipFax")
                    End If
            End Select
        ElseIf m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
            ' Without fax support, "Fax" is still added when the device has prefix/suffix
            ' connection and an installed HDD; network fax types are not added on this path.
            alEnableEmailSendMode.Add("Fax")
        End If

        ' Internet fax is added only when the device reports support for it.
        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            alEnableEmailSendMode.Add("Ifax")
        End If
        alEnableEmailSendMode.Add("WebDav")

        Dim objAbbr As DataObjectV71.Device.Address.CAbbr
        ' One pass over the selection counts entries with IsEntry True, entries with IsExist True
        ' and entries whose send mode is in the list above.
        For Each objSelectedItem As ListViewItem In lstDial.SelectedItems
            objAbbr = Me.GetAbbr(CInt(objSelectedItem.Tag))
            '既登録件数
            If objAbbr.IsEntry = True Then
                intAixtCount += 1
            End If
            '空き件数
            If objAbbr.IsExist = True Then
                intEmptyCount += 1
            End If
            '全て編集可能かカウント
            If alEnableEmailSendMode.Contains(objAbbr.SendConfiguration.AddressInfo.SendMode) Then
                intEnableEditMode += 1
            End If
        Next

        '選択範囲貼り付け  
        If intEmptyCount > myEmptyCount Then
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        '選択部以降貼り付け
        If intAixtCount = 0 Then
            ' No selected entry has IsEntry True.
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        '全て編集済み
        If intAixtCount = lstDial.SelectedItems.Count Then
            ' Example: three rows selected, all with IsEntry True, gives True; one slot without an
            ' entry gives False.
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' Counts from the first selected row to the end of the list in display order, so rows
        ' hidden by the filter are not counted. Example: selection starting at row 3 of 10, with
        ' rows 5 and 8 having IsExist False, gives 2; a clipboard of 3 entries then gives
        ' LimitOver.
        For i As Integer = lstDial.SelectedIndices(0) To lstDial.Items.Count - 1
            objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.Items(i)))        '空き件数
            If objAbbr.IsExist = False Then
                intEmptyCountUnder += 1
            End If
        Next

        ' The clipboard count comes from FDeviceView, shared by the device views.
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr > intEmptyCountUnder Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        '全て編集可能な宛先種別
        If intEnableEditMode = lstDial.SelectedItems.Count Then
            ' True only when every selected entry's send mode is in the editable list.
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If
    End Sub

    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        ' Any value other than the two listed falls through and returns False, the Boolean
        ' default.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
        End Select
    End Function

    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' Normal maps to True and LimitOver to False; other values return the Boolean default
        ' False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' An empty clipboard gives False whatever the status; otherwise Normal gives True.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        'コピー
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr = 0 Then
            Return False
        Else
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
            End Select
        End If
    End Function

    ''' <summary>
    ''' Each Set...Button method keeps three controls in step: the toolbar button, the context-menu
    ''' item and the matching item in FDeviceView's main menu.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Covers delete on the button, the context menu and the main menu.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Covers copy on the button, the context menu and the main menu.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        btnCopy_Acs.Enabled = bEnabled
        ctmCopy.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Covers paste on the button, the context menu and the main menu.
    ''' </summary>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        btnPaste_Acs.Enabled = bEnabled
        ctmPaste.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Covers search on the button, the context menu and the main menu.
    ''' </summary>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        btnFind_AcsD.Enabled = bEnabled
        ctmSearch.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then checks whether any selected entry is referenced by the TSI list,
    ''' the TsiConfiguration2 list, the fax forwarding target, group entries or program keys. If a
    ''' reported link exists, a second confirmation lists the kinds found. It then removes the
    ''' links, resets each selected entry to an empty slot with a new flag, and refreshes the rows,
    ''' counts, buttons and tree.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Dim objAbbr As DataObjectV71.Device.Address.CAbbr
        ' Starts the link message. Each kind of link found adds one more line.
        Dim strMsg As String = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library.CResource.GetResource("Message_LinkedAbbr", "", "") & vbCrLf
        Dim bolLinkTsi As Boolean = False
        Dim bolLinkTsiLike As Boolean = False
        Dim bolLinkPaperSetting As Boolean = False

        '間接番号の宛先登録されているかのチェック
        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") Then
            'iManager
            Dim objTsi As DataObjectV71.Device.AdminSetting.Permanent.CTsi
            ' When Tsi.Enable is "TRUE", compared case-insensitively, a match sets bolLinkTsi and
            ' adds a message line. Otherwise the same search sets only bolLinkTsiLike, which adds
            ' no line and does not call for the second confirmation, but still makes RemoveTsiAbbr
            ' run later.
            objTsi = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            For intSelectedCount As Integer = 0 To lstDial.SelectedItems.Count - 1
                objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.SelectedItems(intSelectedCount)))

                For intCount As Integer = 0 To objTsi.TsiList.Count - 1
                    ' An abbr destination matches on the entry number; a box destination matches
                    ' on the entry's box ID.
                    If objTsi.TsiList.Item(intCount).IsDestinationAbbr AndAlso objTsi.TsiList.Item(intCount).AbbrNo.Equals(objAbbr.AbbrNo) Then
                        bolLinkTsi = True
                        strMsg &= vbCrLf & DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library.CResource.GetResource("LinkAbbrTsi", "", "")
                        ' Exit For stops at the first match, so the TSI line is added at most once
                        ' per entry, and the outer check below stops the whole search.
                        Exit For
                    ElseIf objTsi.TsiList.Item(intCount).IsDestinationBox AndAlso objTsi.TsiList.Item(intCount).BoxNo.Equals(objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                        bolLinkTsi = True
                        strMsg &= vbCrLf & DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library.CResource.GetResource("LinkAbbrTsi", "", "")
                        Exit For
                    End If
                Next
                If bolLinkTsi Then Exit For
            Next

        Else
            'BT-TSI
            Dim objTsi As DataObjectV71.Device.AdminSetting.Permanent.CTsi
            ' Same search as above, for the case where Tsi.Enable is not "TRUE"; a match here only
            ' sets bolLinkTsiLike.
            objTsi = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            For intSelectedCount As Integer = 0 To lstDial.SelectedItems.Count - 1
                objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.SelectedItems(intSelectedCount)))

                For intCount As Integer = 0 To objTsi.TsiList.Count - 1
                    If objTsi.TsiList.Item(intCount).IsDestinationAbbr AndAlso objTsi.TsiList.Item(intCount).AbbrNo.Equals(objAbbr.AbbrNo) Then
                        ' Records the link without a message line.
                        bolLinkTsiLike = True
                        Exit For
                    ElseIf objTsi.TsiList.Item(intCount).IsDestinationBox AndAlso objTsi.TsiList.Item(intCount).BoxNo.Equals(objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                        bolLinkTsiLike = True
                        Exit For
                    End If
                Next
                If bolLinkTsiLike Then Exit For
            Next

        End If

        '折返し宛先との関連チェック
        If Not bolLinkTsi AndAlso Not bolLinkTsiLike Then
            ' TsiConfiguration2 is searched only when the first search found nothing. Its switch
            ' is compared with "ON", not "TRUE".
            If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper.Equals("ON") Then
                'iManager
                Dim objTsi As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiConfiguration2
                ' Same matching as the first TSI search, over the TsiConfiguration2 list.
                objTsi = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2

                For intSelectedCount As Integer = 0 To lstDial.SelectedItems.Count - 1
                    objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.SelectedItems(intSelectedCount)))

                    For intCount As Integer = 0 To objTsi.TsiList.Count - 1
                        If objTsi.TsiList.Item(intCount).IsDestinationAbbr AndAlso objTsi.TsiList.Item(intCount).AbbrNo.Equals(objAbbr.AbbrNo) Then
                            bolLinkTsi = True
                            strMsg &= vbCrLf & DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library.CResource.GetResource("LinkAbbrTsi", "", "")
                            Exit For
                        ElseIf objTsi.TsiList.Item(intCount).IsDestinationBox AndAlso objTsi.TsiList.Item(intCount).BoxNo.Equals(objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                            bolLinkTsi = True
                            strMsg &= vbCrLf & DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library.CResource.GetResource("LinkAbbrTsi", "", "")
                            Exit For
                        End If
                    Next
                    If bolLinkTsi Then Exit For
                Next

            Else
                'BT-TSI
                Dim objTsi As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiConfiguration2
                ' The TsiConfiguration2 list is searched even when its switch is not "ON", and a
                ' match then sets only bolLinkTsiLike.
                objTsi = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2

                For intSelectedCount As Integer = 0 To lstDial.SelectedItems.Count - 1
                    objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.SelectedItems(intSelectedCount)))

                    For intCount As Integer = 0 To objTsi.TsiList.Count - 1
                        If objTsi.TsiList.Item(intCount).IsDestinationAbbr AndAlso objTsi.TsiList.Item(intCount).AbbrNo.Equals(objAbbr.AbbrNo) Then
                            bolLinkTsiLike = True
                            Exit For
                        ElseIf objTsi.TsiList.Item(intCount).IsDestinationBox AndAlso objTsi.TsiList.Item(intCount).BoxNo.Equals(objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                            bolLinkTsiLike = True
                            Exit For
                        End If
                    Next
                    If bolLinkTsiLike Then Exit For
                Next
            End If
        End If


        ' Entry numbers as integers, shared by the forwarding check and the group, program-key and
        ' TSI removal below.
        Dim alTarget As New ArrayList
        For intSelectedCount As Integer = 0 To lstDial.SelectedItems.Count - 1
            objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.SelectedItems(intSelectedCount)))
            alTarget.Add(CInt(objAbbr.AbbrNo))
        Next


        ' The fax forwarding setting links to an entry only when its kind is "Abbr".
        Dim objPaper As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CForwarding
        objPaper = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

        'バッファのデータは有効
        If Not IsNothing(objPaper.Condition) _
            AndAlso Not objPaper.Condition.Equals("") _
            AndAlso Not objPaper.Condition.Equals("None") _
            AndAlso objPaper.Kind.Equals("Abbr") _
            AndAlso IsNumeric(objPaper.TargetNo) _
            Then
            ' Only a forwarding whose condition is set and not "None", whose kind is "Abbr" and
            ' whose target is numeric counts. Example: TargetNo "7" with entry 7 selected sets
            ' bolLinkPaperSetting.
            Dim intAbbrNo As Integer = CInt(objPaper.TargetNo)
            If alTarget.Contains(intAbbrNo) Then
                bolLinkPaperSetting = True
                strMsg &= vbCrLf & DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library.CResource.GetResource("LinkAbbrForwarding", "", "")
            End If
        End If

        Dim bolIsLink As Boolean = False
        Dim bolProgramLink As Boolean = False
        Dim bolIsLinkBoth As Boolean = False

        ' Each check is skipped once it has found a link, and the loop ends when both have found
        ' one.
        For intSelectedCount As Integer = 0 To lstDial.SelectedItems.Count - 1
            objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.SelectedItems(intSelectedCount)))

            '短縮宛先チェック
            If Not bolIsLink Then
                ' Looks for the number in the group entries' member lists.
                bolIsLink = Utility.CGroupAbbr.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, objAbbr.AbbrNo)
            End If

            'プログラムキーのチェック
            If Not bolProgramLink Then
                ' Program keys are checked with the group collection too, so a key that reaches
                ' the entry through a group can also count.
                bolProgramLink = Utility.CProgramKey.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, objAbbr.AbbrNo, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
            End If

            ' bolIsLinkBoth is True when either a group or a program-key link exists, despite its
            ' name.
            If bolIsLink Or bolProgramLink Then
                bolIsLinkBoth = True
                If bolIsLink And bolProgramLink Then Exit For
            End If
        Next

        ' Adds one line per link kind found.
        If bolIsLink Then
            strMsg &= vbCrLf & Library.CResource.GetResource("SendMode_GroupAbbr", "", "")
        End If
        If bolProgramLink Then
            strMsg &= vbCrLf & Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
        End If

        ' Only group or program-key links, forwarding or a bolLinkTsi match ask again; a
        ' bolLinkTsiLike match alone deletes without the second prompt.
        If bolIsLinkBoth Or bolLinkPaperSetting Or bolLinkTsi Then
            strMsg &= vbCrLf & Library.CResource.GetResource("Message_DoDeleteGroup", "", "")
            ' Answering No here cancels the whole delete; no data has been changed yet.
            If myMessageBox.ShowYesNoMsgNatural(strMsg) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' An exception in the removal is caught without action; the Finally restores the cursor
        ' either way.
        Try
            'UIカーソル制御
            Me.Cursor = Cursors.WaitCursor
            ' Redraw is suspended while rows are refreshed one by one.
            lstDial.BeginUpdate()

            ' Removes the target numbers from groups, program keys and TSI in one call before the
            ' per-entry loop.
            Utility.CGroupAbbr.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, alTarget, Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi)
            '短縮設定削除
            For Each objSelectedItem As ListViewItem In lstDial.SelectedItems
                Dim tmpabbr As DataObjectV71.Device.Address.CAbbr = Me.GetAbbr(CInt(objSelectedItem.Tag))

                ' Entries that exist on the device (Modified, Registered) become Deleted so the removal
                ' is sent. An entry only added here (Appended) goes back to NotRegistered, as do OnError and
                ' OnErrorDuplicate. NotRegistered and Deleted are left as they are.
                Select Case tmpabbr.EditFlag
                    ' See the comment above the Select for the full flag mapping.
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                        tmpabbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                        tmpabbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        tmpabbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                '削除の場合、次の空きに移動しないよう、空き状態にする
                tmpabbr.SetDefault(False)


                'プログラムキー情報から短縮宛先削除
                Utility.CProgramKey.RemoveAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, tmpabbr.AbbrNo)

                '片面の時の送信モードのタイプ(BT-Tsi)
                If bolLinkPaperSetting Then
                    ' Checked per entry, so only the entry that is the forwarding target clears
                    ' it. TargetNo becomes "" and Condition "None", which also makes later
                    ' forwarding checks skip it.
                    If IsNumeric(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) AndAlso CInt(tmpabbr.AbbrNo) = CInt(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) Then
                        m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                        m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
                    End If
                End If

                '間接番号情報から短縮宛先削除
                If bolLinkTsi Or bolLinkTsiLike Then
                    ' Clears TSI entries that point to this number through an abbr destination;
                    ' box destinations are not touched there.
                    RemoveTsiAbbr(CStr(tmpabbr.AbbrNo))
                End If


                ' Refreshes the row from the reset entry, so it shows as an empty slot with its
                ' new flag.
                DispListViewItem(objSelectedItem)
            Next

            ' EndUpdate precedes the count and button refresh, so they run on the finished rows.
            lstDial.EndUpdate()
            GetDataCount()
            SetButtonsEnabled()
            lstDial.Focus()
            ' Lets other views react to the removed entries before the tree is refreshed.
            Me.m_ParameterInfo.UpdateListViewByDeleteSpeedDial()
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
        Catch ex As Exception

        Finally
            'UIカーソル制御
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected entries that have IsEntry True to the shared clipboard in FDeviceView;
    ''' empty slots in the selection are skipped. The clipboard gets copies, so later edits here do
    ''' not change it.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        Dim objAbbrCollection As New DataObjectV71.Device.Address.CAbbrCollection
        Dim objAbbr As DataObjectV71.Device.Address.CAbbr

        For Each dstSelectedItem As ListViewItem In lstDial.SelectedItems
            objAbbr = Me.GetAbbr(CInt(dstSelectedItem.Tag))
            If objAbbr.IsEntry Then
                ' For Group refer entries, the group's level is written into the entry itself
                ' before the copy is taken, so the copy carries the level of its group.
                If objAbbr.ReferLicence.UseReferLicence = "Group" Then
                    Dim refersetting As DataObjectV71.Device.AdminSetting.Permanent.CReferLicenceSetting
                    refersetting = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
                    ' ReferGroupNo is one-based. Example: "3" reads item 2 of
                    ' ReferLicenceGroupList.
                    objAbbr.ReferLicence.ReferPossibleLevel = refersetting.ReferLicenceGroupList.Item(CInt(objAbbr.ReferLicence.ReferGroupNo) - 1).ReferPossibleLevel

                    refersetting = Nothing
                End If

                ' Adds a copy, so the clipboard collection does not share the live entry.
                objAbbrCollection.Add(objAbbr.Copy)
            End If
        Next
        ' The clipboard keeps the copied collection for paste in this or another device view.
        Me.m_ParameterInfo.FDeviceView.ClipBoardCopyAbbr(objAbbrCollection)
    End Sub

    ''' <summary>
    ''' Pastes clipboard entries into free rows, starting at the first selected row and moving down
    ''' the list. Each pasted entry takes the number of the slot it lands in, becomes Appended, and
    ''' is marked OnError if it fails validation. Paste stops early when no free row is left.
    ''' </summary>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        ' Filters the clipboard down to the entries this device can take, using both the source
        ' and target device information.
        Dim dtPasteEnableData As DataObjectV71.Device.Address.CAbbrCollection = Utility.CAbbr.GetPasteEnableData(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, Me.m_ParameterInfo.FDeviceView.ClipBoardPasteAbbr, m_DeviceInfo, Me.m_DeviceManagementInfo, Me.m_ParameterInfo)
        ' Some clipboard entries cannot be pasted; the user chooses whether to go on with the
        ' rest.
        If dtPasteEnableData.Count <> Me.m_ParameterInfo.FDeviceView.ClipBoardCountAbbr Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Nothing pasteable remains, so nothing changes.
        If dtPasteEnableData.Count = 0 Then
            Exit Sub
        End If

        ' A selected row is required; the search for free rows begins at it.
        Dim intFirstListIndex As Integer = lstDial.SelectedIndices(0)
        Dim intAdditionIndex As Integer
        Dim intFocusIndex As Integer
        Dim intRowIndex As Integer
        Dim strAbbrNo As String
        Dim strErrStatus As String = ""
        Dim strClipDevClass = Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceType()

        '選択データを行数分処理する
        For intAdditionIndex = 0 To dtPasteEnableData.Count - 1
            '---貼り付け可能データが一覧にあるかを検索
            intFocusIndex = SearchPasteItemByList(intFirstListIndex)
            ' No free row remains at or after the start, so the remaining clipboard entries are
            ' not pasted.
            If Not intFocusIndex >= 0 Then
                Exit For
            End If

            '#---データの貼り付け（上書き）
            With Me.m_DeviceInfo.DeviceData.Address.AbbrCollection
                ' The collection index comes from the target row's Tag, and the slot's own number
                ' is kept before it is overwritten.
                intRowIndex = GetObjectIndex(lstDial.Items(intFocusIndex))
                strAbbrNo = .Item(intRowIndex).AbbrNo
                ' A copy is stored so repeated pastes from the same clipboard do not share one
                ' object.
                .Item(intRowIndex) = dtPasteEnableData.Item(intAdditionIndex).Copy()
                With .Item(intRowIndex)
                    ' Every pasted entry starts as Appended, whatever flag it had in the
                    ' clipboard.
                    .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    .AbbrNo = strAbbrNo
                    ' The entry and its S/MIME setting take the target slot's number, not the
                    ' number it had at the source.
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strAbbrNo

                    ' S/MIME
                    If Not .SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing AndAlso .SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                        ' A certificate with data marks the S/MIME data as present.
                        .SendConfiguration.AddressInfo.SmimeData = "Exist"
                    End If

                    ' For fax entries, the communication line is copied from the source, then
                    ' reset to "None" if the target device lacks that line or sets it to
                    ' "ReceiveOnly".
                    If .WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Fax Then
                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = dtPasteEnableData.Item(intAdditionIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine
                        ' Example: "Line3" on a device without a third fax line, or with
                        ' Line3Setting "ReceiveOnly", becomes "None".
                        Select Case .FaxConfiguration.FaxCommonMode.CommLine.CommLine
                            Case "Line2"
                                If Not (Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd _
                                    AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting <> "ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            Case "Line3"
                                If Not (Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd _
                                    AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting <> "ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            Case "Line4"
                                If Not (Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th _
                                    AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                        End Select
                    End If
                End With

                'Validator
                Dim strValueDate As String = ""
                ' Validation uses the DeviceDataB02 date setting when its year is set, else the
                ' current time.
                With Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
                    If (IsNothing(.Year)) OrElse (.Year.Length = 0) Then
                        strValueDate = Now.ToString()
                    Else
                        strValueDate = (New System.DateTime(Convert.ToInt32(.Year), Convert.ToInt32(.Month), Convert.ToInt32(.Day))).ToString()
                    End If
                End With
                ' An entry that fails validation is still pasted but flagged OnError. strErrStatus
                ' is shared across the loop.
                If Not Utility.CAbbr.Validator(.Item(intRowIndex), strErrStatus, "", strValueDate, Me.m_ParameterInfo.IsSupportPrefixSuffix(Me.m_DeviceInfo)) Then
                    .Item(intRowIndex).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            End With

            ' Only the pasted row is refreshed; other rows keep their state.
            DispListViewItem(lstDial.Items(intFocusIndex))
            ' The next search starts after the row just filled. Example: pasting at row 4 makes
            ' the next search start at row 5.
            intFirstListIndex = intFocusIndex + 1
        Next

        GetDataCount()
        SetButtonsEnabled()
        lstDial.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Returns the first row at or after intFirstListIndex whose entry has IsExist False and is not
    ''' Deleted, or -1 when there is none or the start is past the last row. Rows hidden by the
    ''' filter are never chosen.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        SearchPasteItemByList = -1
        ' Example: with 10 rows, a start of 10 returns -1 at once.
        If intFirstListIndex > (lstDial.Items.Count - 1) Then
            Exit Function
        End If

        Dim intCount As Integer
        Dim objAbbr As DataObjectV71.Device.Address.CAbbr
        For intCount = intFirstListIndex To lstDial.Items.Count - 1
            objAbbr = Me.GetAbbr(GetObjectIndex(lstDial.Items(intCount)))
            ' Deleted slots are skipped, so paste never reuses a slot whose removal is still
            ' pending.
            If objAbbr.IsExist = False And Not objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                SearchPasteItemByList = intCount
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Attaches or detaches the three list handlers together. myInit already attaches them, so a
    ''' call with True without an earlier False makes each handler run twice per event.
    ''' </summary>
    Private Sub SetlstDialHandlerEnable(ByVal enable As Boolean)
        If enable Then
            AddHandler lstDial.MouseUp, AddressOf Me.lstDial_MouseUp
            AddHandler lstDial.KeyUp, AddressOf Me.lstDial_KeyUp
            AddHandler lstDial.DoubleClick, AddressOf Me.lstDial_DoubleClick
        Else
            RemoveHandler lstDial.MouseUp, AddressOf Me.lstDial_MouseUp
            RemoveHandler lstDial.KeyUp, AddressOf Me.lstDial_KeyUp
            RemoveHandler lstDial.DoubleClick, AddressOf Me.lstDial_DoubleClick
        End If
    End Sub

    ''' <summary>
    ''' Selection can change by mouse or keyboard, so both refresh the button states.
    ''' </summary>
    Private Sub lstDial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstDial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Double click runs the same path as the edit button.
    ''' </summary>
    Private Sub lstDial_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Passes the collection and the count fields to Utility.CAbbr.DataCount, which supplies the
    ''' entry and empty counts; the enable count is not kept. The label is then rewritten.
    ''' </summary>
    Private Sub GetDataCount()
        Dim intDataEnableCount As Integer
        Utility.CAbbr.DataCount(Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, myEntryCount, myEmptyCount, intDataEnableCount)
        DispEntryCount(myEntryCount)
    End Sub

    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Shows entries against all slots. Example: 5 entries in 100 slots give "5 / 100" followed
        ' by the unit text.
        lblDialItemCount.Text = intEntryCount.ToString() & mySpltUnit & CStr(Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Count) & myItemUnit
    End Sub

    ''' <summary>
    ''' Each context-menu item runs its button's Click handler through PerformClick, so both paths
    ''' share one implementation.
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

    ''' <summary>
    ''' ItemCheck fires before the checklist applies the new state, so the filter is updated from
    ''' the event arguments before the rebuild.
    ''' </summary>
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' After the filter change the list is rebuilt; blnImport False lets it select the first
        ' row again.
        myFilter.SetFilterItem(e)
        DispListView(False)
    End Sub

    ''' <summary>
    ''' Returns the count from the last GetDataCount, not a fresh count.
    ''' </summary>
    Public Function GetAllEmptyCount() As Integer
        Return myEmptyCount
    End Function

    ''' <summary>
    ''' Counts entries with IsEntry False from the first selected row's collection index to the end
    ''' of the collection, not of the list, so rows hidden by the filter count too. With no
    ''' selection it returns myEmptyCount.
    ''' </summary>
    Public Function GetLaterEmptyCount() As Integer
        Dim lstTemp As ListView = Me.lstDial

        If lstTemp.SelectedItems.Count = 0 Then
            Return myEmptyCount
        Else
            ' Example: a first selected row with Tag 40 in a collection of 100 counts indices 40
            ' to 99.
            Dim intFirstSelectIndex As Integer = GetObjectIndex(lstTemp.SelectedItems(0))
            Dim intEmptyCount As Integer = 0
            Dim objAbbr As DataObjectV71.Device.Address.CAbbr
            With Me.m_DeviceInfo.DeviceData.Address
                For i As Integer = intFirstSelectIndex To .AbbrCollection.Count - 1
                    objAbbr = .AbbrCollection.Item(i)
                    If objAbbr.IsEntry = False Then
                        intEmptyCount += 1
                    End If
                Next
            End With

            Return intEmptyCount
        End If

    End Function

    ''' <summary>
    ''' Returns the list index of the first selected row, or 0 when nothing is selected.
    ''' </summary>
    Public Function GetSelectRow() As Integer
        Dim lstTemp As ListView = Me.lstDial

        If lstTemp.SelectedItems.Count = 0 Then
            Return 0
        Else
            Return lstTemp.SelectedIndices.Item(0)
        End If

    End Function

    ''' <summary>
    ''' Same as GetSelectRow, except no selection gives -1.
    ''' </summary>
    Public Function GetFocusRow() As Integer
        If lstDial.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return lstDial.SelectedIndices(0)
        End If
    End Function

    ''' <summary>
    ''' Adds the row to the selection without clearing other selected rows.
    ''' </summary>
    Public Sub SetFocusRow(ByVal intTargetRow As Integer)
        lstDial.Items(intTargetRow).Selected = True
    End Sub

    ''' <summary>
    ''' Resets every entry in both TSI lists whose destination is "Abbr" and whose number equals
    ''' sTargetNo: destination "None", the three numbers "1" and empty TSI info. Box destinations
    ''' are left as they are. Returns False if an exception occurs.
    ''' </summary>
    Private Function RemoveTsiAbbr(ByVal sTargetNo As String) As Boolean
        RemoveTsiAbbr = True

        Try
            '[TSI]
            Dim objTsi As DataObjectV71.Device.AdminSetting.Permanent.CTsi
            objTsi = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            ' The number is compared as a string, so "7" does not match "07".
            For intCount As Integer = 0 To objTsi.TsiList.Count - 1
                If objTsi.TsiList.Item(intCount).AbbrNo.Equals(sTargetNo) AndAlso objTsi.TsiList.Item(intCount).Destination.Equals("Abbr") Then
                    objTsi.TsiList.Item(intCount).Destination = "None"
                    objTsi.TsiList.Item(intCount).AbbrNo = "1"
                    objTsi.TsiList.Item(intCount).BoxNo = "1"
                    objTsi.TsiList.Item(intCount).GroupAbbrNo = "1"
                    objTsi.TsiList.Item(intCount).TsiInfo = ""
                End If
            Next
            objTsi = Nothing

            '[TSI_LIKE]
            Dim objTsiLike As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiConfiguration2
            ' The same reset is applied to the TsiConfiguration2 list.
            objTsiLike = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2

            For intCount As Integer = 0 To objTsiLike.TsiList.Count - 1
                If objTsiLike.TsiList.Item(intCount).AbbrNo.Equals(sTargetNo) AndAlso objTsiLike.TsiList.Item(intCount).Destination.Equals("Abbr") Then
                    objTsiLike.TsiList.Item(intCount).Destination = "None"
                    objTsiLike.TsiList.Item(intCount).AbbrNo = "1"
                    objTsiLike.TsiList.Item(intCount).BoxNo = "1"
                    objTsiLike.TsiList.Item(intCount).GroupAbbrNo = "1"
                    objTsiLike.TsiList.Item(intCount).TsiInfo = ""
                End If
            Next
            objTsiLike = Nothing
        Catch ex As Exception
            RemoveTsiAbbr = False
        End Try
    End Function

    ''' <summary>
    ''' Moves the selected entry to a new number chosen in FAbbrNoChange. The old slot is cleared by
    ''' flag, and a copy is written at the new number's index as Appended. Links to the old number
    ''' are then moved and both rows refreshed. A selected row is required.
    ''' </summary>
    Private Sub btnChangeNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeNo_AcsD.Click
        Dim dlgAbbrNoChange As GUI.Common.FAbbrNoChange = New GUI.Common.FAbbrNoChange(Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                                   GetAbbr(Convert.ToInt32(Me.lstDial.SelectedItems(0).Tag)).Copy, _
                                                                   Me.m_DeviceInfo, _
                                                                   Me.m_ParameterInfo, _
                                                                   "data/PSDA_1deviceAbbrSetting.html#changeNo", _
                                                                   False)
        Try
            ' On cancel nothing is changed; the dialog is disposed in Finally either way.
            If dlgAbbrNoChange.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim old As String = ""
                Dim ney As String = dlgAbbrNoChange.ChangeNo
                Dim intDataIndex = Convert.ToInt32(Me.lstDial.SelectedItems(0).Tag)
                ' A copy is taken before the old slot is cleared, so the moved data survives.
                Dim objAbbr As DataObjectV71.Device.Address.CAbbr = GetAbbr(intDataIndex).Copy()
                '编辑（a->b）field:旧的短缩No
                '一覧后面可能有新建后编辑状态的设定，记住改之前的值，和重设之后的值
                If objAbbr.OldAbbrNo.Length = 0 Then
                    old = objAbbr.AbbrNo
                Else
                    old = objAbbr.OldAbbrNo
                End If

                ' The old slot is cleared by state. An entry known to the device (any flag but
                ' Appended) is marked Deleted so the removal is sent. An entry only added here is reset
                ' to an empty slot.
                If Me.GetAbbr(intDataIndex).EditFlag <> DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Me.GetAbbr(intDataIndex).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                ElseIf Me.GetAbbr(intDataIndex).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Me.GetAbbr(intDataIndex).SetDefault(False)
                End If

                '设定1 --add
                Me.GetAbbr(CInt(ney) - 1) = objAbbr.Copy
                Me.GetAbbr(CInt(ney) - 1).AbbrNo = ney
                Me.GetAbbr(CInt(ney) - 1).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                ' OldAbbrNo keeps the first number across repeated moves. Example: moving 5 to 8
                ' and then 8 to 12 leaves OldAbbrNo "5" on entry 12.
                Me.GetAbbr(CInt(ney) - 1).OldAbbrNo = old

                ' Links are moved from the number the entry had before this move, not from
                ' OldAbbrNo.
                chengeAbbrLink(objAbbr.AbbrNo, ney, objAbbr.IsSendModeTypeBox())

                ' Other views are updated before the counts and rows here are refreshed.
                Me.m_ParameterInfo.UpdateListViewByDeleteSpeedDial()
                GetDataCount()
                DispListViewItem(lstDial.SelectedItems(0))
                ' Searches the rows for the new index; if the filter hides it, no row is
                ' refreshed.
                For Each objNewItem As ListViewItem In lstDial.Items
                    If CInt(objNewItem.Tag) = CInt(ney) - 1 Then
                        DispListViewItem(objNewItem)
                        Exit For
                    End If
                Next
                SetButtonsEnabled()
                lstDial.Focus()
                Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
            End If
        Catch ex As Exception
        Finally
            dlgAbbrNoChange.Dispose()
            dlgAbbrNoChange = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' First finds which references to tgtAbbrNo exist, then rewrites each kind to newAbbrNo. A TSI
    ''' link counts only when the entry is not a box entry. A match in the first TSI list skips
    ''' searching TsiConfiguration2, but changeAbbrLink_Tsi rewrites both lists either way.
    ''' Forwarding is matched on the number as a string, and the S/MIME number follows the entry.
    ''' </summary>
    Private Sub chengeAbbrLink(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String, ByVal isBox As Boolean)
        Dim i As Integer = 0
        Dim bolLinkGroup As Boolean = False
        Dim bolLinkProgram As Boolean = False
        Dim bolLinkTsi As Boolean = False
        Dim bolLinkPaper As Boolean = False

        ' Searches the group member lists for the old number.
        bolLinkGroup = Utility.CGroupAbbr.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, tgtAbbrNo)

        bolLinkProgram = Utility.CProgramKey.IsFoundLinkAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, tgtAbbrNo, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)

        Dim objTsi As DataObjectV71.Device.AdminSetting.Permanent.CTsi = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
        For i = 0 To objTsi.TsiList.Count - 1
            ' Here any TSI entry with the number counts, whatever its destination; the rewrite
            ' later changes only "Abbr" destinations.
            If Not isBox AndAlso objTsi.TsiList.Item(i).AbbrNo.Equals(tgtAbbrNo) Then
                bolLinkTsi = True
                Exit For
            End If
        Next
        objTsi = Nothing

        ' The second list is searched only when the first had no match.
        If Not bolLinkTsi Then
            Dim objTsiLike As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiConfiguration2
            objTsiLike = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
            For i = 0 To objTsiLike.TsiList.Count - 1
                If Not isBox AndAlso objTsiLike.TsiList.Item(i).AbbrNo.Equals(tgtAbbrNo) Then
                    bolLinkTsi = True
                    Exit For
                End If
            Next
            objTsiLike = Nothing
        End If

        Dim objPaper As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CForwarding
        objPaper = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

        'バッファのデータは有効
        If Not IsNothing(objPaper.Condition) _
            AndAlso Not objPaper.Condition.Equals("None") _
            AndAlso objPaper.Kind.Equals("Abbr") _
            AndAlso objPaper.TargetNo.Equals(tgtAbbrNo) Then
            ' The forwarding target must equal tgtAbbrNo as a string, with its condition not
            ' "None" and its kind "Abbr".
            bolLinkPaper = True
        End If
        objPaper = Nothing

        ' Each rewrite runs only when its kind of link was found.
        If bolLinkGroup Then
            changeAbbrLink_Group(tgtAbbrNo, newAbbrNo)
        End If

        If bolLinkProgram Then
            changeAbbrLink_Program(tgtAbbrNo, newAbbrNo)
        End If

        If bolLinkTsi Then
            changeAbbrLink_Tsi(tgtAbbrNo, newAbbrNo)
        End If

        ' The target is compared again before it is overwritten with the new number.
        If bolLinkPaper AndAlso tgtAbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = newAbbrNo
        End If

        Dim objAddressinfo As DataObjectV71.Device.Address.Parameter.CAddressInfo
        ' The entry at the new number's index is read, which the caller has already filled.
        objAddressinfo = Me.GetAbbr(CInt(newAbbrNo) - 1).SendConfiguration.AddressInfo

        If objAddressinfo.SmimeData = "Exist" Then
            objAddressinfo.SmimeSetting.AddressNo = newAbbrNo
        End If
        objAddressinfo = Nothing
    End Sub

    ''' <summary>
    ''' Replaces tgtAbbrNo with newAbbrNo in the member lists of groups whose IsEntry is True, every
    ''' occurrence included. A changed group is marked Modified whatever its old flag, and program
    ''' keys that use that group are marked Modified too.
    ''' </summary>
    Private Sub changeAbbrLink_Group(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)

        Dim bolChange As Boolean = False

        ' bolChange is reset for each group, so only groups that really changed are flagged.
        For groupIdx As Integer = 0 To Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count - 1
            bolChange = False
            With Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(groupIdx)
                '暂停计划：只有加入的宛先可以编辑状态，其他状态全部显示为未编辑
                If .IsEntry Then
                    'edit
                    For idx As Integer = 0 To .AbbrNoList.Count - 1
                        ' The comparison is on strings, so the number must match exactly.
                        If .AbbrNoList.Item(idx) = tgtAbbrNo Then
                            'edit
                            .AbbrNoList.Item(idx) = newAbbrNo
                            bolChange = True
                        End If
                    Next
                    If bolChange Then
                        ' 更新情報を設定
                        .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Program keys pointing at this group are marked because the group they
                        ' send to has changed.
                        If Utility.CProgramKey.IsFoundLinkGroupAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .GroupAbbrNo) Then
                            changeAbbrLink_ProgramByGroup(.GroupAbbrNo)
                        End If
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' For program keys whose IsEntry is True, rewrites the number of keys whose send mode is
    ''' "Abbr" and whose number is tgtAbbrNo, and marks each changed key Modified.
    ''' </summary>
    Private Sub changeAbbrLink_Program(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)

        Dim boolChange As Boolean = False

        For iIndex As Integer = 0 To Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count - 1
            With Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(iIndex)
                '暂停计划：只有加入的宛先可以编辑状态，其他状态全部显示为未编辑
                boolChange = False
                If .IsEntry Then
                    Dim addressInfo As DataObjectV71.Device.Address.Parameter.CAddressInfo
                    addressInfo = .SendConfiguration.AddressInfo
                    ' Keys with other send modes, or pointing at another number, are left
                    ' unchanged.
                    If addressInfo.SendMode = "Abbr" AndAlso addressInfo.AbbrNo = tgtAbbrNo Then
                        'edit
                        addressInfo.AbbrNo = newAbbrNo
                        boolChange = True
                    End If
                    addressInfo = Nothing

                    If boolChange Then
                        ' 更新情報を設定
                        .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Marks Modified every program key whose IsEntry is True and whose send mode is "GroupAbbr"
    ''' with that group number; no key data changes. Despite its name, the argument is a group
    ''' number.
    ''' </summary>
    Private Sub changeAbbrLink_ProgramByGroup(ByVal tgtAbbrNo As String)

        Dim boolChange As Boolean = False

        For iIndex As Integer = 0 To Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count - 1
            With Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(iIndex)
                '暂停计划：只有加入的宛先可以编辑状态，其他状态全部显示为未编辑
                boolChange = False
                If .IsEntry Then
                    Dim addressInfo As DataObjectV71.Device.Address.Parameter.CAddressInfo
                    addressInfo = .SendConfiguration.AddressInfo
                    ' Only the flag changes; the key still points at the same group.
                    If addressInfo.SendMode = "GroupAbbr" AndAlso addressInfo.GroupAbbrNo = tgtAbbrNo Then
                        boolChange = True
                    End If
                    addressInfo = Nothing

                    If boolChange Then
                        ' 更新情報を設定
                        .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Rewrites tgtAbbrNo to newAbbrNo in both TSI lists, for entries whose destination is "Abbr".
    ''' Returns False if an exception occurs.
    ''' </summary>
    Private Function changeAbbrLink_Tsi(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String) As Boolean
        changeAbbrLink_Tsi = True

        Try
            '[TSI]
            Dim objTsi As DataObjectV71.Device.AdminSetting.Permanent.CTsi
            objTsi = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            ' Box or other destinations with the same number are not rewritten.
            For intCount As Integer = 0 To objTsi.TsiList.Count - 1
                If objTsi.TsiList.Item(intCount).AbbrNo.Equals(tgtAbbrNo) AndAlso objTsi.TsiList.Item(intCount).Destination.Equals("Abbr") Then
                    objTsi.TsiList.Item(intCount).AbbrNo = newAbbrNo
                End If
            Next
            objTsi = Nothing

            '[TSI_LIKE]
            Dim objTsiLike As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiConfiguration2
            objTsiLike = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2

            For intCount As Integer = 0 To objTsiLike.TsiList.Count - 1
                If objTsiLike.TsiList.Item(intCount).AbbrNo.Equals(tgtAbbrNo) AndAlso objTsiLike.TsiList.Item(intCount).Destination.Equals("Abbr") Then
                    objTsiLike.TsiList.Item(intCount).AbbrNo = newAbbrNo
                End If
            Next
            objTsiLike = Nothing
        Catch ex As Exception
            changeAbbrLink_Tsi = False
        End Try
    End Function


    'インポート処理用に追加
    Public Function GetAllEmptyCount4Imports() As Integer
        ' Counts afresh through Utility.CAbbr.EmptyDataCount instead of returning the cached
        ' myEmptyCount, so it includes changes since the last GetDataCount.
        Return Utility.CAbbr.EmptyDataCount(Me.m_DeviceInfo.DeviceData.Address.AbbrCollection)
    End Function

    ''' <summary>
    ''' Unlike GetLaterEmptyCount, this decides emptiness by EditFlag, so a slot marked Deleted
    ''' counts as occupied. It also starts at the first selected row's collection index and covers
    ''' the whole collection. With no selection it returns the cached myEmptyCount.
    ''' </summary>
    Public Function GetLaterEmptyCount4Imports() As Integer
        Dim lstTemp As ListView = Me.lstDial

        If lstTemp.SelectedItems.Count = 0 Then
            Return myEmptyCount
        End If

        Dim intFirstSelectIndex As Integer = GetObjectIndex(lstTemp.SelectedItems(0))
        Dim intEmptyCount As Integer = 0
        With Me.m_DeviceInfo.DeviceData.Address
            ' Example: a first selected row with Tag 90 in 100 slots checks indices 90 to 99.
            For i As Integer = intFirstSelectIndex To .AbbrCollection.Count - 1
                ' Any flag other than Modified, Appended, Deleted or Registered counts as an empty slot here.
                Select Case .AbbrCollection.Item(i).EditFlag
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case Else
                        intEmptyCount += 1
                End Select
            Next
        End With

        Return intEmptyCount
    End Function

#End Region

End Class
End Namespace
