' Runs one wizard step that searches a directory, picked from LDAP providers stored in the
' registry, for either abbreviation entries or users, and shows the hits in a sortable list. The
' search uses up to five attribute/condition/value filter rows. Filter choices and the raw result
' array live in the shared SearchAbbrUser object, so on first activation setGUIData(True) restores
' them and the list is rebuilt from the stored array. Results flow from CLDAPSearcher into
' mySearchArrayData, indexed (column, row), then into list rows. Next copies the leading list
' columns, in the order shown, into ImportArrayData and returns DialogResult.Yes; Back resets the
' stored state and returns No; any other close asks for confirmation and returns Cancel. Any
' filter or directory change clears the list and disables Next, so only a fresh search or restored
' results can be carried forward.
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data.Info.Parameter
Imports LDAPSearchLib = DRADEVIO.bt.psa.v2.Library.LDAPSearchLib
Imports SearchLib = DRADEVIO.bt.psa.v2.Library.LDAPSearchLib

Namespace GUI.AbbrUser

Partial Friend Class FSearchAbbrUser
    Inherits Base.FDialog

    ''' <summary>
    ''' Import data shared with the other wizard steps. Its Request chooses ABBR or USER mode and
    ''' the visible columns, and SettingData.SearchAbbrUser keeps the filters and results between
    ''' visits.
    ''' </summary>
    Private myLDAPImportData As Data.CLDAPImportData
    ''' <summary>
    ''' Recreated by every setDirectories call. Searches take the provider at
    ''' cmbDirectories.SelectedIndex from its ProviderDataCollection, so the combo's item order must
    ''' match that collection, which SetComboBox fills.
    ''' </summary>
    Private myProviderDataController As CProviderDataController
    ''' <summary>
    ''' Raw search results indexed (column, row). It stays Nothing until a search succeeds or stored
    ''' results are restored, and mySetting checks that before redrawing the list.
    ''' </summary>
    Private mySearchArrayData(,) As String
    ''' <summary>
    ''' One flag per list column, True when that column is currently sorted ascending. The ReDim in
    ''' initListView resets every flag to False whenever the columns are rebuilt.
    ''' </summary>
    Private mySortAscending() As Boolean

    ''' <summary>
    ''' Stays False until the first Activated event has run mySetting, so the full load happens once
    ''' per dialog instance.
    ''' </summary>
    Private myActivate As Boolean

#Region " コンストラクタ "
    ''' <summary>
    ''' Only the list headers are built here. Directories, filters and restored results are loaded
    ''' on first activation by mySetting.
    ''' </summary>
    Public Sub New(ByVal objLDAPImportData As Data.CLDAPImportData)
        InitializeComponent()

        myLDAPImportData = objLDAPImportData

        myInit()
    End Sub
#End Region

#Region " myInit ( iniファイル読込等を行う ) "
    ''' <summary>
    ''' The list gets its columns here so it has headers before mySetting runs; setDirectories
    ''' rebuilds them again later anyway.
    ''' </summary>
    Private Sub myInit()
        'GUIリソースの設定
        myFormResourceSetting(ToolTip1)

        'ヘルプファイル読込設定
        HelpProvider1.HelpNamespace = myLDAPImportData.Request.CommonSetting.HelpPath

        'リストビューの初期設定
        initListView()
    End Sub
#End Region

#Region " mySetting "
    ''' <summary>
    ''' Order matters here. Directories and combo items must exist before setGUIData(True) selects
    ''' the saved indices. Selecting those indices fires filterChange, which clears the list and
    ''' disables Next, so restored results are redrawn and Next is re-enabled only after setGUIData.
    ''' </summary>
    Private Sub mySetting()
        Cursor.Current = Cursors.WaitCursor
        'ディレクトリ情報読込
        setDirectories()

        'フィルタアイテム情報読込
        cmbFilterItemSetting(Me.cmbFilterItem01, 0)
        ' Each filter row starts on a different attribute: row 1 on index 0 (CN) through row 5 on
        ' index 4 (GIVENNAME), following the mapping in getAttributeName. The saved indices
        ' applied later by setGUIData replace these defaults.
        cmbFilterItemSetting(Me.cmbFilterItem02, 1)
        cmbFilterItemSetting(Me.cmbFilterItem03, 2)
        cmbFilterItemSetting(Me.cmbFilterItem04, 3)
        cmbFilterItemSetting(Me.cmbFilterItem05, 4)
        'フィルター条件読込
        cmbFilterConditionSetting(Me.cmbFilterCondition01)
        ' Every condition combo starts on index 0, which getSearchFilterMode maps to FULLMATCH.
        cmbFilterConditionSetting(Me.cmbFilterCondition02)
        cmbFilterConditionSetting(Me.cmbFilterCondition03)
        cmbFilterConditionSetting(Me.cmbFilterCondition04)
        cmbFilterConditionSetting(Me.cmbFilterCondition05)

        'ディレクトリ選択情報読込
        setDirectories()

        '前の画面にいくを使用不可にする場合
        With myLDAPImportData.Request
            ' ABBR mode leaves the title and the Back button as designed; only USER mode can
            ' change them.
            Select Case .ImportItem
                Case Constant.Fixed.EImportItem.ABBR

                Case Constant.Fixed.EImportItem.USER
                    ' With a limit in force, server authentication and tracking off, the title
                    ' becomes resource 22 and Back is disabled, so this dialog can't return to the
                    ' previous step.
                    If .ImportLimitSetting.Limit <> Constant.Fixed.ELimit.LIMIT_NO Then
                        If .UserRequestItems.AuthTypeServer = True And .UserRequestItems.TrackOnWith = False Then
                            Me.Text = myGetResource(22)
                            btnBack_Acs.Enabled = False
                        End If
                    Else
                        ' With no limit, resource 2 becomes the title when authentication is not
                        ' server-based or tracking is on. Otherwise the designer title stays.
                        If .UserRequestItems.AuthTypeServer = False Or .UserRequestItems.TrackOnWith = True Then
                            Me.Text = myGetResource(2)
                        End If

                    End If
            End Select
        End With

        'グリッド値設定
        setGUIData(True)

        ' Restored results are redrawn with the current mode's layout. Next is enabled without a
        ' new search because the stored array came from an earlier successful one.
        If mySearchArrayData Is Nothing = False Then
            Select Case myLDAPImportData.Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    searchAbbrListEdit()

                Case Constant.Fixed.EImportItem.USER
                    searchUserListEdit()
            End Select

            Me.btnNext_Acs.Enabled = True
        End If
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region " データを保持するオブジェクトとのやりとり "
    ''' <summary>
    ''' blnToGUI True copies the stored filter settings and results onto the controls; False copies
    ''' the controls back into SearchAbbrUser. Both directions use combo indices, so the stored
    ''' values only make sense with the item order set in cmbFilterItemSetting and
    ''' cmbFilterConditionSetting.
    ''' </summary>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)
        Dim objSearchAbbrUser As CSearchAbbrUser
        objSearchAbbrUser = myLDAPImportData.SettingData.SearchAbbrUser

        If blnToGUI = True Then
            ' Setting SelectedIndex on an empty combo to any value other than -1 throws, so the
            ' saved directory index is applied only when at least one provider was loaded.
            If Me.cmbDirectories.Items.Count > 0 Then
                Me.cmbDirectories.SelectedIndex = objSearchAbbrUser.Directories
            End If
            Me.cmbFilterItem01.SelectedIndex = objSearchAbbrUser.FilterItem01
            Me.cmbFilterCondition01.SelectedIndex = objSearchAbbrUser.FilterCondition01
            Me.txtFilterValue01.Text = objSearchAbbrUser.FilterValue01
            Me.cmbFilterItem02.SelectedIndex = objSearchAbbrUser.FilterItem02
            Me.cmbFilterCondition02.SelectedIndex = objSearchAbbrUser.FilterCondition02
            Me.txtFilterValue02.Text = objSearchAbbrUser.FilterValue02
            Me.cmbFilterItem03.SelectedIndex = objSearchAbbrUser.FilterItem03
            Me.cmbFilterCondition03.SelectedIndex = objSearchAbbrUser.FilterCondition03
            Me.txtFilterValue03.Text = objSearchAbbrUser.FilterValue03
            Me.cmbFilterItem04.SelectedIndex = objSearchAbbrUser.FilterItem04
            Me.cmbFilterCondition04.SelectedIndex = objSearchAbbrUser.FilterCondition04
            Me.txtFilterValue04.Text = objSearchAbbrUser.FilterValue04
            Me.cmbFilterItem05.SelectedIndex = objSearchAbbrUser.FilterItem05
            Me.cmbFilterCondition05.SelectedIndex = objSearchAbbrUser.FilterCondition05
            Me.txtFilterValue05.Text = objSearchAbbrUser.FilterValue05

            ' Arrays are reference types, so the form and the settings object share one results
            ' array until a search assigns a new one.
            Me.mySearchArrayData = objSearchAbbrUser.SearchArrayData
        Else
            objSearchAbbrUser.Directories = Me.cmbDirectories.SelectedIndex
            objSearchAbbrUser.FilterItem01 = Me.cmbFilterItem01.SelectedIndex
            objSearchAbbrUser.FilterCondition01 = Me.cmbFilterCondition01.SelectedIndex
            objSearchAbbrUser.FilterValue01 = Me.txtFilterValue01.Text
            objSearchAbbrUser.FilterItem02 = Me.cmbFilterItem02.SelectedIndex
            objSearchAbbrUser.FilterCondition02 = Me.cmbFilterCondition02.SelectedIndex
            objSearchAbbrUser.FilterValue02 = Me.txtFilterValue02.Text
            objSearchAbbrUser.FilterItem03 = Me.cmbFilterItem03.SelectedIndex
            objSearchAbbrUser.FilterCondition03 = Me.cmbFilterCondition03.SelectedIndex
            objSearchAbbrUser.FilterValue03 = Me.txtFilterValue03.Text
            objSearchAbbrUser.FilterItem04 = Me.cmbFilterItem04.SelectedIndex
            objSearchAbbrUser.FilterCondition04 = Me.cmbFilterCondition04.SelectedIndex
            objSearchAbbrUser.FilterValue04 = Me.txtFilterValue04.Text
            objSearchAbbrUser.FilterItem05 = Me.cmbFilterItem05.SelectedIndex
            objSearchAbbrUser.FilterCondition05 = Me.cmbFilterCondition05.SelectedIndex
            objSearchAbbrUser.FilterValue05 = Me.txtFilterValue05.Text

            ' Stores the latest results so a later visit to this dialog can redraw the list
            ' without searching again.
            objSearchAbbrUser.SearchArrayData = Me.mySearchArrayData
        End If

        objSearchAbbrUser = Nothing
    End Sub
#End Region

#Region " リストビュー "
    ''' <summary>
    ''' Rebuilds the list's columns from the current mode and settings and empties it. Every search,
    ''' filter change and directory reload calls this, which is why a stale result list never
    ''' survives those actions.
    ''' </summary>
    Private Sub initListView()
        With Me.lstData
            .BeginUpdate()

            'リスト内容クリア
            .Items.Clear()
            ' Items.Clear keeps the columns; Clear also removes the columns, so the header set
            ' below always starts from scratch.
            .Clear()

            'ビュープロパティーの設定
            .View = View.Details
            .MultiSelect = False
            .FullRowSelect = False
            .GridLines = True
            .AllowColumnReorder = False
            .HideSelection = False
            .HoverSelection = False
            .HeaderStyle = ColumnHeaderStyle.Clickable

            'ヘッダー項目設定
            Select Case myLDAPImportData.Request.ImportItem
                ' ABBR gives 1 name column plus 3 mode columns plus the 3 shared trailing columns,
                ' 7 in total. This must match the 7 cells searchAbbrListEdit adds per row.
                Case Constant.Fixed.EImportItem.ABBR
                    .Columns.Add(Me.myGetResource(18), 150, HorizontalAlignment.Left)
                    ' The send mode decides the second column's header and width and the fourth
                    ' column's header. FAX shows resource 24 where EMAIL and IFAX show 26.
                    Select Case myLDAPImportData.SettingData.AbbrSendModeSelected
                        Case Constant.FFixed.EAbbrSendMode.EMAIL
                            .Columns.Add(Me.myGetResource(19), 120, HorizontalAlignment.Left)
                            .Columns.Add(Me.myGetResource(25), 80, HorizontalAlignment.Left)
                            .Columns.Add(Me.myGetResource(26), 80, HorizontalAlignment.Left)

                        Case Constant.FFixed.EAbbrSendMode.FAX
                            .Columns.Add(Me.myGetResource(20), 120, HorizontalAlignment.Left)
                            .Columns.Add(Me.myGetResource(25), 80, HorizontalAlignment.Left)
                            .Columns.Add(Me.myGetResource(24), 80, HorizontalAlignment.Left)

                        Case Constant.FFixed.EAbbrSendMode.IFAX
                            .Columns.Add(Me.myGetResource(21), 150, HorizontalAlignment.Left)
                            .Columns.Add(Me.myGetResource(25), 80, HorizontalAlignment.Left)
                            .Columns.Add(Me.myGetResource(26), 80, HorizontalAlignment.Left)
                    End Select

                Case Constant.Fixed.EImportItem.USER
                    .Columns.Add(Me.myGetResource(14), 120, HorizontalAlignment.Left)
                    ' The password column appears only for non-server authentication with Password
                    ' set. btnNext_Acs_Click and searchUserListEdit test the same condition, so
                    ' headers, cells and exported columns stay aligned.
                    If myLDAPImportData.Request.UserRequestItems.AuthTypeServer = False AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Password = True Then
                        .Columns.Add(Me.myGetResource(15), 120, HorizontalAlignment.Left)
                    End If
                    .Columns.Add(Me.myGetResource(16), 120, HorizontalAlignment.Left)
                    ' The track column follows the same pattern with TrackOnWith and Track. With
                    ' both optional columns USER mode has 9 columns; with neither it has 7.
                    If myLDAPImportData.Request.UserRequestItems.TrackOnWith = True AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Track = True Then
                        .Columns.Add(Me.myGetResource(17), 120, HorizontalAlignment.Left)
                    End If
                    .Columns.Add(Me.myGetResource(25), 80, HorizontalAlignment.Left)
                    .Columns.Add(Me.myGetResource(26), 80, HorizontalAlignment.Left)

            End Select
            ' These three trailing columns are added in both modes after the mode-specific ones.
            .Columns.Add(Me.myGetResource(27), 80, HorizontalAlignment.Left)
            .Columns.Add(Me.myGetResource(28), 80, HorizontalAlignment.Left)
            .Columns.Add(Me.myGetResource(29), 80, HorizontalAlignment.Left)

            .EndUpdate()
        End With

        ' Sizing the flags to the final column count keeps lstData_ColumnClick indices within
        ' bounds after any column change.
        ReDim mySortAscending(Me.lstData.Columns.Count - 1)
    End Sub
#End Region

#Region " LDAP設定 "
    ''' <summary>
    ''' Opens the server settings dialog for the same registry location, then reloads providers,
    ''' because the settings may have added or removed directories.
    ''' </summary>
    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting_AcsD.Click
        With myLDAPImportData.Request.CommonSetting
            Dim objLDAPImportServerSettingController As CLDAPImportServerSettingController
            objLDAPImportServerSettingController = New CLDAPImportServerSettingController(Me, .MessageBoxTitle, .HelpPath, .RegistryHKEYPlace, .RegistryPath, True)

            objLDAPImportServerSettingController.Execute()
        End With

        ' Reloading also clears the list and disables Next, since the old results may belong to a
        ' provider that changed.
        setDirectories()
    End Sub
#End Region

#Region " ディレクトリコンボボックス初期設定 "
    ''' <summary>
    ''' Reads the provider list from the registry into cmbDirectories, then resets the list and
    ''' Next. It is called on first activation and after editing server settings.
    ''' </summary>
    Private Sub setDirectories()

        Dim RegistryHKEYPlaceValue As LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace
        With Me.myLDAPImportData.Request.CommonSetting
            ' The two libraries each define their own hive enum, so the value is translated case
            ' by case. Any other value leaves RegistryHKEYPlaceValue at its default.
            Select Case .RegistryHKEYPlace
                Case LDAPImportLibEmPPh10.Constant.Fixed.ERegistryHKEYPlace.CURRENT_USER
                    RegistryHKEYPlaceValue = LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace.CURRENT_USER
                Case LDAPImportLibEmPPh10.Constant.Fixed.ERegistryHKEYPlace.LOCAL_MACHINE
                    RegistryHKEYPlaceValue = LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace.LOCAL_MACHINE
            End Select

            myProviderDataController = Nothing
            myProviderDataController = New CProviderDataController(RegistryHKEYPlaceValue, .RegistryPath)
            myProviderDataController.ProviderDataCollection.SetComboBox(Me.cmbDirectories)
        End With

        ' Searching needs a selected provider, so Search is enabled only when at least one
        ' directory was loaded.
        Me.btnSearch_Acs.Enabled = (Me.cmbDirectories.Items.Count > 0)

        initListView()

        Me.btnNext_Acs.Enabled = False
    End Sub
#End Region

#Region " フィルター項目用コンボボックス初期設定 "
    ''' <summary>
    ''' Fills one filter-item combo with the five attribute names. getAttributeName turns the chosen
    ''' index back into an attribute, so the order of resources 3 to 7 must match its cases 0 to 4.
    ''' </summary>
    Private Sub cmbFilterItemSetting(ByVal objComboBox As ComboBox, ByVal intSelectedIndex As Integer)
        With objComboBox
            .Items.Clear()
            .Items.Add(myGetResource(3))
            .Items.Add(myGetResource(4))
            .Items.Add(myGetResource(5))
            .Items.Add(myGetResource(6))
            .Items.Add(myGetResource(7))
            ' Setting SelectedIndex fires SelectedIndexChanged, which reaches filterChange and
            ' clears the list.
            .SelectedIndex = intSelectedIndex
        End With
    End Sub
#End Region

#Region " フィルター条件用コンボボックス初期設定 "
    ''' <summary>
    ''' The four condition entries, resources 8 to 11, correspond by index to the four modes
    ''' returned by getSearchFilterMode.
    ''' </summary>
    Private Sub cmbFilterConditionSetting(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add(Me.myGetResource(8))
            .Items.Add(Me.myGetResource(9))
            .Items.Add(Me.myGetResource(10))
            .Items.Add(Me.myGetResource(11))

            .SelectedIndex = 0
        End With
    End Sub
#End Region

#Region " 次のボタンイベント "
    ''' <summary>
    ''' Saves the filters and results, then exports the visible list into ImportArrayData as
    ''' (column, row). Rows follow the list's current display order, so a user sort changes the
    ''' import order.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        setGUIData(False)

        Dim intColumn As Integer
        Dim intRow As Integer
        With myLDAPImportData
            '配列宣言
            Select Case .Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    ' ABBR exports only the first two list columns, indices 0 and 1.
                    ReDim .SettingData.SearchAbbrUser.ImportArrayData(1, Me.lstData.Items.Count - 1)

                Case Constant.Fixed.EImportItem.USER
                    ' USER exports the leading columns: name, the optional password, the next
                    ' fixed column and the optional track. For example, password on and track off
                    ' gives intUserColumn 3, so list columns 0, 1 and 2 are copied.
                    Dim intUserColumn As Integer = 2

                    If .Request.UserRequestItems.AuthTypeServer = False _
                            AndAlso .SettingData.UserPasswordTrackSetting.Password = True Then
                        intUserColumn = intUserColumn + 1

                    End If
                    If .Request.UserRequestItems.TrackOnWith = True _
                            AndAlso .SettingData.UserPasswordTrackSetting.Track = True Then
                        intUserColumn = intUserColumn + 1

                    End If

                    ReDim .SettingData.SearchAbbrUser.ImportArrayData(intUserColumn - 1, Me.lstData.Items.Count - 1)
            End Select

            'インポート用配列にデータセット
            For intRow = 0 To Me.lstData.Items.Count - 1
                ' Column index doubles as the list sub-item index, which works only because the
                ' exported columns are the leftmost ones in the list.
                For intColumn = 0 To .SettingData.SearchAbbrUser.ImportArrayData.GetUpperBound(0)
                    .SettingData.SearchAbbrUser.ImportArrayData(intColumn, intRow) = Me.lstData.Items(intRow).SubItems.Item(intColumn).Text
                Next
            Next
        End With

        ' Stores the dialog position in shared settings before it closes.
        myLDAPImportData.AppSetting.Point = Me.Location

        'OKボタンでクローズ
        Me.DialogResult = DialogResult.Yes
    End Sub
#End Region

#Region " 戻るボタンイベント "
    ''' <summary>
    ''' Discards this step's filters and results by replacing SearchAbbrUser with a new object, so
    ''' returning later starts from defaults.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        myLDAPImportData.SettingData.SearchAbbrUser = Nothing
        myLDAPImportData.SettingData.SearchAbbrUser = New CSearchAbbrUser

        myLDAPImportData.AppSetting.Point = Me.Location

        'NOボタンで前の画面へ
        Me.DialogResult = DialogResult.No
    End Sub
#End Region

#Region " キャンセルボタン "
    ''' <summary>
    ''' Closing here goes through FSearchAbbrUser_Closing with no Yes or No result, so the user is
    ''' asked to confirm.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region " フォームクロース "
    ''' <summary>
    ''' Yes and No come from Next and Back and close without asking. Any other close, such as Cancel
    ''' or the window's close box, asks with resource 1 and ends with DialogResult.Cancel only on
    ''' Yes.
    ''' </summary>
    Private Sub FSearchAbbrUser_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.DialogResult <> Windows.Forms.DialogResult.Yes And Me.DialogResult <> Windows.Forms.DialogResult.No Then
            If MessageUtl.Question(Me, Me.myGetResource(1)) = DialogResult.Yes Then
                '終了
                e.Cancel = False
                Me.DialogResult = DialogResult.Cancel
            Else
                '終了キャンセル
                e.Cancel = True
                ' The dialog stays open and gets focus back. myActivate is already True, so this
                ' activation doesn't reload anything.
                Me.Activate()
            End If
        End If
    End Sub
#End Region

#Region " リストのカラムクリック "
    ''' <summary>
    ''' Clicking a column sorts ascending, clicking it again sorts descending, and clicking another
    ''' column resets the others. Example: column 2 gives ascending, column 2 again gives
    ''' descending, then column 0 gives ascending with column 2's flag back to False. The same
    ''' sorting code runs for every column.
    ''' </summary>
    Private Sub lstData_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick
        Try
            Cursor.Current = Cursors.WaitCursor
            For intColunmn As Integer = 0 To Me.lstData.Columns.Count - 1
                ' The comparison is evaluated as (intColunmn = e.Column) = True, which is simply a
                ' match on the clicked column.
                If intColunmn = e.Column = True Then
                    If Me.mySortAscending(intColunmn) = False Then
                        '昇順
                        Me.lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        Me.mySortAscending(intColunmn) = True
                    Else
                        '降順
                        Me.lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        Me.mySortAscending(intColunmn) = False
                    End If
                Else
                    Me.mySortAscending(intColunmn) = False
                End If
            Next

            ' Any exception during sorting is caught and only the cursor is restored, so the list
            ' may keep its previous order.
            Me.lstData.Sort()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region " テキスト全選択 "
    ''' <summary>
    ''' Selecting all on focus lets a newly typed value replace the old one in this filter box.
    ''' </summary>
    Private Sub txtFilterValue01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterValue01.GotFocus
        Me.txtFilterValue01.SelectAll()
    End Sub
    Private Sub txtFilterValue02_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterValue02.GotFocus
        Me.txtFilterValue02.SelectAll()
    End Sub
    Private Sub txtFilterValue03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterValue03.GotFocus
        Me.txtFilterValue03.SelectAll()
    End Sub
    Private Sub txtFilterValue04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterValue04.GotFocus
        Me.txtFilterValue04.SelectAll()
    End Sub
    Private Sub txtFilterValue05_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterValue05.GotFocus
        Me.txtFilterValue05.SelectAll()
    End Sub
#End Region

#Region " アクティベイト "
    ''' <summary>
    ''' Loading in the first Activated event means it runs after the form is shown. Later
    ''' activations, including the one after a declined close, skip the reload and keep the current
    ''' results.
    ''' </summary>
    Private Sub FSearchAbbrUser_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Me.myActivate = False Then
            mySetting()
            Me.myActivate = True
        End If
    End Sub
#End Region

#Region " 検索ボタン "
    ''' <summary>
    ''' The return value of the mode's search decides whether Next can be used.
    ''' </summary>
    Private Sub btnSearch_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        ' Clearing the sorter keeps new rows in array order, so each row's Tag equals its position
        ' in mySearchArrayData when added.
        Me.lstData.ListViewItemSorter = Nothing

        Select Case myLDAPImportData.Request.ImportItem
            Case Constant.Fixed.EImportItem.ABBR
                Me.btnNext_Acs.Enabled = Me.searchAbbr()

            Case Constant.Fixed.EImportItem.USER
                Me.btnNext_Acs.Enabled = Me.searchUser()

        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a filter string by concatenating one GetItemFilter piece per filter row, asks for
    ''' seven attributes, and runs the search on the selected provider. Results are drawn into the
    ''' list only on SUCCESS; every other status shows a warning and returns False, which leaves
    ''' Next disabled.
    ''' </summary>
    Private Function searchAbbr() As Boolean
        Dim objLDAPSearcher As CLDAPSearcher = New CLDAPSearcher()

        Dim strFilter As String = ""
        'フィルター設定
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem01.SelectedIndex), _
                                                                    Me.txtFilterValue01.Text, _
                                                                    getSearchFilterMode(Me.cmbFilterCondition01.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem02.SelectedIndex), _
                                                                    Me.txtFilterValue02.Text, _
                                                                    getSearchFilterMode(Me.cmbFilterCondition02.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem03.SelectedIndex), _
                                                                    Me.txtFilterValue03.Text, _
                                                                    getSearchFilterMode(Me.cmbFilterCondition03.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem04.SelectedIndex), _
                                                              Me.txtFilterValue04.Text, _
                                                              getSearchFilterMode(Me.cmbFilterCondition04.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem05.SelectedIndex), _
                                                              Me.txtFilterValue05.Text, _
                                                              getSearchFilterMode(Me.cmbFilterCondition05.SelectedIndex), True)

        ' One extra GetItemFilter piece is appended for the attribute the send mode relies on:
        ' mail for EMAIL and IFAX, facsimile number for FAX. It uses an empty value, mode 0 and
        ' False as the last argument.
        Select Case myLDAPImportData.SettingData.AbbrSendModeSelected
            Case Constant.FFixed.EAbbrSendMode.EMAIL, Constant.FFixed.EAbbrSendMode.IFAX
                strFilter = strFilter & objLDAPSearcher.GetItemFilter(SearchLib.Constant.Parameter.Attributes.MAIL, _
                                                              "", 0, False)

            Case Constant.FFixed.EAbbrSendMode.FAX
                strFilter = strFilter & objLDAPSearcher.GetItemFilter(SearchLib.Constant.Parameter.Attributes.FACSIMILE_TELEPHONE_NUMBER, _
                                                            "", 0, False)

        End Select

        '取得アイテム設定
        With objLDAPSearcher.SearchItemDataCollection
            ' These seven attribute names are requested in the order CN, MAIL, TELEPHONE_NUMBER,
            ' FACSIMILE_TELEPHONE_NUMBER, OU, SN, GIVENNAME. searchAbbrListEdit and
            ' searchUserListEdit read result columns 0 to 6.
            .AddItemName(SearchLib.Constant.Parameter.Attributes.CN)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.MAIL)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.TELEPHONE_NUMBER)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.FACSIMILE_TELEPHONE_NUMBER)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.OU)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.SN)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.GIVENNAME)
        End With

        'リストビュー初期設定
        initListView()

        ' mySearchArrayData is passed to the search and read right after a SUCCESS status, so the
        ' list is drawn from whatever the call leaves in it. ABBR passes -1 as the third argument,
        ' where searchUser passes 0.
        Select Case objLDAPSearcher.Search_AbbrUser(myProviderDataController.ProviderDataCollection.Item(Me.cmbDirectories.SelectedIndex), _
                                                     strFilter, _
                                                     -1, _
                                                     Me.mySearchArrayData, _
                                                     Nothing)
            ' Status maps to message: size limit gives resource 30, time limit 31, connection 32,
            ' no data 34, anything else 33.
            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.SUCCESS
                searchAbbrListEdit()
                Return True

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.ERR_MAX_SEARCH_SIZE_OVER
                MessageUtl.Warning(Me, myGetResource(30))
                Return False

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.ERR_SEARCH_TIME_LIMIT_EXCEEDINT
                MessageUtl.Warning(Me, myGetResource(31))
                Return False

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.ERR_CONNECT
                MessageUtl.Warning(Me, myGetResource(32))
                Return False

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.NO_DATA
                MessageUtl.Warning(Me, myGetResource(34))
                Return False

            Case Else
                MessageUtl.Warning(Me, myGetResource(33))
                Return False

        End Select

    End Function

    ''' <summary>
    ''' Adds one list row per result in the second dimension, giving 7 cells per row to match the
    ''' ABBR headers. Array indices 4, 5 and 6 fill the three trailing columns in every send mode.
    ''' </summary>
    Private Sub searchAbbrListEdit()
        With Me.lstData
            .BeginUpdate()
            For intNum As Integer = 0 To Me.mySearchArrayData.GetUpperBound(1)
                Dim lstItem As ListViewItem = .Items.Add(Me.mySearchArrayData(0, intNum))

                Select Case myLDAPImportData.SettingData.AbbrSendModeSelected
                    Case Constant.FFixed.EAbbrSendMode.EMAIL, Constant.FFixed.EAbbrSendMode.IFAX
                        lstItem.SubItems.Add(Me.mySearchArrayData(1, intNum))
                        lstItem.SubItems.Add(Me.mySearchArrayData(2, intNum))
                        lstItem.SubItems.Add(Me.mySearchArrayData(3, intNum))

                    ' FAX reverses indices 1 to 3, so index 3 lands in the second column and index
                    ' 1 in the fourth. EMAIL and IFAX keep them in order.
                    Case Constant.FFixed.EAbbrSendMode.FAX
                        lstItem.SubItems.Add(Me.mySearchArrayData(3, intNum))
                        lstItem.SubItems.Add(Me.mySearchArrayData(2, intNum))
                        lstItem.SubItems.Add(Me.mySearchArrayData(1, intNum))
                End Select

                lstItem.SubItems.Add(Me.mySearchArrayData(4, intNum))
                lstItem.SubItems.Add(Me.mySearchArrayData(5, intNum))
                lstItem.SubItems.Add(Me.mySearchArrayData(6, intNum))

                ' Tag records the row's original array index, which stays valid after the list is
                ' re-sorted.
                lstItem.Tag = intNum

            Next

            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Same filter rows as searchAbbr but without the extra send-mode clause. Password and track
    ''' attributes are added to the requested list only when they come from a directory attribute.
    ''' On success, duplicate rows are removed before the list is drawn.
    ''' </summary>
    Private Function searchUser() As Boolean
        Dim objLDAPSearcher As CLDAPSearcher = New CLDAPSearcher()

        Dim strFilter As String = ""
        'フィルター設定
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem01.SelectedIndex), _
                                                                    Me.txtFilterValue01.Text, _
                                                                    getSearchFilterMode(Me.cmbFilterCondition01.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem02.SelectedIndex), _
                                                                    Me.txtFilterValue02.Text, _
                                                                    getSearchFilterMode(Me.cmbFilterCondition02.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem03.SelectedIndex), _
                                                                    Me.txtFilterValue03.Text, _
                                                                    getSearchFilterMode(Me.cmbFilterCondition03.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem04.SelectedIndex), _
                                                              Me.txtFilterValue04.Text, _
                                                              getSearchFilterMode(Me.cmbFilterCondition04.SelectedIndex), True)
        strFilter = strFilter & objLDAPSearcher.GetItemFilter(getAttributeName(Me.cmbFilterItem05.SelectedIndex), _
                                                              Me.txtFilterValue05.Text, _
                                                              getSearchFilterMode(Me.cmbFilterCondition05.SelectedIndex), True)

        '取得アイテム設定
        With objLDAPSearcher.SearchItemDataCollection
            .AddItemName(SearchLib.Constant.Parameter.Attributes.CN)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.MAIL)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.TELEPHONE_NUMBER)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.FACSIMILE_TELEPHONE_NUMBER)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.OU)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.SN)
            .AddItemName(SearchLib.Constant.Parameter.Attributes.GIVENNAME)
            ' A password attribute is requested only when the password comes from an attribute. If
            ' Password is on but PasswordToAttribute is off, searchUserListEdit uses the fixed
            ' PasswordToTextValue instead.
            If myLDAPImportData.Request.UserRequestItems.AuthTypeServer = False _
                    AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Password = True _
                    AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.PasswordToAttribute = True Then
                .AddItemName(myLDAPImportData.SettingData.UserPasswordTrackSetting.PasswordToAttributeValue)

            End If
            If myLDAPImportData.Request.UserRequestItems.TrackOnWith = True _
                    AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Track = True _
                    AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.TrackToAttribute Then
                .AddItemName(myLDAPImportData.SettingData.UserPasswordTrackSetting.TrackToAttributeValue)

            End If
        End With

        'リストビュー初期設定
        initListView()

        Select Case objLDAPSearcher.Search_AbbrUser(myProviderDataController.ProviderDataCollection.Item(Me.cmbDirectories.SelectedIndex), _
                                                     strFilter, _
                                                     0, _
                                                     Me.mySearchArrayData, _
                                                     Nothing)

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.SUCCESS
                ' If removing duplicates throws, cutDuplicat returns False and the generic
                ' search-error message (resource 33) is shown, even though the search itself
                ' succeeded.
                If cutDuplicat() = True Then
                    searchUserListEdit()
                    Return True
                Else
                    MessageUtl.Warning(Me, myGetResource(33))
                    Return False
                End If

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.ERR_MAX_SEARCH_SIZE_OVER
                MessageUtl.Warning(Me, myGetResource(30))
                Return False

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.ERR_SEARCH_TIME_LIMIT_EXCEEDINT
                MessageUtl.Warning(Me, myGetResource(31))
                Return False

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.ERR_CONNECT
                MessageUtl.Warning(Me, myGetResource(32))
                Return False

            Case LDAPSearchLib.Constant.Fixed.ESearchStatus.NO_DATA
                MessageUtl.Warning(Me, myGetResource(34))
                Return False

            ' Any other status reaches this message.
            Case Else
                MessageUtl.Warning(Me, myGetResource(33))
                Return False

        End Select

    End Function

    ''' <summary>
    ''' Removes rows that are identical in every column and leaves the rest sorted by their joined
    ''' text. Each row is joined into one string with ChrW(1) between columns, the strings are
    ''' sorted so equal ones sit together, and each string that differs from the last kept one is
    ''' split back into a new column set.
    ''' </summary>
    Private Function cutDuplicat() As Boolean
        Try
            Dim arrData(Me.mySearchArrayData.GetUpperBound(1)) As String
            ' The copy starts with one empty row slot. Each kept row fills the last slot and then
            ' grows the array by one, and the final ReDim drops the trailing empty slot.
            Dim arrDataEdit(Me.mySearchArrayData.GetUpperBound(0), 0) As String
            Dim strColum As String = ""

            For i As Integer = 0 To Me.mySearchArrayData.GetUpperBound(1)
                arrData(i) = Me.mySearchArrayData(0, i)

                For j As Integer = 1 To Me.mySearchArrayData.GetUpperBound(0)
                    ' Example: rows ("a","x"), ("b","y"), ("a","x") become "a|x", "b|y", "a|x"
                    ' with | standing for ChrW(1). Sorted, that is "a|x", "a|x", "b|y", so two
                    ' rows remain. A value that itself contains ChrW(1) splits into too many parts
                    ' and throws, which returns False.
                    arrData(i) &= ChrW(1) & Me.mySearchArrayData(j, i)
                Next
            Next

            Array.Sort(arrData)

            Dim strArray() As String
            For i As Integer = 0 To Me.mySearchArrayData.GetUpperBound(1)
                If strColum <> arrData(i) Then
                    strColum = arrData(i)
                    strArray = arrData(i).Split(ChrW(1))
                    For j As Integer = 0 To strArray.GetUpperBound(0)
                        arrDataEdit(j, arrDataEdit.GetUpperBound(1)) = strArray(j)
                    Next
                    ' Only the last dimension can be resized with ReDim Preserve, which is why
                    ' rows are kept in the second dimension.
                    ReDim Preserve arrDataEdit(Me.mySearchArrayData.GetUpperBound(0), arrDataEdit.GetUpperBound(1) + 1)
                End If
            Next
            ReDim Preserve arrDataEdit(Me.mySearchArrayData.GetUpperBound(0), arrDataEdit.GetUpperBound(1) - 1)

            Me.mySearchArrayData = arrDataEdit

            Return True
        Catch ex As Exception
            ' Any failure, including mySearchArrayData being Nothing, leaves the original array
            ' untouched and reports False.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one row per result with cells in header order: name (0), optional password, index 1,
    ''' optional track, then indices 2 to 6. That gives 7 to 9 cells per row, matching initListView.
    ''' </summary>
    Private Sub searchUserListEdit()
        Dim intColumPASS As Integer = 0
        Dim intColumTRACK As Integer = 0
        Dim intColumMax As Integer = 0

        intColumPASS = 0
        intColumTRACK = 0
        ' Indices 0 to 6 hold the seven fixed attributes, so optional columns start at 7. With
        ' both password and track taken from attributes, the password is read from 7, the track
        ' from 8, and intColumMax ends at 9.
        intColumMax = 7

        If myLDAPImportData.Request.UserRequestItems.AuthTypeServer = False _
                AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Password = True _
                AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.PasswordToAttribute = True Then
            intColumPASS = intColumMax
            intColumMax = intColumMax + 1

        End If

        If myLDAPImportData.Request.UserRequestItems.TrackOnWith = True _
                AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Track = True _
                AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.TrackToAttribute Then
            intColumTRACK = intColumMax
            intColumMax = intColumMax + 1

        End If

        intColumMax = intColumMax

        With Me.lstData
            .BeginUpdate()
            For intNum As Integer = 0 To Me.mySearchArrayData.GetUpperBound(1)
                Dim lstItem As ListViewItem = .Items.Add(Me.mySearchArrayData(0, intNum))

                If myLDAPImportData.Request.UserRequestItems.AuthTypeServer = False _
                        AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Password = True Then
                    ' The password cell comes from the requested attribute column, or otherwise
                    ' from the same fixed PasswordToTextValue for every row.
                    If myLDAPImportData.SettingData.UserPasswordTrackSetting.PasswordToAttribute = True Then
                        lstItem.SubItems.Add(Me.mySearchArrayData(intColumPASS, intNum))

                    Else
                        lstItem.SubItems.Add(myLDAPImportData.SettingData.UserPasswordTrackSetting.PasswordToTextValue)

                    End If
                End If

                lstItem.SubItems.Add(Me.mySearchArrayData(1, intNum))

                If myLDAPImportData.Request.UserRequestItems.TrackOnWith = True _
                        AndAlso myLDAPImportData.SettingData.UserPasswordTrackSetting.Track = True Then
                    ' With TrackToOU, the cell is the column at intColumMax, just past the
                    ' requested optional attributes, passed through ADsPathUtl.ToOU. Otherwise it
                    ' reads the column recorded as intColumTRACK.
                    If myLDAPImportData.SettingData.UserPasswordTrackSetting.TrackToOU = True Then
                        lstItem.SubItems.Add(SearchLib.Utility.ADsPathUtl.ToOU(Me.mySearchArrayData(intColumMax, intNum)))

                    Else
                        lstItem.SubItems.Add(Me.mySearchArrayData(intColumTRACK, intNum))

                    End If
                End If

                ' These five cells fill the two mode columns and the three shared trailing
                ' columns.
                lstItem.SubItems.Add(Me.mySearchArrayData(2, intNum))
                lstItem.SubItems.Add(Me.mySearchArrayData(3, intNum))
                lstItem.SubItems.Add(Me.mySearchArrayData(4, intNum))
                lstItem.SubItems.Add(Me.mySearchArrayData(5, intNum))
                lstItem.SubItems.Add(Me.mySearchArrayData(6, intNum))

                lstItem.Tag = intNum
            Next
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Turns a filter-item combo index into an LDAP attribute name. Cases 0 to 4 follow the item
    ''' order in cmbFilterItemSetting.
    ''' </summary>
    Private Function getAttributeName(ByVal intIndex As Integer) As String
        Select Case intIndex
            Case 0
                Return SearchLib.Constant.Parameter.Attributes.CN
            Case 1
                Return SearchLib.Constant.Parameter.Attributes.MAIL
            Case 2
                Return SearchLib.Constant.Parameter.Attributes.OU
            Case 3
                Return SearchLib.Constant.Parameter.Attributes.SN
            Case 4
                Return SearchLib.Constant.Parameter.Attributes.GIVENNAME
            ' An index outside 0 to 4, such as -1 when nothing is selected, yields an empty
            ' attribute name.
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Turns a condition combo index into a match mode: full match, left, right or both-sided
    ''' partial match. Any other index, such as -1, reaches End Function and returns the enum's
    ''' default zero value.
    ''' </summary>
    Private Function getSearchFilterMode(ByVal intIndex As Integer) As LDAPSearchLib.Constant.Fixed.SEARCH_FILTER_MODE
        Select Case intIndex
            Case 0
                Return LDAPSearchLib.Constant.Fixed.SEARCH_FILTER_MODE.FULLMATCH
            Case 1
                Return LDAPSearchLib.Constant.Fixed.SEARCH_FILTER_MODE.PARTIALMATCH_LEFT
            Case 2
                Return LDAPSearchLib.Constant.Fixed.SEARCH_FILTER_MODE.PARTIALMATCH_RIGHT
            Case 3
                Return LDAPSearchLib.Constant.Fixed.SEARCH_FILTER_MODE.PARTIALMATCH_BOTH
        End Select

    End Function

    ''' <summary>
    ''' Any change to a filter row or to the directory invalidates the shown results.
    ''' </summary>
    Private Sub filterChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFilterItem01.SelectedIndexChanged, _
                                                                                    cmbFilterItem02.SelectedIndexChanged, _
                                                                                    cmbFilterItem03.SelectedIndexChanged, _
                                                                                    cmbFilterItem04.SelectedIndexChanged, _
                                                                                    cmbFilterItem05.SelectedIndexChanged, _
                                                                                    cmbFilterCondition01.SelectedIndexChanged, _
                                                                                    cmbFilterCondition02.SelectedIndexChanged, _
                                                                                    cmbFilterCondition03.SelectedIndexChanged, _
                                                                                    cmbFilterCondition04.SelectedIndexChanged, _
                                                                                    cmbFilterCondition05.SelectedIndexChanged, _
                                                                                    txtFilterValue01.TextChanged, _
                                                                                    txtFilterValue02.TextChanged, _
                                                                                    txtFilterValue03.TextChanged, _
                                                                                    txtFilterValue04.TextChanged, _
                                                                                    txtFilterValue05.TextChanged, _
                                                                                    cmbDirectories.SelectedIndexChanged
        ' Clearing the list and disabling Next means Next can only export results that match the
        ' current filter and directory.
        initListView()
        btnNext_Acs.Enabled = False
    End Sub
#End Region

#Region " ヘルプリンク "
    ''' <summary>
    ''' Opens the help file set from CommonSetting.HelpPath in myInit, at the keyword the help
    ''' provider holds for this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub
#End Region

End Class
End Namespace
