' Shows the device's speed-dial entries in the list view lstDial and edits them in
' m_DeviceInfo.DeviceData.Address.AbbrCollection, with a checked list of send modes that hides
' rows whose mode is unchecked. Each list row keeps its collection index in Tag, and every handler
' maps a selected row back to its entry through GetObjectIndex and GetAbbr. Edits are compared
' with the matching entry in DeviceDataB02 to choose the edit flag, and each changed row is
' redrawn in place by DispListViewItem. The Edit, Delete, Copy and Paste buttons, with their
' context and main menu twins, are enabled by SetButtonsEnabled, which depends on myEmptyCount as
' last refreshed by GetDataCount. Renumbering an entry carries the new number into group address
' entries, program keys, TSI rows and the fax forwarding target.
Imports System.Collections
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Address.SpeedDial

Namespace GUI.MdiChild.AddressSetting
  ''' <summary>
  ''' The base class AbstractMfpView supplies m_DeviceInfo, m_ParameterInfo and
  ''' m_DeviceManagementInfo, which every method here reads after the constructor has passed its
  ''' arguments to the base.
  ''' </summary>
  Public Class MfpAbbrSetting
    Inherits AbstractMfpView

#Region "Private Fields"

    ''' <summary>
    ''' Empty-entry count from the last CAbbr.DataCount call in GetDataCount. Copy is disabled when
    ''' more existing rows are selected than this, and it is returned to callers by
    ''' GetAllEmptyCount. It goes stale until GetDataCount runs again.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the last GetDataCount, shown as the first number of the count label.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Shows errors and confirmations under the title from m_ParameterInfo.MessageBoxTitle, and is
    ''' used by edit, delete and paste.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Holds the check state of clbSendModeFilter. IsView asks it whether a send mode passes, and
    ''' clbSendModeFilter_ItemCheck feeds it each change.
    ''' </summary>
    Private myFilter As CFilter ' フィルタ処理クラスを生成
    ''' <summary>
    ''' Suffix made once from the label's designer text. DispEntryCount later overwrites that text,
    ''' so this copy keeps the original unit.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the total slot count in the count label.
    ''' </summary>
    Private mySpltUnit As String

#Region "機能制限対応関連"
    ''' <summary>
    ''' Send modes filled by CAbbr.CreateSendModeList in myInit and given to the filter. IsView uses
    ''' its last element to decide whether rows without an entry are shown.
    ''' </summary>
    Private mySendModeList As String()
#End Region

#End Region ' Private Fields

#Region "Constructor"
    ''' <summary>
    ''' The designer controls must exist before myInit runs, because myInit wires their events and
    ''' reads lblDialItemCount.Text.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV40.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

      MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

      InitializeComponent()
      ' Runs after InitializeComponent, so every control that myInit styles or subscribes to
      ' already exists.
      myInit()

    End Sub
#End Region

#Region "Event"
    Public Event DataChanged()
#End Region

#Region "Initialize"

    ''' <summary>
    ''' The order matters. The filter object is created before the send mode list is built, the list
    ''' is built before myFilter.Initialize consumes it, and the label unit is captured before any
    ''' count is drawn. The lstDial handlers added here are the same three that
    ''' SetlstDialHandlerEnable adds or removes.
    ''' </summary>
    Private Sub myInit()

      myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
      ' The filter is bound to the checked list box and the parameters, and it is filled later by
      ' Initialize.
      myFilter = New CFilter(clbSendModeFilter, m_ParameterInfo) ' フィルタ処理クラスを生成

      ' Applies the shared control styling and tooltips before the list view and filter are set
      ' up.
      CFormUtility.SetControlStyle(Me, ToolTip1)
      CFormUtility.SetResourceContext(Me, EditContextMenu)

      ' Must run before myFilter.Initialize and before any IsView call, because both read
      ' mySendModeList.
      CAbbr.CreateSendModeList(mySendModeList, m_ParameterInfo, m_DeviceInfo)

      'リストビューの初期化
      InitListView()

      'フィルターの作成
      myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.SpeedDial)

      ' Captured before DispEntryCount replaces the label text with a text such as "12 / 1000"
      ' followed by this unit.
      myItemUnit = Space(1) & lblDialItemCount.Text
      mySpltUnit = Space(1) & "/" & Space(1)

      ' ItemCheck is raised before the CheckedListBox commits the new state, so the handler passes
      ' the event args to the filter instead of reading the checked items.
      AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
      ' Upgrade 時に変更した。
      AddHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
      ' Keyboard selection changes need the same button refresh as mouse clicks.
      AddHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
      ' A double click is routed to the Edit button, so it obeys that button's enabled state.
      AddHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
    End Sub

    ''' <summary>
    ''' Columns come from m_ParameterInfo.AbbrListColumn. DispListView and DispListViewItem walk the
    ''' same list, so the sub-item order follows that column order.
    ''' </summary>
    Private Sub InitListView()

      'リストビューの初期化
      CFormUtility.SetListViewStyle(Me.lstDial, Me.EditContextMenu, Me.ctlIconList.Items, True)

      'リストビューのカラム作成
      CAbbr.ResetListColumns(m_ParameterInfo.AbbrListColumn, lstDial)

    End Sub

#End Region ' Initialize

#Region "Methods/Properties"

#Region "リストビュー表示内容"


    '機能制限対応
    Private Function IsView(ByVal objAbbr As DataObjectV40.Device.Address.CAbbr) As Boolean

      ' An entry is shown when the filter accepts its own send mode. A slot without an entry has
      ' no mode of its own, so it is shown only while the last mode in mySendModeList is checked.
      If objAbbr.IsEntry() Then
        Return myFilter.IsCheckSendMode(objAbbr.SendConfiguration.AddressInfo.SendMode)
      Else
        ' Every empty slot is governed by one filter item, so checking or clearing that item shows
        ' or hides all of them together.
        Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
      End If

    End Function

    ''' <summary>
    ''' Maps a column ItemNo to its cell text: 0 status, 1 displayed number, 2 name, 3 mode, 4
    ''' destination, 5 well-use, 6 search key. Any other ItemNo gives "".
    ''' </summary>
    Private Function GetItemData(ByVal objAbbr As DataObjectV40.Device.Address.CAbbr, _
                          ByVal intItemNo As Integer) As String

      ' ItemNo comes from AbbrListColumn, not from the column position. For example, a column at
      ' position 3 with ItemNo 5 shows the well-use text.
      Select Case intItemNo
        Case 0
          '状態
          Return m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)

        Case 1

          '短縮No
          Return objAbbr.DispAbbrNo

        Case 2

          '短縮名
          Return objAbbr.Name

        Case 3

          'モード
          Return m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)

        Case 4

          '宛先
          Return m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)

        Case 5

          '常用
          Return m_ParameterInfo.GetWellUse(objAbbr.WellUse)

        ' The search key is shown only for entries that exist, so an empty slot shows a blank cell
        ' even if it holds a leftover key.
        Case 6

          '検索キー
          If objAbbr.IsExist Then
            Return m_ParameterInfo.GetSearchKey(objAbbr.SearchKey)
          End If
          Return ""

      End Select

      ' Reached only for ItemNo values outside 0 to 6.
      Return ""

    End Function

    ''' <summary>短縮情報一覧表示</summary>
    Public Sub DispListView(Optional ByVal blnImport As Boolean = False)

      ' Rebuilds every row from the collection. Other code relies on this: each row's Tag is the
      ' collection index, and rows keep collection order apart from filtered-out ones.
      Dim i As Integer

      Dim lstItem As ListViewItem
      Dim objAbbr As DataObjectV40.Device.Address.CAbbr

      ' The cursor is restored at the end of the method, after the counts are redrawn.
      Me.Cursor = Cursors.WaitCursor

      With lstDial
        ' BeginUpdate and EndUpdate batch the repaint while every slot of the collection is added.
        .BeginUpdate()
        .Items.Clear()
        ' With no sorter, rows stay in collection order. GetSelectedRowStatus and paste walk
        ' forward by row index and expect ascending slot order.
        .ListViewItemSorter = Nothing 'ソートを無効に

        ' Walks every slot, including empty ones. IsView alone decides which slots get a row.
        For Each objAbbr In m_DeviceInfo.DeviceData.Address.AbbrCollection

          If Me.IsView(objAbbr) Then
            ' Column 0 is always the status text, whatever its visibility setting, and the icon
            ' comes from the entry.
            lstItem = .Items.Add(GetItemData(objAbbr, 0), UCtlIconListAddress.GetImageIndex(objAbbr))
            With lstItem

              ' Sub-items are added only for visible columns, so sub-item k holds the k-th visible
              ' column after column 0. For example, if column 2 is hidden, sub-item 2 holds column
              ' 3. Each row's Tag is then set to CInt(AbbrNo) - 1, which the code treats as the
              ' collection index.
              For i = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
                If m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
                  .SubItems.Add(GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(i).ItemNo))
                End If
              Next

              'データの主キーを保持
              .Tag = CInt(objAbbr.AbbrNo) - 1

            End With
          End If

        Next

        .EndUpdate()

        ' On import, the selection is left as it is and no row is picked automatically.
        If Not blnImport Then

          ' Items.Clear has just emptied the selection, so in practice the first row is selected
          ' whenever the list is not empty.
          If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
            .Items.Item(0).Selected = True
          End If

        End If

      End With

      'ボタンの状態を設定
      SetButtonsEnabled()
      ' Recomputes myEntryCount and myEmptyCount from the whole collection and redraws the count
      ' label.
      GetDataCount()

      Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Updates an existing row in place. It assumes the row was built with the same set of visible
    ''' columns, because it counts sub-items the same way DispListView added them.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

      Dim i As Integer
      Dim intSubItem As Integer
      Dim objAbbr As DataObjectV40.Device.Address.CAbbr


      With objListViewItem

        ' The row's Tag leads back to the live entry, so the row shows the entry's current state
        ' after an edit.
        objAbbr = Me.GetAbbr(GetObjectIndex(objListViewItem))

        .ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)

        With .SubItems

          ' Sub-item 0 is the row's own text, which is the status column.
          intSubItem = 0
          .Item(intSubItem).Text = GetItemData(objAbbr, 0)

          For i = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
            If m_ParameterInfo.AbbrListColumn(i).ColumnVisible Then
              ' The index moves only for visible columns, which keeps it in step with the
              ' sub-items DispListView created.
              intSubItem += 1
              .Item(intSubItem).Text = GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(i).ItemNo)
            End If
          Next

        End With

      End With

    End Sub
#End Region ' リストビュー表示内容

#Region "Abbr取得"
    ''' <summary>
    ''' Takes a zero-based collection index. The setter lets callers put a whole new object into a
    ''' slot, as SingleEdit and renumbering do.
    ''' </summary>
    Private Property GetAbbr(ByVal intObjectIndex As Integer) As DataObjectV40.Device.Address.CAbbr
      Get
        Return m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex)
      End Get
      Set(ByVal Value As DataObjectV40.Device.Address.CAbbr)
        m_DeviceInfo.DeviceData.Address.AbbrCollection.Item(intObjectIndex) = Value
      End Set
    End Property

    ''' <summary>
    ''' Converts the row's Tag, which DispListView stores as an Integer collection index, back to
    ''' that index.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
      Return CType(intListViewItem.Tag, Integer)
    End Function

#End Region ' Abbr取得

#End Region ' Methods/Properties

#Region "EventMethod"

    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>フォームロード</summary>
    Private Sub MfpAbbrSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

      'Abbrカウント
      GetDataCount()

      'データグリード処理
      DispListView()

    End Sub

    ''' <summary>
    ''' Opens the keyword search dialog on lstDial with two find columns taken from AbbrListColumn.
    ''' The last search word is stored on m_ParameterInfo, so it is offered again next time.
    ''' </summary>
    Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

      With New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, _
                            m_ParameterInfo.HelpFolderPath, _
                            lstDial, _
                            m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.AbbrListColumn), _
                            m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.AbbrListColumn), "")

        .FindWord = m_ParameterInfo.FindKeyWord

        .ShowDialog()

        ' Stores whatever word the dialog ends with, whether it was confirmed or cancelled.
        m_ParameterInfo.FindKeyWord = .FindWord

        ' Disposed explicitly because the dialog is not wrapped in a Using block.
        .Dispose()

      End With

      'ボタンの状態を設定
      SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' The selection count picks the path: none shows an error, one opens the full editor, and
    ''' several open the shared-field editor.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

      Select Case lstDial.SelectedItems.Count
        Case 0
          ' エラーメッセージ表示
          myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
        Case 1
          '１アイテムの編集
          SingleEdit()
        Case Else
          ' 複数アイテムの編集
          MultiEdit()
      End Select

    End Sub

    ''' <summary>
    ''' Maps an empty search key to "NoSetting", the same marker MultiEdit uses for differing keys.
    ''' Examples: keys "A" and "A" give "A". Keys "A" and "" give "NoSetting". Keys "" and "" also
    ''' give "NoSetting".
    ''' </summary>
    Private Function ChangeSearchKey(ByVal strSearchKey As String) As String
      If strSearchKey = "" Then
        Return "NoSetting"
      Else
        Return strSearchKey
      End If
    End Function

#Region "複数選択時の編集処理"
    ''' <summary>複数選択時の編集処理</summary>
    Private Sub MultiEdit()
      Dim selectIndex As Integer
      Dim abbrIndex As Integer
      Dim setWellUse As String
      Dim wellUseChkEdit As Boolean
      Dim setSearchKey As String
      Dim objMultiEdit As FMultiEdit
      Dim searchKeyChkEdit As Boolean

      ' The well-use value is kept as a string: "" means the selected rows differ, otherwise it is
      ' the first row's Boolean as text. For example, True, True, False gives "True", "True", then
      ' "".
      setWellUse = ""
      '検索キーの初期値はクリアにする
      setSearchKey = ""
      Dim resultReferLicence As DataObjectV40.Device.Address.Parameter.CReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence
      Dim isLevelEmptyMixed As Boolean = False
      Dim isGroupEmptyMixed As Boolean = False

      Try
        ' Row 0 seeds the common values. Each later row can only turn a common value into the
        ' mixed marker, never back.
        For selectIndex = 0 To lstDial.SelectedItems.Count - 1
          abbrIndex = GetObjectIndex(lstDial.SelectedItems(selectIndex))
          With m_DeviceInfo.DeviceData.Address.AbbrCollection(abbrIndex)
            '選択された項目に常用設定が一つでも「設定しない」があれば、常用項目を「設定しない」とする。
            If selectIndex = 0 Then
              setWellUse = .WellUse
              setSearchKey = ChangeSearchKey(.SearchKey)
            Else
              If setWellUse <> "" Then
                ' CBool turns the text "True" or "False" back into a Boolean before comparing it
                ' with the row's WellUse.
                If CBool(setWellUse) <> .WellUse Then
                  setWellUse = ""
                End If
              End If
              ' Once the key becomes "NoSetting" it stays that way. Example: keys "K", "K", "L"
              ' give "K", "K", then "NoSetting".
              If setSearchKey <> "NoSetting" Then
                If setSearchKey <> ChangeSearchKey(.SearchKey) Then
                  setSearchKey = "NoSetting"
                End If
              End If
            End If
            ' Group rows are compared by group number and Level rows by level. A group number or
            ' level that differs among the rows is cleared to "".
            If .ReferLicence.UseReferLicence = "Group" Then
              ' This flag is set by any row of kind "Group", and isLevelEmptyMixed by any row of
              ' kind "Level".
              isGroupEmptyMixed = True

              If selectIndex = 0 Then
                resultReferLicence.ReferGroupNo = .ReferLicence.ReferGroupNo
              Else
                If resultReferLicence.ReferGroupNo <> .ReferLicence.ReferGroupNo Then
                  resultReferLicence.ReferGroupNo = ""
                End If
              End If
            ElseIf .ReferLicence.UseReferLicence = "Level" Then
              isLevelEmptyMixed = True

              If selectIndex = 0 Then
                resultReferLicence.ReferPossibleLevel = .ReferLicence.ReferPossibleLevel
              Else
                If resultReferLicence.ReferPossibleLevel <> .ReferLicence.ReferPossibleLevel Then
                  resultReferLicence.ReferPossibleLevel = ""
                End If
              End If
            End If
          End With
        Next

        ' If both kinds occur, all three fields are cleared. If only one kind occurs, its name is
        ' written. If neither occurs, UseReferLicence keeps the value the new object started with.
        If isLevelEmptyMixed And isGroupEmptyMixed Then
          resultReferLicence.ReferGroupNo = ""
          resultReferLicence.ReferPossibleLevel = ""
          resultReferLicence.UseReferLicence = ""
        ElseIf isGroupEmptyMixed Then
          resultReferLicence.UseReferLicence = "Group"
        ElseIf isLevelEmptyMixed Then
          resultReferLicence.UseReferLicence = "Level"
        End If

        ' The dialog receives the common values. Mixed values arrive as the markers "",
        ' "NoSetting" or Indeterminate.
        objMultiEdit = New FMultiEdit(m_ParameterInfo, m_DeviceInfo)

        With objMultiEdit
          .SearchKeyValue = setSearchKey
          ' Mixed well-use is shown as an indeterminate check box. SetMultiData leaves WellUse
          ' alone while the box stays indeterminate.
          If setWellUse = "" Then
            .WellUseValue = True
            .WellUseCheckState = CheckState.Indeterminate
          Else
            .WellUseValue = CBool(setWellUse)
          End If
          .ReferData = resultReferLicence
          ' Only OK applies changes. ChkEdit_SearchKey controls the search key and well-use
          ' together, and ChkEdit_Reffer controls the reference licence.
          If .ShowDialog() = DialogResult.OK Then
            If .ChkEdit_SearchKey = True Then
              SetMultiData(.SearchKeyValue, .WellUseValue, .WellUseCheckState)
            End If
            If .ChkEdit_Reffer = True Then
              ' Passes the same object that was given to the dialog as ReferData.
              SetMultiData(resultReferLicence)
            End If
          End If
        End With
        objMultiEdit.Dispose()
      Finally
        resultReferLicence = Nothing
      End Try
      ' Focus and the tree update run whether the dialog was confirmed or cancelled.
      lstDial.Focus()
      m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Reads the baseline copy in DeviceDataB02 at the same index. The live and baseline
    ''' collections must stay aligned slot for slot, because edit flags come from comparing them.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV40.Device.Address.CAbbr
      Return m_DeviceInfo.DeviceDataB02.Address.AbbrCollection.Item(intIndex)
    End Function

    ''' <summary>
    ''' Applies the shared values to every selected row. WellUse is written only when the check box
    ''' is not indeterminate. The search key is written only when it is neither "" nor "NoSetting",
    ''' so this path never clears a key.
    ''' </summary>
    Private Sub SetMultiData(ByVal strSearchKey As String, ByVal bolWellUse As Boolean, ByVal enmWellUseState As CheckState)

      Dim selectIndex As Integer
      Dim abbrIndex As Integer
      Dim i As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
      For selectIndex = 0 To lstDial.SelectedItems.Count - 1
        abbrIndex = GetObjectIndex(lstDial.SelectedItems(selectIndex))
        With m_DeviceInfo.DeviceData.Address.AbbrCollection(abbrIndex)
          If enmWellUseState <> CheckState.Indeterminate Then
            .WellUse = bolWellUse
          End If
          ' Example: a dialog value of "NoSetting" leaves each row's own key, and "Z" sets every
          ' selected row's key to "Z".
          If strSearchKey.Equals("") <> True AndAlso strSearchKey <> "NoSetting" Then
            .SearchKey = strSearchKey
          End If

          '共通処理
          i = Me.GetOriginalInfo(abbrIndex).EditFlag
          ' Edit flag rule: if the data equals the DeviceDataB02 copy, the original flag is
          ' restored. Otherwise NotRegistered becomes Appended and Registered becomes Modified, and any other flag
          ' is kept.
          If .Equals(Me.GetOriginalInfo(abbrIndex)) Then
            .EditFlag = i
          Else
            Select Case i
              Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
              Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
              Case Else
            End Select
          End If
          ' The row is redrawn at once, so its status text shows the new edit flag.
          DispListViewItem(lstDial.SelectedItems.Item(selectIndex))
        End With
      Next
      ' Counts are refreshed once after the loop, not for each row.
      GetDataCount()
    End Sub

    ''' <summary>複数選択時の宛先運用の編集</summary>
    Private Sub SetMultiData(ByVal referData As DataObjectV40.Device.Address.Parameter.CReferLicence)

      Dim i As Integer
      Dim selectedIndex As Integer
      Dim abbrIndex As Integer
      Dim DeviceData As DataObjectV40.Device.Address.CAbbr
      Dim EditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag

      ' For each selected row the kind is copied, then only the matching field: the group number
      ' for "Group", otherwise the level. The Else branch also covers "" from a mixed selection.
      For i = 0 To lstDial.SelectedItems.Count - 1
        selectedIndex = i
        abbrIndex = GetObjectIndex(lstDial.SelectedItems(selectedIndex))
        DeviceData = m_DeviceInfo.DeviceData.Address.AbbrCollection(abbrIndex)

        'データ設定
        DeviceData.ReferLicence.UseReferLicence = referData.UseReferLicence
        If referData.UseReferLicence = "Group" Then
          DeviceData.ReferLicence.ReferGroupNo = referData.ReferGroupNo
        Else
          ' Example: referData of kind "Level" with level "3" sets the row's level to "3" and
          ' leaves its group number as it was.
          DeviceData.ReferLicence.ReferPossibleLevel = referData.ReferPossibleLevel
        End If


        ' The flag is chosen as in the other overload: the baseline flag comes back if the row now
        ' equals its baseline.
        EditFlag = Me.GetOriginalInfo(abbrIndex).EditFlag
        If DeviceData.Equals(Me.GetOriginalInfo(abbrIndex)) Then
          DeviceData.EditFlag = EditFlag
        Else
          Select Case EditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              DeviceData.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
              DeviceData.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Else
          End Select
        End If

        ' Each changed row is redrawn so its status column follows the new flag.
        DispListViewItem(lstDial.SelectedItems.Item(selectedIndex))
      Next i

      GetDataCount()

    End Sub
#End Region

#Region "１アイテム選択時の編集処理"
    ''' <summary>１アイテム選択時の編集処理</summary>
    Private Sub SingleEdit()

      Dim objAbbr As DataObjectV40.Device.Address.CAbbr
      ' メニュー選択前の短縮データ取得
      Dim intObjectIndex As Integer = Convert.ToInt32(lstDial.SelectedItems.Item(0).Tag)
      ' The dialogs edit a copy, so cancelling at any step leaves the live entry untouched.
      objAbbr = Me.GetAbbr(intObjectIndex).Copy

      ' A slot without an entry first needs a send mode from FSelectMode. Cancelling that dialog
      ' ends the edit.
      Dim blnEditEnable As Boolean = objAbbr.IsExist

      ' エントリーでない場合、メニュー選択画面の表示
      If Not blnEditEnable Then
        ' The Using block disposes the mode dialog even when it is cancelled.
        Using objSelectMode As FSelectMode = New FSelectMode(m_ParameterInfo, m_DeviceInfo)
          With objSelectMode
            .EditAbbr = objAbbr
            If .ShowDialog = DialogResult.OK Then
              ' The dialog's EditAbbr, with the chosen mode, becomes the object handed to the
              ' single-item editor.
              objAbbr = .EditAbbr
              blnEditEnable = True
            End If
          End With
        End Using
      End If

      If blnEditEnable Then

        ' The editor gets both the working copy and a copy of the baseline, and neither is the
        ' live entry.
        Using objSingleEdit As FSingleEdit = New FSingleEdit(m_ParameterInfo, m_DeviceInfo)
          With objSingleEdit

            Dim beforeEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Dim beforeEditData As DataObjectV40.Device.Address.CAbbr

            .EditAbbr = objAbbr
            .OriginalAbbr = GetOriginalInfo(intObjectIndex).Copy

            If .ShowDialog() = DialogResult.OK Then

              ' Baseline flag and baseline data are read only after OK, for the flag rule below.
              beforeEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
              beforeEditData = GetOriginalInfo(intObjectIndex).Copy

              ' 同じ参照ライセンス設定種別であった場合 オリジナルのデータを参照し空白データを取得
              If .EditAbbr.ReferLicence.UseReferLicence.Equals(beforeEditData.ReferLicence.UseReferLicence) Then
                ' When the kind is unchanged, the unused field is restored from the baseline, so a
                ' blank left by the editor does not make Equals report a change. Example: a Group
                ' entry whose level the editor blanked gets its baseline level back.
                If .EditAbbr.ReferLicence.UseReferLicence = "Group" Then
                  .EditAbbr.ReferLicence.ReferPossibleLevel = beforeEditData.ReferLicence.ReferPossibleLevel
                ElseIf .EditAbbr.ReferLicence.UseReferLicence = "Level" Then
                  .EditAbbr.ReferLicence.ReferGroupNo = beforeEditData.ReferLicence.ReferGroupNo
                End If
              End If

              ' 編集された場合のFlagの設定
              If .EditAbbr.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                ' An entry edited back to its baseline gets its baseline flag again. Example: a
                ' Registered entry changed and then restored stays Registered.
                .EditAbbr.EditFlag = beforeEditFlag
              Else
                Select Case beforeEditFlag
                  Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .EditAbbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                  Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    .EditAbbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                  Case Else
                End Select
              End If

              ' 再設定
              Me.GetAbbr(intObjectIndex) = .EditAbbr

              ' Counts are refreshed before the row is redrawn, because the edit may have turned
              ' an empty slot into an entry.
              GetDataCount()

              ' The same selected row that supplied intObjectIndex is redrawn from the entry just
              ' stored.
              DispListViewItem(lstDial.SelectedItems.Item(0))

            End If
            ' 選択状況の変化によるボタンの状態設定
            SetButtonsEnabled()
            ' リスト上のフォーカスがボタンにいっているため
            lstDial.Focus()

            ' ツリーの更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

          End With

        End Using

      End If

    End Sub
#End Region

#Region "選択状態によるボタン制御"

    ''' <summary>
    ''' Sets the buttons, context items and menu items by the selection: edit when every selected
    ''' send mode may be edited, delete and copy when a selected row holds an entry (copy only as
    ''' many as there are empty numbers), paste when the clipboard fits the empty rows below, find
    ''' when the list has rows.
    ''' </summary>
    Public Sub SetButtonsEnabled()
      ' With no selection, every action that needs one is disabled. Find still depends only on
      ' whether the list has rows.
      If lstDial.SelectedItems.Count = 0 Then
        SetEnabledEditButton(False)
        SetEnabledDeleteButton(False)
        SetEnabledCopyButton(False)
        SetEnabledPasteButton(False)
      Else
        Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolAllEdited As Boolean
        Dim bolEnableEdit As Boolean
        ' The ByRef outputs are filled from the current selection and from myEmptyCount.
        GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
        SetEnabledEditButton(bolEnableEdit)
        SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
        ' Example: three existing entries selected with two empty slots makes the data status
        ' LimitOver, so Copy is disabled.
        SetEnabledCopyButton(IsExistRegistedData(objDataExist) AndAlso IsEmptyPastedData(objDataEmptyAll))
        ' Paste also needs a non-empty clipboard, which IsExistCopyData checks first.
        SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
      End If
      ' Find depends only on the visible rows, so a filter that hides every row disables it.
      SetEnabledFindButton(lstDial.Items.Count > 0)
    End Sub

    ''' <summary>
    ''' Collects selection facts for SetButtonsEnabled. It must be called with at least one selected
    ''' row, because it reads SelectedIndices(0).
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                ByRef bolAllEdited As Boolean, _
                                ByRef bolEnableEdit As Boolean)

      Dim RowEntry As Integer = 0
      Dim RowExist As Integer = 0
      Dim RowUnderEmpty As Integer = 0
      Dim intIndex As Integer = 0
      Dim objAbbr As DataObjectV40.Device.Address.CAbbr
      Dim objItem As ListViewItem

      '機能制限対応 送信モード制限
      Dim DeviceFunctionRestrictList As ArrayList
      Dim SendModeChk As Integer = 0
      Dim i As Integer

      ' Send modes that allow editing. Email, Ftp, Smb, Box and None are always included, and the
      ' others are added only when the device settings below allow them.
      DeviceFunctionRestrictList = New ArrayList
      DeviceFunctionRestrictList.Add("Email")
      DeviceFunctionRestrictList.Add("Ftp")
      DeviceFunctionRestrictList.Add("Smb")
      DeviceFunctionRestrictList.Add("Box")
      DeviceFunctionRestrictList.Add("None")
      If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
        DeviceFunctionRestrictList.Add("Fax")
        ' IPAddressFax is added only on fax devices whose network fax type is "IPAddressFax".
        If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
          DeviceFunctionRestrictList.Add("IPAddressFax")
        End If
        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
          ' SipFax needs fax support, a SIP adapter and the network fax type "SipFax". With type
          ' "SipFax" but no adapter, only Fax is added.
          If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
            DeviceFunctionRestrictList.Add("SipFax")
          End If
        End If
      End If
      If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
        DeviceFunctionRestrictList.Add("Ifax")
      End If
      ' WebDav is allowed only while WebDav is enabled in the device network settings.
      If m_DeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable = True Then
        DeviceFunctionRestrictList.Add("WebDav")
      End If

      ' Each selected row adds to three counters: IsEntry rows, IsExist rows, and rows whose send
      ' mode is in the allowed list.
      For Each objItem In lstDial.SelectedItems

        objAbbr = Me.GetAbbr(Convert.ToInt32(objItem.Tag))

        If objAbbr.IsEntry Then
          '選択された短縮が登録短縮かをカウント
          RowEntry = RowEntry + 1
        End If
        '短縮データのエントリー件数を取得する
        If objAbbr.IsExist Then
          RowExist = RowExist + 1
        End If
        '機能制限対応
        If DeviceFunctionRestrictList.Contains(objAbbr.SendConfiguration.AddressInfo.SendMode) Then
          SendModeChk += 1
        End If

      Next
      ' Copy is allowed only when the number of existing selected entries is not greater than the
      ' number of empty slots in the whole collection.
      If RowExist > myEmptyCount Then
        objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
      Else
        objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
      End If

      ' Delete and copy need at least one selected row whose entry exists.
      If RowExist = 0 Then
        objDataExist = CParameterInfo.DataExistStatus.NoEntryData
      Else
        objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
      End If

      If RowEntry = lstDial.SelectedItems.Count Then
        bolAllEdited = True
      Else
        bolAllEdited = False
      End If

      ' 選択された短縮列の下に何件、空エントリーがあるかをカウントする
      For intIndex = lstDial.SelectedIndices.Item(0) To lstDial.Items.Count - 1

        ' This counts empty slots from the first selected row to the end of the list. Only visible
        ' rows count, so slots hidden by the filter are ignored.
        If Not Me.GetAbbr(GetObjectIndex(lstDial.Items(intIndex))).IsExist Then
          RowUnderEmpty = RowUnderEmpty + 1
        End If

      Next
      ' Example: four clipboard items and three empty rows below the selection give LimitOver, so
      ' Paste is disabled.
      If m_ParameterInfo.FDeviceView.ClipBoardCountAbbr > RowUnderEmpty Then
        objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
      Else
        objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
      End If

      '機能制限対応
      If SendModeChk = lstDial.SelectedItems.Count Then
        bolEnableEdit = True
      Else
        bolEnableEdit = False
      End If

    End Sub

    ''' <summary>
    ''' Maps the existence status to whether delete and copy may be enabled.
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
    ''' LimitOver means there are too few empty slots, which disables the copy or paste it guards.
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
    ''' An empty clipboard disables Paste whatever the empty-row status is.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

      '機能制限対応
      If m_ParameterInfo.FDeviceView.ClipBoardCountAbbr = 0 Then Return False

      Select Case objDataEmpty
        Case CParameterInfo.DataEmptyStatus.LimitOver
          Return False
        Case CParameterInfo.DataEmptyStatus.Normal
          Return True
      End Select

    End Function

#End Region ' ボタンの状態設定

    ''' <summary>
    ''' Each SetEnabled method sets the button, the context menu item and the main window menu item
    ''' together, so the three entry points stay in step.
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

    ''' <summary>
    ''' The Find button, its context menu item and the main Search menu item share one state.
    ''' </summary>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)

      btnFind_AcsD.Enabled = bEnabled
      ctmSearch.Enabled = bEnabled
      m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' Deletion has three steps. After the user confirms, links to the selected entries are looked
    ''' for in TSI, fax forwarding, group address entries and program keys. Any link found is listed
    ''' in a second confirmation. Only then are the entries reset.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

      '連動用
      Dim blnGroupFlag As Boolean
      ' This and blnGroupFlag start False and each becomes True once any selected entry is found
      ' linked.
      Dim blnProgramFlag As Boolean

      ' Answering No here ends the method before anything is read or changed.
      If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then

        Dim objAbbr, objAbbr2 As DataObjectV40.Device.Address.CAbbr
        Dim ArrayDel As ArrayList
        Dim blnFwdFlag, blnSelFlag As Boolean
        Dim blnTsiFlagAll As Boolean
        Dim blnTsiFlagTgt As Boolean

        Dim cntSel, cntAbbr As Integer
        ' This is the lower bound of the TSI list loops, which start at index 0.
        Const MAXCNT As Integer = 0
        '機能連動対応(追加)
        Dim strDeleteLinkMsg As String = CResource.GetResource("Message_LinkedAbbr", "", "") & vbCrLf
        blnTsiFlagAll = False
        blnTsiFlagTgt = False
        blnFwdFlag = False

        '機能連動対応
        If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") Then
          'TSI連動
          With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            ' When TSI is enabled, each selected entry is checked against every TSI row. A row
            ' matches by number if it targets an entry, or by box ID if it targets a box. The
            ' first match stops both loops, so the TSI line is added only once.
            For Each LvItem As ListViewItem In lstDial.SelectedItems
              objAbbr2 = Me.GetAbbr(Convert.ToInt32(LvItem.Tag))
              For cntAbbr = MAXCNT To .TsiList.Count - 1
                If .TsiList.Item(cntAbbr).IsDestinationAbbr Then
                  If .TsiList.Item(cntAbbr).AbbrNo.Equals(objAbbr2.AbbrNo) Then
                    blnTsiFlagAll = True
                    strDeleteLinkMsg = strDeleteLinkMsg & vbCrLf & CResource.GetResource("LinkAbbrTsi", "", "")
                    Exit For
                  End If
                End If
                If .TsiList.Item(cntAbbr).IsDestinationBox Then
                  If .TsiList.Item(cntAbbr).BoxNo.Equals(objAbbr2.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    blnTsiFlagAll = True
                    strDeleteLinkMsg = strDeleteLinkMsg & vbCrLf & CResource.GetResource("LinkAbbrTsi", "", "")
                    Exit For
                  End If
                End If
              Next
              If blnTsiFlagAll Then
                Exit For
              End If
            Next
          End With
        Else
          'TSI非連動（グループあてTSI存在チェック用）
          With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            ' When TSI is disabled, matches only set blnTsiFlagTgt. They add no message and do not
            ' ask, but matching TSI rows are still reset during the delete.
            For Each LvItem As ListViewItem In lstDial.SelectedItems
              objAbbr2 = Me.GetAbbr(Convert.ToInt32(LvItem.Tag))
              For cntAbbr = MAXCNT To .TsiList.Count - 1
                If .TsiList.Item(cntAbbr).IsDestinationAbbr Then
                  If .TsiList.Item(cntAbbr).AbbrNo.Equals(objAbbr2.AbbrNo) Then
                    blnTsiFlagTgt = True
                    Exit For
                  End If
                End If
                If .TsiList.Item(cntAbbr).IsDestinationBox Then
                  If .TsiList.Item(cntAbbr).BoxNo.Equals(objAbbr2.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    blnTsiFlagTgt = True
                    Exit For
                  End If
                End If
              Next
              If blnTsiFlagAll Then
                Exit For
              End If
            Next
          End With
        End If

        ' ArrayDel holds the numbers of every selected row as integers, including rows without an
        ' entry.
        ArrayDel = New ArrayList

        For Each LvItem As ListViewItem In lstDial.SelectedItems

          ArrayDel.Add(Convert.ToInt32(Me.GetAbbr(Convert.ToInt32(LvItem.Tag)).AbbrNo))

        Next

        ' 転送タブ情報
        Dim objFwdParam As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CForwarding
        objFwdParam = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

        ' The forwarding target counts as linked only if the condition is set and not "None", the
        ' kind is "Abbr", and TargetNo is numeric and in ArrayDel. For example, TargetNo "007" is
        ' read as 7 and matches entry 7.
        If Not IsNothing(objFwdParam.Condition) Then

          If Not objFwdParam.Condition.Equals("") AndAlso _
             Not objFwdParam.Condition.Equals("None") AndAlso _
             objFwdParam.Kind.Equals("Abbr") AndAlso _
             IsNumeric(objFwdParam.TargetNo) Then

            cntSel = Convert.ToInt32(objFwdParam.TargetNo)

            If ArrayDel.Contains(cntSel) Then
              blnFwdFlag = True
              strDeleteLinkMsg = strDeleteLinkMsg & vbCrLf & CResource.GetResource("LinkAbbrForwarding", "", "")
            End If

          End If

        End If
        objFwdParam = Nothing
        blnSelFlag = False


        ' Each flag stops being checked once it is True. The loop ends early when both the group
        ' and the program key link are found.
        For Each LvItem As ListViewItem In lstDial.SelectedItems

          objAbbr2 = Me.GetAbbr(Convert.ToInt32(LvItem.Tag))

          ' GroupAbbrが作成されているかどうかの判断
          If blnGroupFlag = False Then
            blnGroupFlag = CGroupAbbr.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, objAbbr2.AbbrNo)
          End If

          ' ProgramKey相手の短縮Noが引数の短縮Noと同じ場合Trueを返してください
          If blnProgramFlag = False Then
            blnProgramFlag = CProgramKey.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, objAbbr2.AbbrNo)
          End If

          ' blnSelFlag records that a group or program key link exists, which makes the second
          ' confirmation appear.
          If blnGroupFlag Or blnProgramFlag Then
            blnSelFlag = True
            If blnGroupFlag And blnProgramFlag Then
              ' 両方存在する場合 foreachを抜ける
              Exit For
            End If
          End If
        Next

        If blnGroupFlag Then
          strDeleteLinkMsg = strDeleteLinkMsg & vbCrLf & CResource.GetResource("SendMode_GroupAbbr", "", "")
        End If

        If blnProgramFlag Then
          strDeleteLinkMsg = strDeleteLinkMsg & vbCrLf & CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
        End If

        '連動?
        If blnSelFlag = True OrElse blnFwdFlag = True OrElse blnTsiFlagAll = True Then

          ' Answering No to the list of links cancels the whole delete, and nothing has been
          ' changed yet.
          strDeleteLinkMsg = strDeleteLinkMsg & vbCrLf & CResource.GetResource("Message_DoDeleteGroup", "", "")
          If myMessageBox.ShowYesNoMsgNatural(strDeleteLinkMsg) = DialogResult.No Then
            Exit Sub
          End If
        End If


        Try
          'メッセージボックスを閉じる前に、マウスポインタを砂時計の形状に変更
          Me.Cursor = Cursors.WaitCursor

          'ListView描画イベントを中断
          lstDial.BeginUpdate()

          ' Called once with the full number list before any entry is reset. It receives the
          ' group, program key and TSI data together.
          CGroupAbbr.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, ArrayDel, m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi)

          For Each LvItem As ListViewItem In lstDial.SelectedItems

            ' The live entry is changed in place. Flags not listed in the Select Case below keep
            ' their value.
            objAbbr = Me.GetAbbr(Convert.ToInt32(LvItem.Tag))

            ' Edit flag after delete: Appended and NotRegistered become Deleted; Modified, OnError and
            ' OnErrorDuplicate become Registered; any other flag is kept.
            With objAbbr

              ' 編集フラグの設定
              Select Case .EditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended,
                     DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                  .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                  .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError,
                     DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                  .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

              End Select

              ' 内容を初期化
              .SetDefault(False)

              ' This entry's AbbrNo goes to the program key collection for each deleted row, after
              ' the entry has been reset.
              CProgramKey.RemoveAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .AbbrNo)

              ' 転送設定から相手指定削除
              If blnFwdFlag = True AndAlso _
                 .AbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
                ' Forwarding is cleared only for the entry whose number equals TargetNo as a
                ' string: the target becomes "" and the condition "None".
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
              End If

              'TSIから削除
              If blnTsiFlagAll = True Or blnTsiFlagTgt = True Then
                ' TSI rows are reset whether the link was found with TSI enabled or disabled.
                RemoveTsiAbbr(.AbbrNo)
              End If

            End With

            ' 選択された数だけ描画を行うとパフォーマンスが低下するため修正
            DispListViewItem(LvItem)
          Next

          'ListView描画イベントを再開
          lstDial.EndUpdate()

          'アイテム数の描画
          'アドレス帳が空の時に、ReadOnlyCopyの機能が編集空間に発生してしまう問題の対応
          GetDataCount()
          ' ボタン状態の設定
          SetButtonsEnabled()

          ' リスト上のフォーカスがボタンにいっているため
          lstDial.Focus()

          ' 短縮一覧を更新
          m_ParameterInfo.UpdateListViewByDeleteSpeedDial()

          ' ツリーの更新
          m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        Catch ex As Exception

        Finally

          'マウスポインタをデフォルトの形状にする
          Me.Cursor = Cursors.Default

        End Try

      End If

    End Sub

    ''' <summary>
    ''' Builds a new clipboard collection from copies of the selected rows that hold an entry. Empty
    ''' rows are skipped, so the clipboard can hold fewer items than rows selected.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

      Dim objAbbr As DataObjectV40.Device.Address.CAbbr
      Dim objAbbrs As DataObjectV40.Device.Address.CAbbrCollection

      objAbbrs = New DataObjectV40.Device.Address.CAbbrCollection

      For Each LvItem As ListViewItem In lstDial.SelectedItems
        objAbbr = Me.GetAbbr(Convert.ToInt32(LvItem.Tag))
        If objAbbr.IsEntry Then

          ' For a Group entry, the group's level is written into the live entry before copying, so
          ' the copy carries its level. ReferGroupNo is 1-based: group "2" reads list index 1.
          If objAbbr.ReferLicence.UseReferLicence = "Group" Then
            ' コピー元のグループタイプの参照ライセンスレベルを取得
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
              objAbbr.ReferLicence.ReferPossibleLevel = .ReferLicenceGroupList(CType(objAbbr.ReferLicence.ReferGroupNo, Integer) - 1).ReferPossibleLevel
            End With
          End If

          ' A copy is stored, so later edits to the entry do not change what was copied.
          objAbbrs.Add(objAbbr.Copy)

        End If
      Next

      ' Hands the collection to the device view's clipboard, which is what ClipBoardCountAbbr and
      ' paste read later.
      m_ParameterInfo.FDeviceView.ClipBoardCopyAbbr(objAbbrs)

    End Sub

    ''' <summary>
    ''' Pastes the clipboard entries into empty slots. Each pasted entry takes the number of its
    ''' target slot, is flagged Modified, has its fax line settings adjusted to this device, and is
    ''' flagged OnError if validation fails.
    ''' </summary>
    Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

      Dim iPasteIndex As Integer
      Dim iPasteItemCount As Integer
      Dim iSelectItemIndex As Integer
      Dim tempIconNo As String
      Dim objTempAbbrs As DataObjectV40.Device.Address.CAbbrCollection
      Dim objListIndex As Integer
      Dim objAbbrCollectionIndex As Integer

      '機能制限による貼り付け不可になる短縮を除いて取得する
      Dim objPasteAbbrs As DataObjectV40.Device.Address.CAbbrCollection = CAbbr.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteAbbr, m_DeviceInfo, m_DeviceManagementInfo, m_ParameterInfo)

      ' Some clipboard items were dropped as unusable on this device. Answering No cancels the
      ' paste.
      If objPasteAbbrs.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountAbbr Then
        If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
          Exit Sub
        End If
      End If

      ' Nothing is left to paste, so the method returns without changing anything.
      If objPasteAbbrs.Count = 0 Then
        Exit Sub
      End If

      '貼り付け開始番号
      objListIndex = lstDial.SelectedIndices(0)

      Dim tempName As String = ""

      Dim intCommonType As InterfaceDefine.Transfer.CDragData.ETransferDeviceType

      ' The clipboard source type decides how fax line settings are adjusted below.
      intCommonType = m_ParameterInfo.FDeviceView.ClipBoardDeviceType

      ' Each clipboard item goes to the next empty row at or after the current position. Occupied
      ' rows and rows flagged Deleted are skipped. For example, with row 5 selected, rows 5 and 7
      ' empty and row 6 in use, the first item lands on 5 and the second on 7.
      For iPasteIndex = 0 To objPasteAbbrs.Count - 1

        '貼り付け可能なインデックス番号に変換する
        iSelectItemIndex = SearchPasteItemByList(objListIndex)

        ' With no empty row left, the loop stops and the remaining clipboard items are not pasted.
        If iSelectItemIndex < 0 Then
          Exit For
        End If

        With m_DeviceInfo.DeviceData.Address.AbbrCollection
          objAbbrCollectionIndex = GetObjectIndex(lstDial.Items(iSelectItemIndex))

          ' The target slot's own number is kept so the pasted copy can take it over.
          tempIconNo = .Item(objAbbrCollectionIndex).AbbrNo
          ' A copy is stored, so the clipboard items stay unchanged and can be pasted again.
          .Item(objAbbrCollectionIndex) = objPasteAbbrs.Item(iPasteIndex).Copy

          With .Item(objAbbrCollectionIndex)

            ' Always Modified after a paste. It becomes OnError below if the destination
            ' check fails.
            .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            .AbbrNo = tempIconNo
            ' The S/MIME address number follows the slot number as well, so it matches the entry's
            ' new place.
            .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = tempIconNo

            '機能制限処理
            If .WhatIsMySendMode = DataObjectV40.Device.Common.CEnumDefine.SendModeType.FAX Then
              ' ----- 特定機種 -----
              If m_ParameterInfo.IsSupportFax2nd(m_DeviceInfo, "") = False Then
                ' On a device without a second fax line, items from other tabs get line "None".
                ' Items from speed dial that are not overseas also lose fax capability.
                If intCommonType <> InterfaceDefine.Transfer.CDragData.ETransferDeviceType.ABBR Then
                  ' 他タブ -> 短縮  の場合
                  .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"

                Else
                  If .FaxConfiguration.FaxCommonMode.IsOverseas = False Then
                    ' 海外FAXでない場合
                    .FaxConfiguration.FaxCommonMode.IsFaxCapability = False
                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                  End If
                End If
                ' ----- 2回線に対応している場合 -----
              Else
                ' ----- 貼付先が２回線時受信のみで、貼付元が２回線の場合 -----
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                  If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                  End If
                End If
              End If
            End If

          End With

          ' 有効期限を設定
          Dim strValidityDate As String = ""
          Dim dtmValidityDate As DateTime
          Dim objCommonTime As DataObjectV40.Device.Common.CCommonTime = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
          ' The date handed to the validator comes from the baseline device clock. If no year is
          ' set, the local current time is used instead.
          If IsNothing(objCommonTime.Year) OrElse objCommonTime.Year.Length = 0 Then
            dtmValidityDate = Now()
            strValidityDate = dtmValidityDate.ToString
          Else
            ' Year, month and day are read as separate strings and must each convert to integers.
            dtmValidityDate = New DateTime(Convert.ToInt32(objCommonTime.Year), Convert.ToInt32(objCommonTime.Month), Convert.ToInt32(objCommonTime.Day))
            strValidityDate = dtmValidityDate.ToString
          End If
          objCommonTime = Nothing

          ' 宛先形式をチェックする
          If Not CAbbr.Validator(.Item(objAbbrCollectionIndex), tempName, "", strValidityDate) Then
            .Item(objAbbrCollectionIndex).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
          End If

        End With

        ' The next search starts one row below the slot just filled.
        DispListViewItem(lstDial.Items(iSelectItemIndex))

        ' 貼り付け開始番号を更新
        objListIndex = iSelectItemIndex + 1
      Next
      ' After the loop, counts, buttons, focus and tree are refreshed once.
      GetDataCount()
      SetButtonsEnabled()
      lstDial.Focus()
      m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Returns the first list row at or after intFirstListIndex whose entry does not exist and is
    ''' not flagged Deleted, or -1. Example: a start equal to Items.Count returns -1 at once.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

      Dim intRet As Integer = -1

      Dim objIndex As Integer

      If intFirstListIndex <= lstDial.Items.Count - 1 Then
        For objIndex = intFirstListIndex To lstDial.Items.Count - 1

          Dim objAbbr As DataObjectV40.Device.Address.CAbbr = Me.GetAbbr(GetObjectIndex(lstDial.Items(objIndex)))

          '機能制限によるアドレス削除を考慮
          If objAbbr.IsExist = False And _
             objAbbr.EditFlag <> DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted Then
            intRet = objIndex
            Exit For
          End If

        Next objIndex
      End If

      Return intRet

    End Function

#Region "ListViewメッセージ処理"
    ''' <summary>リストビューの選択イベントに対する処理</summary>
    Private Sub SetlstDialHandlerEnable(ByVal enable As Boolean)
      ' Adds or removes the same three lstDial handlers that myInit adds. Adding them while they
      ' are attached would make each event run its handler twice.
      If enable Then
        AddHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
        AddHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
        AddHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
      Else
        RemoveHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
        RemoveHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
        RemoveHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
      End If
    End Sub

    ''' <summary>リストビュー上でマウスボタンを離したときに選択イベントに対する処理</summary>
    Private Sub lstDial_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
      'ボタンの状態を設定
      SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Arrow keys and other keys change the selection without a mouse click, so the buttons are
    ''' refreshed here too.
    ''' </summary>
    Private Sub lstDial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
      SetButtonsEnabled()
    End Sub

    Private Sub lstDial_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
      ' PerformClick raises Click only while the button can be selected, so a double click on a
      ' row that may not be edited does nothing.
      btnEdit_AcsD.PerformClick()
      SetButtonsEnabled()
    End Sub
#End Region ' ListViewイベント
#End Region ' EventMethod

#Region "AbbrカウントGet"
    ''' <summary>現在のエントリー数と空エントリーの数のGet</summary>
    Private Sub GetDataCount()

      ' The third output of DataCount is received here and not used.
      Dim dummyAbbrCount As Integer

      ' Recounts the whole collection, including rows hidden by the filter, and stores the entry
      ' and empty counts in the fields.
      CAbbr.DataCount(m_DeviceInfo.DeviceData.Address.AbbrCollection, myEntryCount, myEmptyCount, dummyAbbrCount)
      ' アイテム数の描画
      DispEntryCount(myEntryCount)

    End Sub

    ''' <summary>現在のエントリー数の表示</summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
      ' Total is the slot count of the collection. Example: 12 entries in 1000 slots read "12 /
      ' 1000" followed by the unit text.
      lblDialItemCount.Text = intEntryCount.ToString & mySpltUnit & CType(m_DeviceInfo.DeviceData.Address.AbbrCollection.Count, String) & myItemUnit
    End Sub

#End Region ' AbbrカウントGet

#Region "コンテキストメニュー処理"

    ''' <summary>コピー実行時処理</summary>
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
      ' Each context menu item forwards to its button, and PerformClick skips a disabled button,
      ' so the button rules apply.
      btnCopy_Acs.PerformClick()
    End Sub

    ''' <summary>削除実行時処理</summary>
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
      btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>編集実行時の処理</summary>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
      btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>貼り付け実行時処理</summary>
    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
      btnPaste_Acs.PerformClick()
    End Sub


    ''' <summary>検索実行時の処理</summary>
    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
      btnFind_AcsD.PerformClick()
    End Sub

#End Region ' コンテキストメニュー処理

#Region "フィルター処理"

    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
      ' The filter records the change first. The full rebuild that follows clears the selection
      ' and selects the first row.
      myFilter.SetFilterItem(e)
      DispListView()
    End Sub

#End Region ' フィルター処理

#Region "グループアドレス帳側で呼び出されるメソッド"
    ''' <summary>現在の空エントリー数を返す</summary>
    Public Function GetAllEmptyCount() As Integer
      ' Returns the count from the last GetDataCount, not a fresh count.
      Return Me.myEmptyCount
    End Function
    ''' <summary>選択された行以降の空エントリーの数を返す</summary>
    Public Function GetLaterEmptyCount() As Integer

      Dim ReturnValue As Integer
      Dim row As Integer
      Dim column As Integer

      With lstDial
        ' With no selection this returns the total empty count. Otherwise it counts non-entry
        ' slots from the first selected entry's collection index to the end.
        If .SelectedItems.Count = 0 Then
          Return Me.myEmptyCount
        End If

        ' Unlike GetSelectedRowStatus, this uses the first selected row's collection index and
        ' counts IsEntry across all slots, including hidden ones. Example: index 5 in ten slots,
        ' with slots 6 and 8 not entries and slot 5 an entry, gives 2.
        row = GetObjectIndex(.SelectedItems(0))
      End With

      ReturnValue = 0

      With m_DeviceInfo.DeviceData.Address
        For column = row To .AbbrCollection.Count - 1
          If Not .AbbrCollection(column).IsEntry Then
            ReturnValue = ReturnValue + 1
          End If
        Next
      End With

      Return ReturnValue

    End Function
    ''' <summary>選択されている行数を返す</summary>
    Public Function GetSelectRow() As Integer

      If lstDial.SelectedItems.Count = 0 Then
        Return 0
      End If

      ' Returns a list row index, not a collection index. No selection also gives 0, which
      ' GetFocusRow tells apart with -1.
      Return lstDial.SelectedIndices(0)

    End Function
    ''' <summary>アドレス帳にフォーカスがない場合-1 あれば選択されている行</summary>
    Public Function GetFocusRow() As Integer

      If lstDial.SelectedItems.Count = 0 Then Return -1

      Return lstDial.SelectedIndices(0)

    End Function
    ''' <summary>指定された行にフォーカスを設定する</summary>
    Public Sub SetFocusRow(ByVal intTargetRow As Integer)
      ' Selects the row without clearing other selections. intTargetRow must be a valid list row.
      lstDial.Items.Item(intTargetRow).Selected = True
    End Sub
#End Region ' グループアドレスから呼び出されるメソッド

#Region "Deleteの際にTSIから削除"
    ''' <summary>Deleteの際にTSIから削除</summary>
    Private Function RemoveTsiAbbr(ByVal sTargetNo As String) As Boolean
      ' Resets every TSI row whose AbbrNo equals sTargetNo and whose destination is "Abbr": the
      ' destination becomes "None", the three numbers become "1", and the TSI text is cleared.
      ' Returns False if an exception occurs.
      Dim bolRet As Boolean

      Try
        bolRet = True
        ' TSI情報
        Dim objTsiParam As DataObjectV40.Device.AdminSetting.Permanent.CTsi
        objTsiParam = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi

        For cntTsi = 0 To objTsiParam.TsiList.Count - 1

          If objTsiParam.TsiList.Item(cntTsi).AbbrNo.Equals(sTargetNo) AndAlso _
             objTsiParam.TsiList.Item(cntTsi).Destination.Equals("Abbr") Then
            objTsiParam.TsiList.Item(cntTsi).Destination = "None"
            objTsiParam.TsiList.Item(cntTsi).AbbrNo = "1"
            objTsiParam.TsiList.Item(cntTsi).BoxNo = "1"
            objTsiParam.TsiList.Item(cntTsi).GroupAbbrNo = "1"
            objTsiParam.TsiList.Item(cntTsi).TsiInfo = ""
          End If

        Next
      Catch ex As Exception
        bolRet = False

      End Try

      Return bolRet

    End Function



#End Region
#Region "短縮番号の変更(メニューITEMCLICK時の処理)"
    ''' <summary>
    ''' The renumber dialog gets the live collection, a copy of the selected entry and a help page
    ''' path. ChangeNo is read as a 1-based number, so slot index is ChangeNo - 1.
    ''' </summary>
    Private Sub btnChangeNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeNo_AcsD.Click
      Dim obj As FAbbrNoChange
      obj = New FAbbrNoChange(m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                              Me.GetAbbr(Convert.ToInt32(lstDial.SelectedItems(0).Tag)).Copy, _
                              m_DeviceInfo, _
                              m_ParameterInfo, _
                             "data/PSDA_1deviceAbbrSetting.html#changeNo")
      Try
        Dim OldAbbrNo As String
        Dim strNewAbbrNo As String

        If obj.ShowDialog = DialogResult.OK Then

          OldAbbrNo = ""

          strNewAbbrNo = obj.ChangeNo
          Dim intChangeNo As Integer

          ' The old slot's index comes from the same selected row that was given to the dialog.
          intChangeNo = Convert.ToInt32(lstDial.SelectedItems(0).Tag)

          ' データのコピー
          Dim CopyAbbr As DataObjectV40.Device.Address.CAbbr = Me.GetAbbr(intChangeNo).Copy

          ' 変更先となった元データがオンメモリ上の場合
          If CopyAbbr.OldAbbrNo.Length = 0 Then
            'オンメモリの場合，OldAbbrNoが存在しないため，コピー元AbbrCollection変更先にOldAbbrを書き込む
            OldAbbrNo = CopyAbbr.AbbrNo
          Else
            ' OldAbbrNo keeps the number the entry first had. Example: an entry moved from 3 to 5
            ' gets OldAbbrNo "3", and a later move from 5 to 8 keeps "3".
            OldAbbrNo = CopyAbbr.OldAbbrNo
          End If


          'フラグを付ける
          If Me.GetAbbr(intChangeNo).EditFlag <> DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified Then
            ' The old slot keeps its content flagged Deleted unless it was Modified, in which case it
            ' is reset to defaults.
            Me.GetAbbr(intChangeNo).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
          ElseIf Me.GetAbbr(intChangeNo).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified Then
            ' A Modified slot is reset to defaults instead of being flagged Deleted.
            Me.GetAbbr(intChangeNo).SetDefault(False)
          End If

          'コピーを削除してから，書き込み
          Me.GetAbbr(CInt(strNewAbbrNo) - 1) = CopyAbbr.Copy
          ' The new slot takes the copy under its own number and is always flagged Modified.
          ' Example: ChangeNo "8" writes slot index 7 with AbbrNo "8".
          Me.GetAbbr(CInt(strNewAbbrNo) - 1).AbbrNo = strNewAbbrNo
          Me.GetAbbr(CInt(strNewAbbrNo) - 1).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

          ' 削除対象である宛先のOldAbbrNoを設定しておく
          Me.GetAbbr(CInt(strNewAbbrNo) - 1).OldAbbrNo = OldAbbrNo

          'グループアドレス帳もしくはファンクションでこの番号が使用されていたら、それらも変更する
          chengeAbbrLink(CopyAbbr.AbbrNo, strNewAbbrNo, CopyAbbr.IsSendModeTypeBox())

          ' The speed-dial list elsewhere is refreshed, as after a delete.
          m_ParameterInfo.UpdateListViewByDeleteSpeedDial()

          GetDataCount()

          ' Both the old row and, if it is visible, the row of the new slot are redrawn.
          DispListViewItem(lstDial.SelectedItems.Item(0))
          For Each lstItem As ListViewItem In lstDial.Items
            If GetObjectIndex(lstItem) = CInt(strNewAbbrNo) - 1 Then DispListViewItem(lstItem)
          Next

          ' ボタン状態の設定
          SetButtonsEnabled()
          ' リスト上のフォーカスがボタンにいっているため
          lstDial.Focus()
          ' ツリーの更新
          m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
      Catch EX As Exception
      Finally
        ' The dialog is disposed in Finally whether or not the renumbering succeeded.
        obj.Dispose()
        obj = Nothing

      End Try

    End Sub
#End Region
#Region "グループアドレスとプログラムキーの連動"
    ''' <summary>グループアドレスとプログラムキーの連動</summary>
    ''' <remarks>短縮No変更時にモードがBoxアドレスかそうでないかでその後の処理が分岐する</remarks>
    Private Sub chengeAbbrLink(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String, ByVal isBox As Boolean)

      ' Updates every reference to tgtAbbrNo so it points to newAbbrNo: group lists, program keys,
      ' TSI rows for non-box entries, fax forwarding, and the S/MIME number of the moved entry.
      Dim roopCnt As Integer = 0
      Dim blnGroupFlag As Boolean = False
      Dim blnProgramFlag As Boolean = False
      Dim blnTsiFlagBox As Boolean = False
      Dim blnTsiFlag As Boolean = False
      Dim blnFwdFlag As Boolean = False

      ' BoxアドレスとFAXアドレスで変更後の短縮Noが変わらないよう数値形式にそろえる
      If m_DeviceManagementInfo.IsLocalFileManagement = True Then
        Try
          ' In local file mode both numbers are reduced to plain integers, so "007" becomes "7". A
          ' parse failure stops the conversion and leaves the rest as given.
          tgtAbbrNo = CStr(Integer.Parse(tgtAbbrNo))
          newAbbrNo = CStr(Integer.Parse(newAbbrNo))

        Catch ex As Exception
          ' 何も処理は行わない

        End Try

      End If

      ' GroupAbbrが作成されているかどうかの判断
      blnGroupFlag = CGroupAbbr.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, tgtAbbrNo)

      ' ProgramKey相手の短縮Noが引数の短縮Noと同じ場合Trueを返してください
      blnProgramFlag = CProgramKey.IsFoundLinkAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, tgtAbbrNo)

      ' TSI rows are matched by number only for non-box entries. changeAbbrLink_Tsi then changes
      ' only rows whose destination is "Abbr".
      With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
        For roopCnt = 0 To .TsiList.Count - 1
          If isBox = False Then
            ' 短縮宛先のアドレスを使っている場合
            If .TsiList.Item(roopCnt).AbbrNo.Equals(tgtAbbrNo) Then
              blnTsiFlag = True
              Exit For
            End If
          End If
        Next
      End With

      ' 転送タブ情報
      With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
        ' Forwarding counts as linked when the condition is set and not "None", the kind is
        ' "Abbr", and TargetNo equals the old number as a string.
        If Not IsNothing(.Condition) Then
          If Not .Condition.Equals("None") AndAlso _
             .Kind.Equals("Abbr") AndAlso _
             .TargetNo.Equals(tgtAbbrNo) Then
            blnFwdFlag = True
          End If
        End If
      End With

      If blnGroupFlag Then
        'グループアドレス帳内で短縮Noをつかっていた場合短縮Noを変更する
        changeAbbrLink_Group(tgtAbbrNo, newAbbrNo)
      End If
      If blnProgramFlag Then
        'プログラムキー内で短縮Noを使っていた場合短縮Noを変更する
        changeAbbrLink_Program(tgtAbbrNo, newAbbrNo)
      End If
      If blnTsiFlag Then
        changeAbbrLink_Tsi(tgtAbbrNo, newAbbrNo)
      End If

      '「FAX転送設定」にて短縮が指定されている場合は番号を更新
      If blnFwdFlag Then
        ' The target is rewritten only when it still holds the old number.
        If tgtAbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
          m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = newAbbrNo
        End If
      End If

      ' Smime情報のアドレスNo変更対応へ伴う修正 Start Chg 2011/12/13
      With Me.GetAbbr(CType(newAbbrNo, Integer) - 1).SendConfiguration.AddressInfo
        ' The S/MIME address number of the entry in its new slot is updated only when S/MIME data
        ' exists.
        If .SmimeData = "Exist" Then
          .SmimeSetting.AddressNo = newAbbrNo
        End If
      End With
      ' Smime情報のアドレスNo変更対応へ伴う修正 End Chg 2011/12/13

    End Sub

    ''' <summary>
    ''' Replaces every occurrence of the old number in the AbbrNoList of each group that holds an
    ''' entry. Program keys that point to a changed group are then flagged through
    ''' changeAbbrLink_ProgramByGroup.
    ''' </summary>
    Private Sub changeAbbrLink_Group(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)
      Dim roopCnt As Integer
      Dim changeIndex As Integer
      Dim blnFoundFlg As Boolean = False

      For roopCnt = 0 To m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count - 1
        blnFoundFlg = False
        With m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(roopCnt)
          If .IsEntry Then
            ' Every occurrence is replaced, so a group listing the same number twice has both
            ' updated.
            For changeIndex = 0 To .AbbrNoList.Count - 1
              If .AbbrNoList.Item(changeIndex) = tgtAbbrNo Then
                .AbbrNoList.Item(changeIndex) = newAbbrNo
                blnFoundFlg = True
              End If
            Next

            If blnFoundFlg = True Then
              ' Groups holding the renumbered entry are flagged Appended, not Modified.
              .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
              ' プログラムキーが連動している場合もプログラムキーの短縮Noを設定する必要があるためここで判断します。あるようならプログラムキーを変更します。
              If CProgramKey.IsFoundLinkGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .GroupAbbrNo) = True Then
                changeAbbrLink_ProgramByGroup(.GroupAbbrNo)
              End If
            End If
          End If
        End With
      Next
    End Sub

    ''' <summary>
    ''' Updates program keys whose send mode is "Abbr" and whose number equals the old one. Local
    ''' file mode compares numerically, so "05" matches "5". Otherwise the strings must match
    ''' exactly.
    ''' </summary>
    Private Sub changeAbbrLink_Program(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)
      Dim roopCnt As Integer
      Dim blnFoundFlg As Boolean = False

      For roopCnt = 0 To m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count - 1
        blnFoundFlg = False
        With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(roopCnt)
          If .IsEntry Then
            With .SendConfiguration.AddressInfo
              '短縮No変更時にSendMode＝Abbrになっているものの短縮Noも変更する
              If m_DeviceManagementInfo.IsLocalFileManagement = True Then
                '再設定用
                If .SendMode = "Abbr" Then
                  Try
                    ' A number that does not parse is skipped, and its key is left unchanged and
                    ' unflagged.
                    If Integer.Parse(.AbbrNo).Equals(Integer.Parse(tgtAbbrNo)) Then
                      .AbbrNo = newAbbrNo
                      blnFoundFlg = True
                    End If
                  Catch ex As Exception
                    '何もしない
                  End Try
                End If
              Else
                If .SendMode = "Abbr" AndAlso .AbbrNo = tgtAbbrNo Then
                  .AbbrNo = newAbbrNo
                  blnFoundFlg = True
                End If
              End If
            End With
            If blnFoundFlg = True Then
              ' Only program keys whose number changed are flagged Appended.
              .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            End If
          End If
        End With
      Next
    End Sub

    ''' <summary>
    ''' グループアドレス帳のグループ番号を元にプログラムキーのグループアドレスの短縮Noを探して変更する
    ''' <remarks>ただし、グループアドレス帳から特定のグループ変更された場合</remarks>
    ''' </summary>
    Private Sub changeAbbrLink_ProgramByGroup(ByVal tgtAbbrNo As String)
      ' Flags program keys whose mode is "GroupAbbr" and whose group number equals the value
      ' passed in. No values are changed, because the group's own number stays the same.
      Dim roopCnt As Integer
      Dim blnFoundFlg As Boolean = False

      For roopCnt = 0 To m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count - 1
        blnFoundFlg = False
        With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(roopCnt)
          If .IsEntry Then
            With .SendConfiguration.AddressInfo
              '再設定用
              If .SendMode = "GroupAbbr" AndAlso .GroupAbbrNo = tgtAbbrNo Then
                blnFoundFlg = True
              End If
            End With
            If blnFoundFlg = True Then
              .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            End If
          End If
        End With
      Next
    End Sub

    ''' <summary>
    ''' Rewrites the number of each TSI row whose destination is "Abbr" and whose AbbrNo equals
    ''' tgtAbbrNo. Returns False if an exception occurs.
    ''' </summary>
    Private Function changeAbbrLink_Tsi(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String) As Boolean

      Dim bolRet As Boolean

      Try
        bolRet = True

        ' TSI情報
        Dim objTsiParam As DataObjectV40.Device.AdminSetting.Permanent.CTsi
        objTsiParam = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi

        For cntTsi = 0 To objTsiParam.TsiList.Count - 1

          ' The string comparison is exact, so in local file mode it uses the integer form from
          ' chengeAbbrLink.
          If objTsiParam.TsiList.Item(cntTsi).AbbrNo.Equals(tgtAbbrNo) AndAlso _
             objTsiParam.TsiList.Item(cntTsi).Destination.Equals("Abbr") Then
            objTsiParam.TsiList.Item(cntTsi).AbbrNo = newAbbrNo
          End If

        Next

      Catch ex As Exception
        bolRet = False

      End Try

      Return bolRet

    End Function
#End Region ' アドレス帳変更メニュー

  End Class

End Namespace
