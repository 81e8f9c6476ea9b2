' Shows one list row per program-key page from the device's page-name list and lets the user edit
' or clear each page name. DispListView builds every row and tags it with the page's zero-based
' list position; the indexer, GetObjectIndex and SelectedObject use that tag to map rows back to
' page objects. The edit dialog works on copies of the current list and of the DeviceDataB02 list,
' and on OK the page's EditFlag is set by comparing the new name with the DeviceDataB02 name.
' Delete moves EditFlag to Deleted or NotRegistered. After each change the row is redrawn in
' place, the button and menu states are recomputed, and UpdateTree is called.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Validater
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
#End Region

Namespace GUI.MdiChild.AddressSetting
Public Class MfpPageNameSetting
    Inherits AbstractMfpView

#Region "Construct"

    Public Sub New( _
        ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
        ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice, _
        ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

#End Region

    ''' <summary>
    ''' Row image indexes returned by GetImageIndex: registered, deleted, or no entry.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

    Private myMessageBox As CMessageBox

#Region "Initialize"
    ''' <summary>
    ''' myInit
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' The title comes from the parameter info, so every confirmation dialog this view shows
        ' uses the caption the host supplies.
        myMessageBox = New CMessageBox(MyBase.m_ParameterInfo.MessageBoxTitle)

        ' Set Style
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' Set Context
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' InitListView
        InitListView()

        ' Set MouseUp Event
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' Key and mouse releases can change the selection, so both recompute the enabled state.
        ' Double-click runs the same path as the Edit button.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    ''' <summary>
    ''' InitListView
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        Call CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)
        ' The column setup here must match PageNameListColumn, because DispListView and
        ' DispListViewItem only add or fill sub-items for columns marked visible.
        Utility.CSubjectContent.ResetListColumns(m_ParameterInfo.PageNameListColumn, lstTitle)
    End Sub


    ''' <summary>
    ''' Returns the text for one column, chosen by the column's ItemNo: 0 is the status text for
    ''' EditFlag, 1 is the range of program keys on the page, 2 is the page name, and any other
    ''' value gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objPageNameSetting As CProgramPageName, ByVal intItemNo As Integer) As String

        Select Case intItemNo
            Case 0  'ステータス
                Return MyBase.m_ParameterInfo.GetStatusMessage(objPageNameSetting.EditFlag)
            Case 1  'キー番号
                Dim intPageIndex As Integer = CInt(objPageNameSetting.Index)
                Dim intMaxCount As Integer = CInt(m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramKeyPerPage)
                ' Pages are 1-based, so with 10 keys per page, page 3 starts at key 21 and ends at
                ' 30. The end is clamped to the configured maximum, so with a maximum of 25 the
                ' text is "021 - 025 " with its trailing space.
                Dim intProgramIndexStart As Integer = (intPageIndex - 1) * intMaxCount + 1     ''//2010/04/20  プログラムキーの先頭の番号
                Dim intProgramIndexEnd As Integer = intMaxCount * intPageIndex ''//2010/04/20  プログラムキーの最後の番号
                If intProgramIndexEnd > CInt(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue) Then
                    intProgramIndexEnd = CInt(m_DeviceInfo.DeviceData.Address.ProgramKeyConfiguration.MaxValue)
                End If
                Dim strKeyIndex As String = intProgramIndexStart.ToString.PadLeft(3, "0"c) + " - " + intProgramIndexEnd.ToString().PadLeft(3, "0"c)
                strKeyIndex += Space(1)
                Return strKeyIndex
            Case 2  'ページ名
                Return objPageNameSetting.Name
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' NotRegistered and Deleted flags decide the image directly. For every other flag, IsEntry
    ''' picks between the registered image and the no-entry image.
    ''' </summary>
    Private Function GetImageIndex(ByVal objPageNameSetting As CProgramPageName) As Integer

        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY


        With objPageNameSetting
            Select Case .EditFlag
                Case EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE

                Case Else
                    Select Case True
                        Case Not .IsEntry
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case .IsEntry
                            intImageIndex = IMAGE_INDEX_REGISTED
                    End Select
            End Select
        End With
        Return intImageIndex
    End Function

#End Region


#Region "Refresh"
    ''' <summary>
    ''' DispLiatView
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        '２００８／０１／２３　画面表示処理時間短縮　スタート 


        Dim intColumn As Integer
        Dim objItem As ListViewItem

        Dim ppName As CProgramPageName
        ' Set Cursor
        Me.Cursor = Cursors.WaitCursor

        ' Begin Update
        With lstTitle
            ' BeginUpdate and EndUpdate bracket the rebuild so the list redraws once. Clearing the
            ' sorter keeps the rows in list order.
            .BeginUpdate()
            .Items.Clear()
            .ListViewItemSorter = Nothing


            For Each ppName In m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList

                ' Column 0 always holds the status text and the image. Later columns are added
                ' only when visible, so a sub-item's position counts visible columns only.
                objItem = .Items.Add(GetItemData(ppName, 0), GetImageIndex(ppName))

                With objItem
                    For intColumn = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                        If m_ParameterInfo.PageNameListColumn(intColumn).ColumnVisible Then
                            .SubItems.Add(GetItemData(ppName, m_ParameterInfo.PageNameListColumn(intColumn).ItemNo))
                        End If
                    Next intColumn
                    ' The tag stores the page's 1-based Index minus one. GetObjectIndex reads it
                    ' back as the position in ProgramPageNameList.
                    .Tag = CInt(ppName.Index) - 1
                End With

            Next

            ' End Update
            .EndUpdate()

            ' set selected item
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                ' The first row is selected only when nothing is selected yet, so the edit and
                ' delete controls start in a usable state.
                .Items(0).Selected = True
            End If
        End With

        ' set enabled
        SetButtonsEnabled()

        ' Set Cursor
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Refreshes one existing row in place, without rebuilding the list. It walks the visible
    ''' columns in the same order as DispListView, so sub-item positions line up with the ones
    ''' created there.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim ppName As CProgramPageName
        ppName = Me(GetObjectIndex(objListViewItem))

        Dim intColumn As Integer
        With objListViewItem
            ' Overwrite Image Index
            .ImageIndex = GetImageIndex(ppName)
            With .SubItems
                Dim intSubItemIndex As Integer = 0
                .Item(intSubItemIndex).Text = GetItemData(ppName, 0)
                For intColumn = 1 To m_ParameterInfo.PageNameListColumn.Count - 1
                    If m_ParameterInfo.PageNameListColumn(intColumn).ColumnVisible Then
                        intSubItemIndex += 1
                        .Item(intSubItemIndex).Text = GetItemData(ppName, m_ParameterInfo.PageNameListColumn(intColumn).ItemNo)
                    End If
                Next intColumn
            End With

        End With

        ppName = Nothing

    End Sub
#End Region


#Region "Get Object"

    ''' <summary>
    ''' Default indexer over the device's current page-name list. Me(i) reads or replaces the page
    ''' at zero-based position i.
    ''' </summary>
    Default Friend Property [GetObject](ByVal intObjectIndex As Integer) As CProgramPageName
        Get
            Return m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intObjectIndex)
        End Get
        Set(ByVal value As CProgramPageName)
            m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(intObjectIndex) = value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when no row is selected; otherwise returns the page behind the given
    ''' selected row.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramPageName
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then Return Nothing
        Return Me(intObjectIndex)
    End Function


    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then Return -1
        Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

#End Region


#Region "Form Events"
    Private Sub MfpPageNameSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispListView()
    End Sub
#End Region

#Region "Context Menu / Button Events"

#Region "Set enabled"
    ''' <summary>
    ''' SetButtonsEnabled
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' With one selected row, Edit is on and Delete depends on IsExist. With several rows, Edit
        ' is off and Delete is on if isEnableDeleteButton finds an entry.
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
            Case 1
                With SelectedObject(0)

                    SetEnabledEditButton(True)

                    If .IsExist Then
                        SetEnabledDeleteButton(True)
                    Else
                        SetEnabledDeleteButton(False)
                    End If
                End With
            Case Else

                SetEnabledEditButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton())
        End Select
    End Sub

    ''' <summary>
    ''' The form button, the context menu item and the main window's Edit menu item are kept in the
    ''' same state.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled

        '編集メニューの編集項目を変更
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Like SetEnabledEditButton, this keeps the Delete button, its context menu item and the main
    ''' window's Remove menu item in one state.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled

        ' //編集メニューの削除項目を変更
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

    End Sub

#End Region

    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick does nothing while the button is disabled, so double-clicking with several
        ' rows selected does not open the editor.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs only after the user answers Yes. Each selected page's flag moves toward a cleared
    ''' state: saved entries become Deleted, while appended or errored ones become NotRegistered.
    ''' Any other flag is left as it is.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click


        ' 実行確認用のダイアログを取得する
        ' キャンセルならば終了
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then

            Dim intSelectedIndex As Integer
            Dim ppName As CProgramPageName
            For intSelectedIndex = 0 To lstTitle.SelectedItems.Count - 1

                ppName = SelectedObject(intSelectedIndex)

                Select Case ppName.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Modified
                        ppName.EditFlag = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        ppName.EditFlag = EEditFlag.NotRegistered
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        ppName.EditFlag = EEditFlag.NotRegistered
                End Select

                ppName.SetDefault(False)
                ppName = Nothing

                ' The row is redrawn right after its object changes, so the status text and image
                ' show the new flag.
                DispListViewItem(lstTitle.SelectedItems(intSelectedIndex))
            Next

            ' 使用できる内容物であれば設定を行う
            SetButtonsEnabled()
            lstTitle.Focus()

            ' The tree is updated once, after the whole selection has been processed.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)


        End If


    End Sub


    ''' <summary>
    ''' Reads the page at the given position from DeviceDataB02, which the edit logic uses as the
    ''' reference state for comparisons.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramPageName
        Return m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(intIndex)
    End Function

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click


        ' 編集ダイアログを取得
        Dim fmlReg As New GUI.Setting.Address.SubjectContext.FPageNameEdit(m_ParameterInfo, m_DeviceInfo, DefAddress_PageName.Name)
        ' Edit is only enabled with exactly one row selected, so index 0 is the row being edited.
        Dim intEditIndex As Integer = SelectedObjectIndex(0)

        'コントロール内容設定
        With fmlReg
            .EditIndex = intEditIndex
            ' 編集対象の情報をセットする
            .EditPageName = m_DeviceInfo.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Copy
            ' オリジナルの情報をセットする
            .OriginalPageName = m_DeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Copy

            ' 編集ダイアログのキャンセルならば終了
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                ' On cancel, the write-back is skipped, but the cleanup at Button_Exit still runs.
                GoTo Button_Exit

            Else
                Dim targetItem As CProgramPageName = [GetObject](intEditIndex)
                ' If the name differs from the reference, a Modified reference becomes Registered
                ' and a NotRegistered reference becomes Appended, and any other flag stays
                ' unchanged. If the name matches, the reference flag is copied back.
                Dim originalFlag As EEditFlag = GetOriginalInfo(intEditIndex).EditFlag

                ' 違っていたら
                If Not fmlReg.EditPageName(intEditIndex).Name.Equals(GetOriginalInfo(intEditIndex).Name) Then
                    'オリジナルの編集フラグの値によって変更する
                    Select Case originalFlag
                        Case EEditFlag.Modified
                            targetItem.EditFlag = EEditFlag.Registered
                        Case EEditFlag.NotRegistered
                            targetItem.EditFlag = EEditFlag.Appended
                    End Select
                Else
                    '''' オリジナルと比較して同じならオリジナルの状態に戻す.
                    targetItem.EditFlag = originalFlag
                End If

                targetItem.Name = fmlReg.EditPageName(intEditIndex).Name
                ' Any accepted edit marks the page as an entry, which switches its image to
                ' registered unless the flag is Deleted or NotRegistered.
                targetItem.IsEntry = True
                targetItem = Nothing

                '一覧再表示
                DispListViewItem(lstTitle.SelectedItems(0))

            End If

        End With


' Reached on both OK and cancel. It disposes the dialog, restores focus and refreshes the tree.
Button_Exit:
        ' 使用できる内容物であれば設定を行う
        SetButtonsEnabled()
        fmlReg.Dispose()
        fmlReg = Nothing
        lstTitle.Focus()

        '編集中フラグ
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Returns True as soon as the page at any selected row's list position has IsEntry set. If
    ''' none does, the function ends without an assignment and returns False, the Boolean default.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean

        Dim idx As Integer
        For idx = 0 To lstTitle.SelectedItems.Count - 1
            Dim data As CProgramPageName = Me(lstTitle.SelectedItems(idx).Index)

            If data.IsEntry = True Then Return True

        Next
    End Function

#End Region

End Class
End Namespace
