' Shows a device's program page names in a list view and lets the user edit or delete them,
' tracking each change in an edit flag. The Load handler fills the list from ProgramPageNameList
' through DispListView. Each row's Tag stores its list position, so GetObjectIndex, SelectedObject
' and DispListViewItem can map a row back to its object. The edit and delete handlers change
' objects in place, redraw only the affected rows, then refresh the button states and call
' UpdateTree. Button and menu enablement is recomputed from the selection after each click, key
' release, double-click, edit and delete.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' Page-name view built on AbstractMfpView; m_ParameterInfo and m_DeviceInfo come from the base
''' constructor, and the working data is m_DeviceInfo.DeviceData while DeviceDataB02 holds the
''' reference copy that edits are compared against.
''' </summary>
Public Class MfpPageNameSetting
    Inherits AbstractMfpView

#Region " Fields "

    '-------------------------------------------------------------------------------
    ' フィールド
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    ''' <summary>
    ''' Row image indexes chosen by GetImageIndex; index 0 marks a registered entry.
    ''' </summary>
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

#End Region ' Fields

#Region " Constructors "

    '-------------------------------------------------------------------------------
    ' コンストラクタ
    '-------------------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                    ByVal _DeviceInfo As DataObjectV71.CDevice, _
                    ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()
        ' myInit reads m_ParameterInfo and styles and hooks controls, so it must run after both
        ' the base constructor and InitializeComponent.
        myInit()

    End Sub

#End Region ' Constructors

#Region " Methods "

    ''' <summary>
    ''' Created in myInit with the parameter info's title and used for the delete confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        CFormUtility.SetControlStyle(Me, ToolTip1)

        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' 一覧を設定する
        InitListView()

        ' リストのクリックイベント
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' Mouse, key and double-click handlers are attached here rather than with Handles; each
        ' ends by calling SetButtonsEnabled so the buttons follow the selection.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    '-------------------------------------------------------------------------------
    ' リストを設定する
    '-------------------------------------------------------------------------------
    Private Sub InitListView()
        ' スタイルをセットする
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)

        ' 一覧項目初期化(カラムのセットなど)
        CSubjectContent.ResetListColumns(m_ParameterInfo.PageNameListColumn, lstTitle)
    End Sub

    '-------------------------------------------------------------------------------
    ' アイテムデータを取得
    '-------------------------------------------------------------------------------
    Private Function GetItemData(ByVal objPageNameSetting As DataObjectV71.Device.Address.Parameter.CProgramPageName, _
                                ByVal intItemNo As Integer) As String
        ' Item number 0 is the status text, 1 the key range, 2 the name, and any other number
        ' yields an empty string.
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objPageNameSetting.EditFlag)
            Case 1
                ' キー番号(個数:5個固定( 01-05,06-10,11-15...))
                Dim sPageNo As Integer = CType(objPageNameSetting.Index, Integer)
                Dim pageKeyCount As Integer = CType(m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramKeyPerPage, Integer)
                ' Keys are grouped per page: with Index 3 and ProgramKeyPerPage 5, the range runs
                ' from (3-1)*5+1 = 11 to 5*3 = 15.
                Dim pageFromNo As Integer = (sPageNo - 1) * pageKeyCount + 1
                Dim pageToNo As Integer = pageKeyCount * sPageNo
                ' The last page is clamped to the configured maximum key, so with MaxValue 12 the
                ' page above ends at 12 instead of 15.
                If pageToNo > CType(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue, Integer) Then
                    pageToNo = CType(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue, Integer)
                End If
                ' Both ends are zero-padded to three digits with a trailing space, giving "011 -
                ' 015 " for the example above.
                Return pageFromNo.ToString.PadLeft(3, "0"c) & " - " & pageToNo.ToString.PadLeft(3, "0"c) & Space(1)
            Case 2
                Return objPageNameSetting.Name
            Case Else
                Return ""
        End Select
    End Function

    '-------------------------------------------------------------------------------
    ' イメージインデックスを取得
    '-------------------------------------------------------------------------------
    Private Function GetImageIndex(ByVal objPageNameSetting As DataObjectV71.Device.Address.Parameter.CProgramPageName) As Integer
        'return value
        Dim imageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objPageNameSetting
            '編集状態
            Select Case .EditFlag
                ' A removed page shows the delete image. A NotRegistered page shows the no-entry
                ' image whatever IsEntry says.
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                    imageIndex = IMAGE_INDEX_DELETE

                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    imageIndex = IMAGE_INDEX_NO_ENTRY

                ' Any other flag falls back to IsEntry, so an entry with a name gets the
                ' registered image and one without gets the no-entry image.
                Case Else
                    If .IsEntry Then
                        imageIndex = IMAGE_INDEX_REGISTED
                    Else
                        imageIndex = IMAGE_INDEX_NO_ENTRY
                    End If

            End Select
        End With

        Return imageIndex
    End Function

    '-------------------------------------------------------------------------------
    ' 一覧を表示する
    '-------------------------------------------------------------------------------
    Public Sub DispListView()
        ' The wait cursor covers the whole rebuild and is reset only at the end of this method.
        Me.Cursor = Cursors.WaitCursor

        With lstTitle
            .BeginUpdate()

            .Items.Clear()
            ' Removing the sorter keeps rows in ProgramPageNameList order while they are added.
            .ListViewItemSorter = Nothing

            ' オブジェクトの一覧にあわせて、リストを作る
            For Each objPageNameSetting As DataObjectV71.Device.Address.Parameter.CProgramPageName In m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList
                With .Items.Add(GetItemData(objPageNameSetting, 0), GetImageIndex(objPageNameSetting))
                    ' Column 0 is the row text (status), so sub-items start at column 1 and are
                    ' added only for visible columns, in column order.
                    For intItemCount As Integer = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                        If m_ParameterInfo.PageNameListColumn(intItemCount).ColumnVisible = True Then
                            .SubItems.Add(GetItemData(objPageNameSetting, m_ParameterInfo.PageNameListColumn(intItemCount).ItemNo))
                        End If
                    Next intItemCount
                    ' The Tag holds Index minus one and is later used as the list position by
                    ' GetObject, so Index 1 maps to position 0.
                    .Tag = CType(objPageNameSetting.Index, Integer) - 1
                End With
            Next objPageNameSetting

            .EndUpdate()

            ' 先頭を選択
            If .Items.Count > 0 Then
                ' Clear has just emptied the selection, so the first row ends up selected whenever
                ' the list is not empty.
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If
        End With

        ' ボタンの状態を更新する
        SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    '-------------------------------------------------------------------------------
    ' 一行表示する
    '-------------------------------------------------------------------------------
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' The row's Tag locates the object, so this redraw relies on DispListView having tagged
        ' the row.
        Dim objPageNameSetting As DataObjectV71.Device.Address.Parameter.CProgramPageName = GetObject(GetObjectIndex(objListViewItem))

        ' イメージインデックスを設定する
        objListViewItem.ImageIndex = GetImageIndex(objPageNameSetting)

        With objListViewItem.SubItems
            ' The index counts only visible columns, so sub-item positions line up with those
            ' DispListView created; this holds only while the column settings stay the same.
            Dim intColumnIndex As Integer = 0
            .Item(intColumnIndex).Text = GetItemData(objPageNameSetting, 0)

            For intItemCount As Integer = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                If m_ParameterInfo.PageNameListColumn(intItemCount).ColumnVisible = True Then
                    intColumnIndex = intColumnIndex + 1
                    .Item(intColumnIndex).Text = GetItemData(objPageNameSetting, m_ParameterInfo.PageNameListColumn(intItemCount).ItemNo)
                End If
            Next intItemCount
        End With
    End Sub

    '-------------------------------------------------------------------------------
    ' オブジェクト取得、設定
    '-------------------------------------------------------------------------------
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV71.Device.Address.Parameter.CProgramPageName
        Get
            ' The index is a list position as stored in a row's Tag; the setter replaces the
            ' object at that position.
            Return m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intObjectIndex)
        End Get
        Set(ByVal objPageNameSetting As DataObjectV71.Device.Address.Parameter.CProgramPageName)
            m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intObjectIndex) = objPageNameSetting
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' ListViewItemのオブジェクトインデックスを取得
    '-------------------------------------------------------------------------------
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Reads back the list position written into the Tag by DispListView.
        Return CType(intListViewItem.Tag, Integer)
    End Function

    '-------------------------------------------------------------------------------
    ' 選択されているオブジェクトを取得
    '-------------------------------------------------------------------------------
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV71.Device.Address.Parameter.CProgramPageName
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        ' Returns Nothing when nothing is selected, since SelectedObjectIndex then gives -1.
        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return GetObject(intObjectIndex)
    End Function

    '-------------------------------------------------------------------------------
    ' 選択されているオブジェクトのインデックスを取得
    '-------------------------------------------------------------------------------
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If

        ' intSelectedIndex is a position within the selected rows, not within the whole list.
        Return GetObjectIndex(lstTitle.SelectedItems.Item(intSelectedIndex))
    End Function

    '-------------------------------------------------------------------------------
    ' 初期化
    '-------------------------------------------------------------------------------
    Private Sub MfpPageNameSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 一覧を表示する
        DispListView()
    End Sub

#End Region ' Methods

#Region " Event Methods "

    '-------------------------------------------------------------------------------
    ' ボタン設定
    '-------------------------------------------------------------------------------
    Public Sub SetButtonsEnabled()
        ' Edit is allowed only for a single selection; delete depends on the selected objects.
        Select Case lstTitle.SelectedItems.Count
            Case 0
                ' ボタンを使用不可能に設定する
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)

            Case 1
                ' Exactly one row is selected, so SelectedObject(0) refers to it.
                Dim sPageNameSetting As DataObjectV71.Device.Address.Parameter.CProgramPageName = SelectedObject(0)
                '編集ボタン

                SetEnabledEditButton(True)

                '[Mod Start]2011/03/09
                '削除ボタン
                If sPageNameSetting.IsExist Then
                    ' With one row, delete follows IsExist; with several rows it follows IsEntry
                    ' through isEnableDeleteButton.
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If
                '[Mod End]2011/03/09

            Case Else
                '編集ボタン	
                SetEnabledEditButton(False)

                '削除ボタン	
                SetEnabledDeleteButton(isEnableDeleteButton())
        End Select
    End Sub

    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The button, the context menu item and the main view's menu item are switched together so
        ' all three stay consistent.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Keeps the delete button, the context menu item and the main view's remove menu in step.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A double-click acts as the Edit button, then refreshes the buttons for whatever the
        ' dialog left selected.
        btnEdit_AcsD.PerformClick()

        ' ボタンの状態を更新する	
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' ボタンの状態を更新する	
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' ボタンの状態を更新する	
        SetButtonsEnabled()
    End Sub

    '-------------------------------------------------------------------------------
    ' メニューバー／コンテキストメニュー 設定
    '-------------------------------------------------------------------------------
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' The context menu item forwards to the button so that the same click handler runs.
        btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        ' Forwards to the delete button so that confirmation and flag handling are shared.
        btnDelete_Acs.PerformClick()
    End Sub

    '-------------------------------------------------------------------------------
    ' ボタン操作 設定
    '-------------------------------------------------------------------------------
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Any answer other than Yes leaves every object unchanged.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> System.Windows.Forms.DialogResult.Yes Then
            Return
        End If

        ' intCount walks the selected rows; SelectedObject and SelectedItems both use this
        ' selection position.
        For intCount As Integer = 0 To lstTitle.SelectedItems.Count - 1
            Dim sObject As DataObjectV71.Device.Address.Parameter.CProgramPageName = SelectedObject(intCount)

            ' 状態が追加モードなら削除モードに変更
            Select Case sObject.EditFlag
                ' Modified and Registered become Deleted. Appended becomes NotRegistered. Any other
                ' flag is kept.
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    sObject.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    sObject.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End Select
            ' SetDefault(False) runs on every selected object whatever its flag, before its row is
            ' redrawn.
            sObject.SetDefault(False)

            ' 一覧表示
            DispListViewItem(lstTitle.SelectedItems.Item(intCount))
        Next intCount

        ' ボタンの状態を更新する
        SetButtonsEnabled()

        ' リストにフォーカス			
        lstTitle.Focus()

        ' The tree is refreshed once, after all selected rows have been processed.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Returns the reference entry at the same list position, taken from DeviceDataB02, which edits
    ''' are compared against.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV71.Device.Address.Parameter.CProgramPageName

        Return m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(intIndex)

    End Function
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The dialog is given the parameter info, the device and the page-name validation name.
        Dim sEditContext As New GUI.Setting.Address.SubjectContext.FPageNameEdit(m_ParameterInfo, _
                                                                                m_DeviceInfo, _
                                                                                Validater.DefAddress_PageName.Name)
        ' Only the first selected row is edited.
        Dim intEditIndex As Integer = SelectedObjectIndex(0)
        sEditContext.EditIndex = intEditIndex
        ' The dialog works on copies of the working and reference lists; only the name at
        ' intEditIndex is copied back, and only on OK.
        sEditContext.EditPageName = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Copy
        ' PageLenge receives the key range text for the edited page, such as "011 - 015 ".
        sEditContext.PageLenge = GetItemData(m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intEditIndex), 1)
        sEditContext.OriginalPageName = m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Copy()
        If sEditContext.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim editObject As DataObjectV71.Device.Address.Parameter.CProgramPageName = GetObject(intEditIndex)
            ' The flag comes from the reference copy, not from the current object. A reference
            ' Registered entry therefore becomes Modified when renamed and Registered again when
            ' its reference name is restored.
            Dim sEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intEditIndex).EditFlag

            ' If the name is set back to the reference value, the reference flag is restored.
            ' Otherwise Registered becomes Modified, NotRegistered becomes Appended, and any
            ' other flag is kept.
            If sEditContext.EditPageName(intEditIndex).Name.Equals(GetOriginalInfo(intEditIndex).Name) Then
                editObject.EditFlag = sEditFlag

            Else
                ' 追加モード
                ' 削除モード
                Select Case sEditFlag
                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                        editObject.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                    Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        editObject.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                End Select
            End If
            ' The new name is stored and IsEntry is set even when the name matches the reference
            ' value.
            editObject.Name = sEditContext.EditPageName(intEditIndex).Name
            editObject.IsEntry = True

            ' 一覧表示
            DispListViewItem(lstTitle.SelectedItems.Item(0))
        End If
        ' ボタンの状態を更新する
        SetButtonsEnabled()

        ' リソース開放
        sEditContext.Dispose()
        ' The dialog is disposed whether or not it returned OK.
        sEditContext = Nothing
        ' リストにフォーカス			
        lstTitle.Focus()

        ' The tree is refreshed even when the dialog was cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Returns True as soon as one selected entry has IsEntry set, and False when none do or
    ''' nothing is selected.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        For intCount As Integer = 0 To lstTitle.SelectedItems.Count - 1

            ' Each object is looked up by the row's position in the list view rather than by its
            ' Tag.
            Dim pagename As DataObjectV71.Device.Address.Parameter.CProgramPageName = GetObject(lstTitle.SelectedItems(intCount).Index)
            If pagename.IsEntry Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region ' Event Methods
End Class
End Namespace
