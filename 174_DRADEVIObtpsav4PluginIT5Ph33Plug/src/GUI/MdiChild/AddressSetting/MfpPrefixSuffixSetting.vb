' Shows the scan prefix and suffix entries of a device's permanent admin settings as list view
' rows, and lets the user edit or delete them and pick one row as the default. Each row pairs
' PrefixSettingList and SuffixSettingList at the same index; the working values live in
' DeviceData, and edits are compared against the values in DeviceDataB02. Edit flags
' (NotRegistered, Registered, Appended, Modified, Deleted) are written identically to both halves
' of a row and decide the status text, icon and which buttons are enabled. The default row is held
' as a string from "None" to "No8", both in the scan data and in a private field; handlers must
' update the two together, because the number column reads only the field. Each action changes the
' data first, then redraws the affected rows, recomputes the buttons and asks the parameter object
' to update its tree.
Imports System.Windows.Forms
Imports System.Resources.ResourceManager
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address.PrefixSuffix
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports Microsoft.VisualBasic
Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting
    Inherits AbstractMfpView

    ''' <summary>
    ''' Positions in the state image list that InitListView passes to the list view; GetImageIndex
    ''' picks one per row from its merged edit flag.
    ''' </summary>
    Const IMAGE_INDEX_REGISTED As Integer = 0
    Const IMAGE_INDEX_DELETE As Integer = 1
    Const IMAGE_INDEX_NO_ENTRY As Integer = 2
    ''' <summary>
    ''' Working copy of the default number ("None" or "No1" to "No8"). GetItemData and
    ''' SetButtonsEnabled read only this field, so every handler that changes PrefixSuffixDefaultNo
    ''' in the data sets it here as well.
    ''' </summary>
    Private myDefaultPrefixSuffixDefaultNo As String
    Private myOriginalDefaultPrefixSuffixDefaultNo As String

    Private myMessageBox As CMessageBox

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor runs first so that m_DeviceInfo and m_ParameterInfo are set.
        ' InitializeComponent must then create the controls before myInit styles them and attaches
        ' handlers.
        MyBase.new(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()
        myInit()
    End Sub

    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        InitListView()

        ' These list handlers are attached here rather than with Handles; each one ends by
        ' recomputing button states, since the selection may have changed.
        AddHandler Me.lstData.MouseUp, AddressOf lstData_MouseUp
        AddHandler Me.lstData.KeyUp, AddressOf lstData_KeyUp
        AddHandler Me.lstData.DoubleClick, AddressOf lstData_DoubleClick
    End Sub

    Private Sub InitListView()

        CFormUtility.SetListViewStyle(Me.lstData, Me.EditContextMenu, Me.imgState, True)
        ' Columns are built from the same PrefixSuffixListColumn list that DispListView and
        ' DispListViewItem walk, so visible columns and subitems line up.
        CPrefixSuffix.ResetListColumns(m_ParameterInfo.PrefixSuffixListColumn, Me.lstData)
    End Sub

    ReadOnly Property DataCount() As Integer
        Get
            ' Returns the last valid index, not the count. With 8 prefix entries it yields 7, so
            ' loops written 0 To DataCount visit every row. The suffix list is indexed with the
            ' same values.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
        End Get
    End Property
    ''' <summary>
    ''' Merges the prefix and suffix flags into one row state. If both are NotRegistered, the
    ''' result is NotRegistered. If one is Registered and the other is NotRegistered, the result is
    ''' Registered. In every other case the prefix flag wins. The setter writes both flags so they stay in step.
    ''' </summary>
    Private Property EditFlagData(ByVal intIndex As Integer) As CEnumDefine.EEditFlag
        Get
            Dim datum1 As CEnumDefine.EEditFlag
            datum1 = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
            Dim datum2 As CEnumDefine.EEditFlag
            datum2 = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag
            ' Example: a Deleted prefix with a NotRegistered suffix matches none of the three
            ' tests and returns Deleted. A NotRegistered prefix with an Appended suffix also falls
            ' through and returns NotRegistered.
            If datum1 = CEnumDefine.EEditFlag.NotRegistered And datum2 = CEnumDefine.EEditFlag.NotRegistered Then
                Return CEnumDefine.EEditFlag.NotRegistered
            ElseIf datum1 = CEnumDefine.EEditFlag.Registered And datum2 = CEnumDefine.EEditFlag.NotRegistered Then
                Return CEnumDefine.EEditFlag.Registered
            ElseIf datum1 = CEnumDefine.EEditFlag.NotRegistered And datum2 = CEnumDefine.EEditFlag.Registered Then
                Return CEnumDefine.EEditFlag.Registered
            Else
                Return datum1

            End If
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            ' Both halves get the same value, so a later read through the getter returns Value
            ' unchanged.
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = Value
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = Value
        End Set
    End Property
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As CEnumDefine.EEditFlag
        Get
            ' Reads DeviceDataB02 rather than DeviceData. Any flag other than NotRegistered on either
            ' side counts as Registered.
            Dim scanINfo As CScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            If (scanINfo.PrefixSettingList(intIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered And scanINfo.SuffixSettingList(intIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                'Original Data = No Set
                OriginalEditFlagData = CEnumDefine.EEditFlag.NotRegistered
            Else
                OriginalEditFlagData = CEnumDefine.EEditFlag.Registered
            End If
            scanINfo = Nothing
        End Get
    End Property
    Private Property PrefixData(ByVal intIndex As Integer) As String
        Get
            
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
        Set(ByVal Value As String)
            
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value

        End Set
    End Property

    Private Property SuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
        End Set
    End Property
    Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
    End Property
    Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
    End Property
    Private Function OriginalDataEqualsCurretnData(ByVal intIndex As Integer) As Boolean
        ' True only when both strings match the DeviceDataB02 values exactly; String.Equals
        ' compares ordinally and is case-sensitive.
        If (Me.SuffixData(intIndex).Equals(Me.OriginalSuffixData(intIndex)) AndAlso Me.PrefixData(intIndex).Equals(Me.OriginalPrefixData(intIndex))) Then
            Return True
        End If
        Return False
    End Function
    Private Function haveData(ByVal intIndex As Integer) As Boolean
        ' Returns False only when both the suffix and the prefix at this index are empty; text in
        ' either one counts as data.
        If Me.SuffixData(intIndex).Equals(String.Empty) Or Me.SuffixData(intIndex).Equals("") Then
            If Me.PrefixData(intIndex).Equals(String.Empty) Or Me.PrefixData(intIndex).Equals("") Then
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
    End Sub


    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The field must be filled before DispListView runs, because the number column finds the
        ' default row by reading it through ConvertPrefSufSettNoToInt.
        Me.myDefaultPrefixSuffixDefaultNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo
        Me.DispListView()

        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Me.myOriginalDefaultPrefixSuffixDefaultNo = .PrefixSuffixDefaultNo
        End With
    End Sub

    ''' <summary>
    ''' Returns the text for one cell, where intItemNo is the column's ItemNo: 0 gives the status
    ''' message, 1 the row number, 2 the prefix, 3 the suffix, and anything else an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal lngIndex As Integer, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(Me.EditFlagData(lngIndex))
            Case 1

                ' Row numbers are one-based and two digits wide: index 2 gives "03".
                Dim default_str As String = (lngIndex + 1 ).ToString.PadLeft(2, "0")
                ' Example: with the field set to "No3", ConvertPrefSufSettNoToInt returns 2. Row
                ' index 2 then shows "03*" if its flag is Registered, Appended or Modified; if it
                ' is Deleted or NotRegistered it shows "03 " without the star.
                If ConvertPrefSufSettNoToInt() = lngIndex Then
                    If Me.EditFlagData(lngIndex).Equals(CEnumDefine.EEditFlag.Registered) Or Me.EditFlagData(lngIndex).Equals(CEnumDefine.EEditFlag.Appended) Or Me.EditFlagData(lngIndex).Equals(CEnumDefine.EEditFlag.Modified) Then
                        Return default_str & "*"
                    End If
                End If
                ' The trailing space keeps unmarked numbers the same width as starred ones.
                Return default_str & Space(1)
            Case 2
                Return Me.PrefixData(lngIndex)
            Case 3
                Return Me.SuffixData(lngIndex)
            Case Else
                Return ""
        End Select
    End Function
    Private Function GetImageIndex(ByVal lngIndex As Integer) As Integer
        'Address用に中を書き換え

        Dim ImgIdx As Integer = IMAGE_INDEX_NO_ENTRY
        ' Registered, Appended and Modified all fall to Case Else and share the registered icon;
        ' only Deleted and NotRegistered get icons of their own.
        Select Case Me.EditFlagData(lngIndex)
            Case CEnumDefine.EEditFlag.NotRegistered
                'ないときは何もしない。
                ImgIdx = IMAGE_INDEX_NO_ENTRY
            Case CEnumDefine.EEditFlag.Deleted
                '削除予定なので×をつける。
                ImgIdx = IMAGE_INDEX_DELETE
            Case Else
                ''レジストされているのでレジスト状態を表す「・」をつける。
                ImgIdx = IMAGE_INDEX_REGISTED
        End Select
        Return ImgIdx
    End Function

    Public Sub DispListView()
        Cursor = Cursors.WaitCursor

        Dim lviItem As ListViewItem
        Dim lngDataIndex As Integer
        Dim iColumnIndex As Integer
        With Me.lstData
            .BeginUpdate()
            .Items.Clear()
            ' With the sorter removed, items stay in data order, so an item's Index equals its
            ' data index. SetButtonsEnabled and isEnableDeleteButton depend on this.
            .ListViewItemSorter = Nothing
            For lngDataIndex = 0 To DataCount
                ''リストアイテムを追加する。
                lviItem = .Items.Add(GetItemData(lngDataIndex, 0), GetImageIndex(lngDataIndex))
                ''２列目。
                With lviItem
                    ' Column 0 always holds the status message as the item text. From column 1 on,
                    ' a subitem is added only for each visible column, holding the cell for
                    ' whatever ItemNo that column names.
                    For iColumnIndex = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If m_ParameterInfo.PrefixSuffixListColumn(iColumnIndex).ColumnVisible Then
                            .SubItems.Add(GetItemData(lngDataIndex, m_ParameterInfo.PrefixSuffixListColumn(iColumnIndex).ItemNo))
                        End If
                    Next
                    ' The data index is kept in Tag so that handlers can map a selected item back
                    ' to its prefix and suffix entries.
                    .Tag = lngDataIndex
                End With
            Next
            .EndUpdate()
            ' Items.Clear leaves nothing selected, so after each rebuild the first row is selected
            ' whenever the list is not empty.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With
        ' Buttons are recomputed after the selection is set, so they match the selected row.
        SetButtonsEnabled()
        Cursor = Cursors.Default
    End Sub
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim lngDataIndex As Integer
        Dim iColumnIndex As Integer
        Dim iSubItemIndex As Integer

        ' Tag was set by DispListView. The item must have been built there with the same column
        ' visibility, or the subitem indices used below would not exist.
        lngDataIndex = objListViewItem.Tag
        With objListViewItem
            .ImageIndex = GetImageIndex(lngDataIndex)
            With .SubItems
                iSubItemIndex = 0
                .Item(iSubItemIndex).Text = GetItemData(lngDataIndex, 0)
                For iColumnIndex = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                    If m_ParameterInfo.PrefixSuffixListColumn(iColumnIndex).ColumnVisible Then
                        ' The subitem index advances only for visible columns, in the same order
                        ' DispListView added them.
                        iSubItemIndex = iSubItemIndex + 1
                        .Item(iSubItemIndex).Text = GetItemData(lngDataIndex, m_ParameterInfo.PrefixSuffixListColumn(iColumnIndex).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Shows each row's state (its edit status, number and icon) from the data.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Each existing item is updated in place through DispListViewItem, without rebuilding the
        ' list.
        For Each objListViewItem As ListViewItem In lstData.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    Public Sub SetButtonsEnabled()
        'Address用に中を書き換え
        Select Case lstData.SelectedItems.Count
            ' With nothing selected, every action is disabled.
            Case 0
                ''項目数0なのでボタン全てDisable
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultButton(False)
                SetEnabledRemoveDefaultButton(False)

            Case 1
                ''項目数1なのでDeleteボタンは内容による。
                SetEnabledEditButton(True)
                ' The data index comes from Tag, while the default check below uses the item's
                ' position. The two are equal because DispListView adds rows in data order with no
                ' sorter.
                Dim intItemIndex As Integer = lstData.SelectedItems(0).Tag
                Select Case Me.EditFlagData(intItemIndex)
                    ' Edit stays enabled for Deleted and NotRegistered rows, so such a row can be
                    ' filled in again; only delete and the default actions are blocked.
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                        ''削除中ならDeleteボタンはDisable
                        SetEnabledDeleteButton(False)
                        SetEnabledDefaultButton(False)
                        SetEnabledRemoveDefaultButton(False)

                    Case Else
                        SetEnabledDeleteButton(True)
                        ' Example: with the field set to "No2" the default index is 1. Selecting
                        ' the second row enables only Remove Default; any other registered row
                        ' enables only Set Default.
                        If lstData.SelectedIndices(0) = ConvertPrefSufSettNoToInt() Then
                            SetEnabledRemoveDefaultButton(True)
                            SetEnabledDefaultButton(False)
                        Else
                            SetEnabledRemoveDefaultButton(False)
                            SetEnabledDefaultButton(True)
                        End If
                        ''削除中でなければDeleteボタンはEnabled
                End Select

            ' With several rows selected, delete is enabled if at least one of them can still be
            ' deleted; editing and default changes need exactly one row.
            Case Else
                ''項目数1より大きいならEditボタンはDisable Deleteボタンは要チェック
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton())
                SetEnabledDefaultButton(False)
                SetEnabledRemoveDefaultButton(False)

        End Select
    End Sub
    ''' <summary>
    ''' Each SetEnabled helper keeps a button and its context menu item in step; the edit and delete
    ''' helpers also set the parent device view's menu entries.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledDefaultButton(ByVal blnEnabled As Boolean)
        Me.btnDefaultSetting_Acs.Enabled = blnEnabled
        Me.ctmDefaultSetting.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledRemoveDefaultButton(ByVal blnEnabled As Boolean)
        Me.btnRemoveDefaultSetting_Acs.Enabled = blnEnabled
        Me.ctmRemoveDefaultSetting.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Context menu items forward to their buttons, so both paths run the same Click handler.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub
    Private Sub ctmRemoveDefaultSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmRemoveDefaultSetting.Click
        Me.btnRemoveDefaultSetting_Acs.PerformClick()
    End Sub
    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmDefaultSetting.Click
        Me.btnDefaultSetting_Acs.PerformClick()
    End Sub
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user confirms.
        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            Dim lngDataIndex As Integer
            For lstIdx As Integer = 0 To Me.lstData.SelectedItems.Count - 1 Step 1
                lngDataIndex = Me.lstData.SelectedItems(lstIdx).Tag
                Select Case Me.EditFlagData(lngDataIndex)
                    ' Entries that exist in the original data are only marked Deleted. Entries
                    ' added in this session go straight back to NotRegistered. Rows already in
                    ' NotRegistered or Deleted keep their flag.
                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                        Me.EditFlagData(lngDataIndex) = CEnumDefine.EEditFlag.Deleted
                    Case CEnumDefine.EEditFlag.Appended
                        Me.EditFlagData(lngDataIndex) = CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' Text is cleared for every selected row, whichever branch its flag took.
                Me.PrefixData(lngDataIndex) = ""
                Me.SuffixData(lngDataIndex) = ""
                With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                    ' Any deletion clears the default, even when the deleted rows do not include
                    ' the default row. The data and the field are both set to "None" so they stay
                    ' equal.
                    .PrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(-1)
                End With
                Me.myDefaultPrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(-1)
                'DefaultNo = -1
                Me.DispListViewItem(Me.lstData.SelectedItems(lstIdx))
            Next
            ' Every row is redrawn because clearing the default removes the star from whichever
            ' row had it, and that row may not be among the selected ones.
            For Each lviRow As ListViewItem In Me.lstData.Items
                Me.DispListViewItem(lviRow)
            Next
            SetButtonsEnabled()
            lstData.Focus()
            ' The parameter object's tree is updated with the changed device data, as after every
            ' other action in this view.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click
        ' Reads the first selected item, so at least one row must be selected.
        Dim frmEditsingle As New FSingleEdit(m_ParameterInfo, m_DeviceInfo)
        Dim lngDataIndex As Integer = Me.lstData.SelectedItems(0).Tag
        With frmEditsingle
            .EditIndex = lngDataIndex
            ' The dialog works on the objects returned by Copy. DeviceData is written only when
            ' the dialog returns OK, and then only this row's prefix and suffix are taken back.
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The new flag is based on the original state, not the current one. A row marked
                ' Deleted therefore becomes Modified, Appended or its original state again.
                Dim currentEditFlag As CEnumDefine.EEditFlag = Me.OriginalEditFlagData(lngDataIndex)
                ' If the values entered equal DeviceDataB02's, the row returns to its original
                ' state. If they differ, Registered becomes Modified and NotRegistered becomes Appended. Both
                ' comparisons are always evaluated because And does not short-circuit.
                If .EditScan.PrefixSettingList(lngDataIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(lngDataIndex)) And _
                .EditScan.SuffixSettingList(lngDataIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(lngDataIndex)) Then
                    'オリジナルの値を入れている場合など
                    Me.EditFlagData(lngDataIndex) = currentEditFlag
                Else
                    'データを編集している場合
                    Select Case currentEditFlag
                        Case CEnumDefine.EEditFlag.Registered
                            Me.EditFlagData(lngDataIndex) = CEnumDefine.EEditFlag.Modified
                        Case CEnumDefine.EEditFlag.NotRegistered
                            Me.EditFlagData(lngDataIndex) = CEnumDefine.EEditFlag.Appended
                    End Select
                End If
                ' Only the text at this index is taken from the dialog's scan; other rows of
                ' EditScan are ignored.
                Me.PrefixData(lngDataIndex) = .EditScan.PrefixSettingList(lngDataIndex).Prefix
                Me.SuffixData(lngDataIndex) = .EditScan.SuffixSettingList(lngDataIndex).Suffix
                Me.DispListViewItem(Me.lstData.SelectedItems(0))
            End If

        End With
        SetButtonsEnabled()
        ' The dialog is disposed whether it closed with OK or not.
        frmEditsingle.Dispose()
        frmEditsingle = Nothing
        lstData.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)


    End Sub

    Private Function isEnableDeleteButton() As Boolean
        ' Uses each item's Index as the data index and checks only the prefix entry's flag. One
        ' Modified, Registered or Appended row is enough to return True.
        For i As Integer = 0 To Me.lstData.SelectedItems.Count - 1 Step 1
            Dim idx As Integer = Me.lstData.SelectedItems(i).Index
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(idx)
                If (.EditFlag = CEnumDefine.EEditFlag.Modified Or _
                .EditFlag = CEnumDefine.EEditFlag.Registered Or .EditFlag = CEnumDefine.EEditFlag.Appended) Then
                    Return True
                End If
            End With
        Next
        Return False
    End Function


    Private Sub btnRemoveDefaultSetting_Acs_Click(sender As Object, e As EventArgs) Handles btnRemoveDefaultSetting_Acs.Click
        ' The selected position is saved because DispListView rebuilds the list and selects row 0.
        Dim selectedIndex As Integer = Me.lstData.SelectedIndices(0)

        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            .PrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(-1)
        End With
        Me.myDefaultPrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(-1)
        DispListView()

        ' DispListView has already drawn each row from the new default; this pass redraws them
        ' again in place.
        setListViewItemStatus()

        ' The earlier selection replaces the first row that DispListView selected.
        lstData.SelectedItems.Clear()
        lstData.Items(selectedIndex).Selected = True
        lstData.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    Private Sub btnDefaultSetting_Acs_Click(sender As Object, e As EventArgs) Handles btnDefaultSetting_Acs.Click
        Dim selectedIndex As Integer = Me.lstData.SelectedIndices(0)

        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' Example: the third row has index 2, which maps to "No3"; positions above 7 map to
            ' "None".
            .PrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(lstData.SelectedIndices(0))
        End With
        Me.myDefaultPrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(lstData.SelectedIndices(0))
        DispListView()

        setListViewItemStatus()

        lstData.SelectedItems.Clear()
        lstData.Items(selectedIndex).Selected = True
        lstData.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Inverse of ConvertIntToPrefSufSettNo: "No1" to "No8" become 0 to 7, while "None" and any
    ''' other value give -1, which matches no row index.
    ''' </summary>
    Private Function ConvertPrefSufSettNoToInt() As Integer

        If Me.myDefaultPrefixSuffixDefaultNo = "None" Then
            Return -1
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No1" Then
            Return 0
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No2" Then
            Return 1
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No3" Then
            Return 2
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No4" Then
            Return 3
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No5" Then
            Return 4
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No6" Then
            Return 5
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No7" Then
            Return 6
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No8" Then
            Return 7
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Maps 0 to 7 to "No1" to "No8". Every other value, including -1, maps to "None", which is how
    ''' the handlers clear the default.
    ''' </summary>
    Private Function ConvertIntToPrefSufSettNo(ByVal intIndex As Integer) As String
        Select Case intIndex
            Case 0
                Return "No1"
            Case 1
                Return "No2"
            Case 2
                Return "No3"
            Case 3
                Return "No4"
            Case 4
                Return "No5"
            Case 5
                Return "No6"
            Case 6
                Return "No7"
            Case 7
                Return "No8"
            Case Else
                Return "None"
        End Select
    End Function

    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' A double-click takes the same path as the edit button, then recomputes the buttons from
        ' the flag the edit may have changed.
        Me.btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' The keyboard or the mouse can change the selection, so button states are recomputed
        ' after each key or mouse release.
        SetButtonsEnabled()
    End Sub
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        SetButtonsEnabled()
    End Sub
End Class
End Namespace
