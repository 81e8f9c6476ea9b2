' Dialog where the user marks which fetched records to import, then accepts, goes back or cancels.
' On first activation mySetting sets the title, builds the list's columns from the import kind
' (ABBR, TRACK or USER) and the search settings, fills one row per record from the search result
' array, and flags rows whose key is already in the request's key list. The first column holds a
' mark string. setListViewSelected writes that mark from the buttons, the context menu and
' double-click, then recomputes duplicate-key marks and the selected count. setSelectEnabled keeps
' the buttons and menu items in step with the highlighted rows. On import, chkImport checks the
' count label against the request's limit, and importDataSetting copies the marked rows into the
' result's collections and ends with DialogResult Yes.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports System.Windows.Forms
Namespace GUI.Common

    Friend Class FLDAPImportSelectRecord
        Inherits DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base.FDialog

#Region "定数定義 ＆ メンバー変数定義"
        ''' <summary>
        ''' Shared import state: the Request decides the columns and limits, SettingData supplies
        ''' the rows, and Result receives what importDataSetting adds.
        ''' </summary>
        Private myLDAPImportData As CLDAPImportData
        ''' <summary>
        ''' Snapshot rebuilt on every mark change: row 0 holds each list row's mark and row 1 its
        ''' key from column 1, so duplicate detection works on copies while the list texts are
        ''' rewritten.
        ''' </summary>
        Private mySelectAndKeys As String(,) 'mySelect_And_Keys(Select, KeyText)
        ''' <summary>
        ''' Becomes True after the first Activated event, so mySetting builds the list only once.
        ''' </summary>
        Private myActivate As Boolean
        ''' <summary>
        ''' Mark texts for the first column. These strings are compared throughout the class, so all
        ''' four must differ from each other.
        ''' </summary>
        Private SELECTED_TEXT_SELECT As String
        ''' <summary>
        ''' The unselected mark is the empty string, which is also what a freshly filled row shows,
        ''' because its first cell is never assigned.
        ''' </summary>
        Private SELECTED_TEXT_UNSELECT As String
        ''' <summary>
        ''' Marks a row whose key already appears in the request's key list; such rows can never be
        ''' marked by the user.
        ''' </summary>
        Private SELECTED_TEXT_DUP_IN As String
        ''' <summary>
        ''' Marks every selected row whose key matches another selected row; these rows are not
        ''' counted and not imported.
        ''' </summary>
        Private SELECTED_TEXT_DUP_ME As String
        ''' <summary>
        ''' One flag per column: True means the next click on that column sorts it descending. The
        ''' array is sized after the columns exist.
        ''' </summary>
        Private mySortAscending As Boolean()     'FIX_V3.0_No.22
#End Region

#Region "コンストラクタ＆初期化"
        ''' <summary>
        ''' The data object is stored before myInit runs, because myInit reads the help path from
        ''' its request.
        ''' </summary>
        Public Sub New(ByVal objLDAPImportData As CLDAPImportData)
            Me.InitializeComponent()
            myLDAPImportData = objLDAPImportData
            myInit()
        End Sub
        ''' <summary>
        ''' Applies resources to the form, its tooltip and the context menu, and points the help
        ''' provider at the configured help path.
        ''' </summary>
        Private Sub myInit()
            myFormResourceSetting(Me.ToolTip1)
            'コンテキストメニューのリソース設定 ADD 2007.07.05
            Me.HelpProvider1.HelpNamespace = Me.myLDAPImportData.Request.CommonSetting.HelpPath
            myContextMenuResourceSetting(mnuSelect, "mnuSelect")
        End Sub

        ''' <summary>
        ''' Runs once, from the first Activated event; the list is built here rather than in the
        ''' constructor.
        ''' </summary>
        Private Sub mySetting()
            Cursor.Current = Cursors.WaitCursor
            Refresh()

            ' Mark texts must be loaded before setListViewItem, which uses the DUP_IN text to flag
            ' rows.
            SELECTED_TEXT_SELECT = myGetResource(3)
            SELECTED_TEXT_UNSELECT = ""
            SELECTED_TEXT_DUP_IN = myGetResource(5)
            SELECTED_TEXT_DUP_ME = myGetResource(6)

            ' The title is only replaced in certain cases. For TRACK, any limit other than
            ' LIST_SELECT selects resource 7. For USER with a limit, server authentication without
            ' TrackOnWith selects resource 7. For USER with LIMIT_NO, either non-server
            ' authentication or TrackOnWith selects resource 2.
            With myLDAPImportData.Request
                Select Case .ImportItem
                    Case EImportItem.ABBR
                    Case EImportItem.TRACK
                        If .ImportLimitSetting.Limit <> ELimit.LIST_SELECT Then
                            Me.Text = myGetResource(7)
                        End If
                    Case EImportItem.USER
                        If .ImportLimitSetting.Limit <> ELimit.LIMIT_NO Then
                            If (.UserRequestItems.AuthTypeServer = True And .UserRequestItems.TrackOnWith = False) Then
                                Me.Text = myGetResource(7)
                            End If
                        Else
                            If .UserRequestItems.AuthTypeServer = False Or _
                               .UserRequestItems.TrackOnWith = True Then
                                Me.Text = myGetResource(2)
                            End If
                        End If
                End Select
            End With

            initListView()
            setListViewItem()

            ' Sized from the columns setListViewItem just added, so each column index used in
            ' ColumnClick has a flag.
            mySortAscending = New Boolean(lstData.Columns.Count - 1) {} 'FIX_V3.0_No.22
            ' Import starts disabled and is enabled only by setListViewSelected once at least one
            ' row carries the select mark.
            btnImport_Acs.Enabled = False
            setSelectEnabled()

            'FIX_V3.0_No.43
            '宛先種別が登録以外の場合、グループとログイン名のデフォルト昇順ソートを行なう
            If myLDAPImportData.Request.ImportItem <> EImportItem.ABBR Then
                mySortAscending(1) = True
            End If

            ' The auto-change options apply only to ABBR imports that request them. The checkbox
            ' not relevant to the chosen send mode is hidden.
            If myLDAPImportData.Request.AbbrRequestItems.AutoChange = True And _
               myLDAPImportData.Request.ImportItem = EImportItem.ABBR Then
                Me.grpAutoChange.Visible = True
                If myLDAPImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                    Me.chkAutoChangeEmailExtraction_Acs.Visible = False
                    ' The group shrinks by the hidden checkbox's height and moves down by the same
                    ' amount, so its bottom edge stays where it was.
                    Me.chkAutoChangeFaxCut_Acs.Top -= Me.chkAutoChangeEmailExtraction_Acs.Height
                    Me.grpAutoChange.Height -= Me.chkAutoChangeEmailExtraction_Acs.Height
                    Me.grpAutoChange.Top += Me.chkAutoChangeEmailExtraction_Acs.Height
                Else
                    Me.chkAutoChangeFaxCut_Acs.Visible = False
                    Me.grpAutoChange.Height -= Me.chkAutoChangeFaxCut_Acs.Height
                    Me.grpAutoChange.Top += Me.chkAutoChangeFaxCut_Acs.Height
                End If
            End If

            Me.Refresh()
            Cursor.Current = Cursors.Default
        End Sub
        ''' <summary>
        ''' Clear removes the columns as well as the items, so setListViewItem always starts from an
        ''' empty list.
        ''' </summary>
        Private Sub initListView()
            With Me.lstData
                .BeginUpdate()
                .Items.Clear()
                .Clear()
                .View = View.Details
                .MultiSelect = True
                .FullRowSelect = True
                .GridLines = True
                .AllowColumnReorder = False
                .HideSelection = False
                .HoverSelection = False
                .HeaderStyle = ColumnHeaderStyle.Clickable
                .EndUpdate()
            End With
        End Sub
        ''' <summary>
        ''' Column 0 is always the mark column. Later columns depend on the import kind and
        ''' settings, and the order they are added in fixes the SubItems indexes that
        ''' importDataSetting reads back.
        ''' </summary>
        Private Sub setListViewItem()
            Dim myColumnHeader As ColumnHeader
            Dim mydms As String()
            Dim i As Integer
            Dim j As Integer
            With Me.lstData
                .BeginUpdate()
                myColumnHeader = .Columns.Add(myGetResource(8), _
                                              80, _
                                              HorizontalAlignment.Left)
                'CHG_V3.0_No.11 START
                Select Case myLDAPImportData.Request.ImportItem
                    ' ABBR shows a second column and then one column whose header depends on the
                    ' send mode; any other mode adds no third column.
                    Case EImportItem.ABBR

                        myColumnHeader = .Columns.Add(myGetResource(9), _
                                                 150, _
                                                 HorizontalAlignment.Left)

                        Select Case myLDAPImportData.SettingData.AbbrSendModeSelected
                            Case FFixed.EAbbrSendMode.EMAIL
                                myColumnHeader = .Columns.Add(myGetResource(10), _
                                                              150, _
                                                              HorizontalAlignment.Left)
                            Case FFixed.EAbbrSendMode.FAX
                                myColumnHeader = .Columns.Add(myGetResource(11), _
                                                              150, _
                                                              HorizontalAlignment.Left)
                            Case FFixed.EAbbrSendMode.IFAX
                                myColumnHeader = .Columns.Add(myGetResource(12), _
                                                              150, _
                                                              HorizontalAlignment.Left)
                        End Select

                    Case EImportItem.TRACK
                        myColumnHeader = .Columns.Add(myGetResource(13), _
                                                                   150, _
                                                                   HorizontalAlignment.Left)
                        ' A password column is added only when the track search asks for
                        ' passwords; setListViewItem and importDataSetting both rely on this same
                        ' flag.
                        If myLDAPImportData.SettingData.SearchTrack.Password = True Then
                            myColumnHeader = .Columns.Add(myGetResource(14), _
                                                          150, _
                                                          HorizontalAlignment.Left)
                        End If

                    Case EImportItem.USER
                        myColumnHeader = .Columns.Add(myGetResource(15), _
                                                      150, _
                                                      HorizontalAlignment.Left)
                        ' For USER, the password column is skipped under server authentication,
                        ' and the track column is added only when TrackOnWith and the track
                        ' setting are both on.
                        If myLDAPImportData.Request.UserRequestItems.AuthTypeServer = False Then
                            If myLDAPImportData.SettingData.UserPasswordTrackSetting.Password = True Then
                                myColumnHeader = .Columns.Add(myGetResource(16), _
                                                              150, _
                                                              HorizontalAlignment.Left)
                            End If
                        End If
                        myColumnHeader = .Columns.Add(myGetResource(17), _
                                                      150, _
                                                      HorizontalAlignment.Left)
                        If myLDAPImportData.Request.UserRequestItems.TrackOnWith = True Then
                            If myLDAPImportData.SettingData.UserPasswordTrackSetting.Track = True Then
                                myColumnHeader = .Columns.Add(myGetResource(18), _
                                                                150, _
                                                                HorizontalAlignment.Left)
                            End If
                        End If
                End Select
                'CHG_V3.0_No.11 END

                Select Case myLDAPImportData.Request.ImportItem
                    Case EImportItem.ABBR, EImportItem.USER
                        ' ImportArrayData is indexed (field, record). Each record becomes one row
                        ' of fields+1 cells, with cell 0 left for the mark. For example, bounds
                        ' (2, 4) give 5 rows of 4 cells each.
                        ReDim mydms(myLDAPImportData.SettingData.SearchAbbrUser.ImportArrayData.GetUpperBound(0) + 1)
                        For j = 0 To myLDAPImportData.SettingData.SearchAbbrUser.ImportArrayData.GetUpperBound(1)
                            For i = 0 To myLDAPImportData.SettingData.SearchAbbrUser.ImportArrayData.GetUpperBound(0)
                                mydms(i + 1) = myLDAPImportData.SettingData.SearchAbbrUser.ImportArrayData(i, j)
                            Next i
                            .Items.Add(New ListViewItem(mydms))
                        Next j
                    Case EImportItem.TRACK
                        ' TRACK rows are filled the same way from the track search array.
                        ReDim mydms(myLDAPImportData.SettingData.SearchTrack.ImportArrayData.GetUpperBound(0) + 1)
                        For j = 0 To myLDAPImportData.SettingData.SearchTrack.ImportArrayData.GetUpperBound(1)
                            For i = 0 To myLDAPImportData.SettingData.SearchTrack.ImportArrayData.GetUpperBound(0)
                                mydms(i + 1) = myLDAPImportData.SettingData.SearchTrack.ImportArrayData(i, j)
                            Next i
                            ' When passwords are shown, the last cell is overwritten. It gets
                            ' either the record's first field, when the password equals it, or the
                            ' one fixed password text from the settings.
                            If myLDAPImportData.SettingData.SearchTrack.Password = True Then
                                If myLDAPImportData.SettingData.SearchTrack.PasswordToSame = True Then
                                    mydms(mydms.GetUpperBound(0)) = myLDAPImportData.SettingData.SearchTrack.ImportArrayData(0, j)
                                Else
                                    mydms(mydms.GetUpperBound(0)) = myLDAPImportData.SettingData.SearchTrack.PasswordToTextValue
                                End If
                            End If

                            .Items.Add(New ListViewItem(mydms))
                        Next j
                End Select

                'list=KEYのdeviceデータが含まれる場合、dup_inをつける。データがMAXかTOTALの場合（LIMITYES、ありえないけど）、追加できないので選択不可
                'モデルを変えて装置にあるデータを探す。

                'FIX_V3.0_No.16
                With myLDAPImportData.Request
                    ' A row whose column-1 key equals any entry of the key list is marked DUP_IN.
                    ' The inner loop stops at the first match.
                    If .ImportItem = EImportItem.TRACK And _
                       .TrackRequestItems.KeyList IsNot Nothing Then
                        For i = 0 To lstData.Items.Count - 1
                            For j = 0 To .TrackRequestItems.KeyList.Count - 1
                                If lstData.Items(i).SubItems(1).Text = CStr(.TrackRequestItems.KeyList(j)) Then
                                    lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                    Exit For
                                End If
                            Next j
                        Next i
                    End If
                    If .ImportItem = EImportItem.USER And _
                        .UserRequestItems.KeyList IsNot Nothing Then
                        For i = 0 To lstData.Items.Count - 1
                            For j = 0 To .UserRequestItems.KeyList.Count - 1
                                If lstData.Items(i).SubItems(1).Text = CStr(.UserRequestItems.KeyList(j)) Then
                                    lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                    Exit For
                                End If
                            Next j
                        Next i
                    End If
                End With

                'カラム幅をセット
                For j = 0 To .Columns.Count - 1
                    ' A width of -2 autosizes each column to fit its header text.
                    .Columns(j).Width = -2
                Next j

                ' Highlighting the first row requires the list to hold at least one record.
                .Items(0).Selected = True

                btnSelect_Acs.Focus()
                .Focus()

                .EndUpdate()
                ' Shows the total row count; the selected count label is set separately in
                ' setListViewSelected.
                lblListCount_No.Text = .Items.Count.ToString
            End With
        End Sub
        ''' <summary>
        ''' Per-column toggle: the clicked column alternates between ascending and descending
        ''' comparers, and every other column's flag is reset. For example, clicking column 2 twice
        ''' sorts it ascending and then descending; clicking column 3 next sorts ascending. Any
        ''' exception is discarded.
        ''' </summary>
        Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick

            Try
                Dim i As Integer

                Cursor.Current = Cursors.WaitCursor
                For i = 0 To lstData.Columns.Count - 1
                    If i = e.Column Then
                        If mySortAscending(i) = False Then
                            lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                            mySortAscending(i) = True
                        Else
                            lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                            mySortAscending(i) = False
                        End If
                    Else
                        mySortAscending(i) = False
                    End If
                Next i
                lstData.Sort()
                Cursor.Current = Cursors.Default
            Catch ex As Exception
            Finally
            End Try

        End Sub
        Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
            ' Double-click toggles all highlighted rows according to the first one: if it has no
            ' mark, all are selected, otherwise all are unselected.
            If Me.lstData.SelectedIndices.Count < 1 Then Exit Sub

            '2005/12/13追加
            setListViewSelected(Me.lstData.Items(Me.lstData.SelectedIndices(0)).Text = "")
        End Sub
        ''' <summary>
        ''' Button handlers return focus to the list so keyboard selection can continue.
        ''' </summary>
        Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
            '2005/12/13追加
            setListViewSelected(True)
            Me.lstData.Focus()
        End Sub
        Private Sub btnUnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click
            '2005/12/13追加
            setListViewSelected(False)
            Me.lstData.Focus()
        End Sub
        Private Sub mnuSelect_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_Select.Click
            setListViewSelected(True)
        End Sub
        Private Sub mnuSelect_UnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_UnSelect.Click
            setListViewSelected(False)
        End Sub
        ''' <summary>
        ''' Applies the mark to every highlighted row except DUP_IN rows. For TRACK and USER, it
        ''' then recomputes duplicate marks over the whole list, recounts the select marks and
        ''' refreshes the command states.
        ''' </summary>
        Private Sub setListViewSelected(ByVal blnSelect As Boolean)
            Dim i As Integer
            Dim j As Integer
            Dim intCount As Integer

            Dim k As Integer
            Dim l As Integer

            With Me.lstData
                If .SelectedIndices.Count < 1 Then Exit Sub

                Cursor.Current = Cursors.WaitCursor
                '選択処理（DUP_INは選択しない）
                For i = 0 To .SelectedIndices.Count - 1
                    With .Items(.SelectedIndices(i))
                        If .Text <> SELECTED_TEXT_DUP_IN Then
                            If blnSelect Then
                                .Text = SELECTED_TEXT_SELECT
                            Else
                                .Text = SELECTED_TEXT_UNSELECT
                            End If
                        End If
                    End With
                Next i

                ' Every DUP_ME mark is first turned back into a select mark and then recomputed.
                ' Unselecting one of two rows with equal keys therefore returns the other row to a
                ' plain select mark.
                If myLDAPImportData.Request.ImportItem <> EImportItem.ABBR Then
                    'DUP_MEはすべて一時解除
                    For j = 0 To .Items.Count - 1
                        With .Items(j)
                            If .Text = SELECTED_TEXT_DUP_ME Then
                                .Text = SELECTED_TEXT_SELECT
                            End If
                        End With
                    Next j


                    ' The snapshot is sized to the current row count on every call.
                    ReDim mySelectAndKeys(1, Me.lstData.Items.Count - 1)
                    For j = 0 To .Items.Count - 1
                        mySelectAndKeys(0, j) = .Items(j).SubItems(0).Text
                        mySelectAndKeys(1, j) = .Items(j).SubItems(1).Text
                    Next j
                    ' Each row still marked select in the snapshot is compared with all later
                    ' select or DUP_ME rows. Equal keys turn both rows into DUP_ME in the snapshot
                    ' and in the list. For example, three selected rows with key "a": row 0
                    ' matches rows 1 and 2, so all three become DUP_ME, and rows 1 and 2 are then
                    ' skipped as sources.
                    For j = 0 To .Items.Count - 1
                        If mySelectAndKeys(0, j) = SELECTED_TEXT_SELECT Then
                            For l = j + 1 To .Items.Count - 1
                                If mySelectAndKeys(0, l) = SELECTED_TEXT_SELECT Or _
                                   mySelectAndKeys(0, l) = SELECTED_TEXT_DUP_ME Then
                                    'Dup_Meの時だけ
                                    If mySelectAndKeys(1, j) = mySelectAndKeys(1, l) Then
                                        mySelectAndKeys(0, j) = SELECTED_TEXT_DUP_ME
                                        mySelectAndKeys(0, l) = SELECTED_TEXT_DUP_ME
                                        .Items(j).Text = SELECTED_TEXT_DUP_ME
                                        .Items(l).Text = SELECTED_TEXT_DUP_ME
                                    End If
                                End If
                            Next l
                        End If
                    Next j
                End If
                ' Only plain select marks are counted, so DUP_ME and DUP_IN rows neither enable
                ' import nor count against the limit in chkImport.
                For k = 0 To .Items.Count - 1
                    If .Items(k).Text = SELECTED_TEXT_SELECT Then
                        intCount += 1
                    End If
                Next k
                lblSelectCount_No.Text = intCount.ToString
                btnImport_Acs.Enabled = (intCount > 0)

                setSelectEnabled()

                Cursor.Current = Cursors.Default
            End With
        End Sub
        ''' <summary>
        ''' Select is enabled if any highlighted row is unmarked. Unselect is enabled if any
        ''' highlighted row is marked select or DUP_ME. DUP_IN rows enable neither.
        ''' </summary>
        Private Sub setSelectEnabled()

            If Me.lstData.SelectedIndices.Count < 1 Then
                Me.btnSelect_Acs.Enabled = False
                Me.btnUnSelect_Acs.Enabled = False
                Me.mnuSelect_Select.Enabled = False
                Me.mnuSelect_UnSelect.Enabled = False
            Else
                Dim I As Integer
                Dim blnSelect_Enabled As Boolean
                Dim blnUnSelect_Enabled As Boolean

                Cursor.Current = Cursors.WaitCursor
                With Me.lstData
                    For I = 0 To .SelectedIndices.Count - 1
                        With .SelectedItems(I)
                            If blnSelect_Enabled = False Then
                                If .Text = SELECTED_TEXT_UNSELECT Then
                                    blnSelect_Enabled = True
                                End If
                            End If
                            If blnUnSelect_Enabled = False Then
                                If .Text = SELECTED_TEXT_SELECT Or _
                                   .Text = SELECTED_TEXT_DUP_ME Then
                                    blnUnSelect_Enabled = True
                                End If
                            End If
                        End With
                    Next I
                End With

                Me.btnSelect_Acs.Enabled = blnSelect_Enabled
                Me.btnUnSelect_Acs.Enabled = blnUnSelect_Enabled
                Me.mnuSelect_Select.Enabled = blnSelect_Enabled
                Me.mnuSelect_UnSelect.Enabled = blnUnSelect_Enabled

                Cursor.Current = Cursors.Default
            End If
        End Sub
        ''' <summary>
        ''' Command states are refreshed after every key release because keyboard navigation changes
        ''' the highlighted rows.
        ''' </summary>
        Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
            setSelectEnabled()
            Dim menuPoint As Point
            If Me.lstData.SelectedIndices.Count < 1 Then Exit Sub
            Select Case e.KeyCode
                ' The context-menu key opens the menu 10 pixels inside the first highlighted row,
                ' kept at least 20 pixels from the list's top and bottom and never left of 0.
                Case Keys.Apps
                    menuPoint.X = Me.lstData.Items(Me.lstData.SelectedIndices(0)).Bounds.X + 10
                    menuPoint.Y = Me.lstData.Items(Me.lstData.SelectedIndices(0)).Bounds.Y + 10
                    If menuPoint.Y > Me.lstData.Size.Height - 20 Then menuPoint.Y = Me.lstData.Size.Height - 20
                    If menuPoint.X < 0 Then menuPoint.X = 0
                    If menuPoint.Y < 20 Then menuPoint.Y = 20
                    Me.mnuSelect.Show(Me.lstData, menuPoint)
            End Select
        End Sub
        Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp
            setSelectEnabled()
            If Me.lstData.SelectedIndices.Count < 1 Then Exit Sub
            ' A right-click opens the same menu 10 pixels below and right of the pointer.
            If e.Button = MouseButtons.Right Then
                Dim menuPoint As New Point
                menuPoint.X = e.X + 10
                menuPoint.Y = e.Y + 10
                Me.mnuSelect.Show(Me.lstData, menuPoint)
            End If
        End Sub
        ''' <summary>
        ''' Only rows with the plain select mark are imported, each added with the Appended edit
        ''' flag. The SubItems indexes read here must match the column order built in
        ''' setListViewItem.
        ''' </summary>
        Private Sub importDataSetting()
            With myLDAPImportData
                Dim i As Integer
                Dim myTrack As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
                Dim myUserArray As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
                Dim myUserNameIndex As Integer
                Dim myPasswordIndex As Integer
                Dim myTrackIndex As Integer

                Select Case .Request.ImportItem
                    Case EImportItem.TRACK
                        For i = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                myTrack = New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
                                myTrack.EditFlag = CEnumDefine.EEditFlag.Appended    'EditFlag
                                myTrack.TrackSetting.TrackName = Me.lstData.Items(i).SubItems(1).Text
                                ' The password comes from column 2 only when the password column
                                ' was added for this search.
                                If .SettingData.SearchTrack.Password = True Then
                                    myTrack.TrackSetting.TrackPassword = Me.lstData.Items(i).SubItems(2).Text
                                End If
                                .Result.DataObject.DeviceData.Authentication.TrackCollection.Add(myTrack)
                            End If
                        Next i
                    Case EImportItem.USER
                        myUserNameIndex = -1
                        myPasswordIndex = -1
                        myTrackIndex = -1

                        ' The password index is 2 whenever the password setting is on, which
                        ' pushes the address to 3 and the track to 4. Without it, the address is 2
                        ' and the track is 3. An index of -1 means the value is not read.
                        If .SettingData.UserPasswordTrackSetting.Password = True Then
                            myPasswordIndex = 2
                            myUserNameIndex = 3
                            If .SettingData.UserPasswordTrackSetting.Track = True Then
                                myTrackIndex = 4
                            End If
                        Else
                            myUserNameIndex = 2
                            If .SettingData.UserPasswordTrackSetting.Track = True Then
                                myTrackIndex = 3
                            End If
                        End If
                        For i = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then


                                myUserArray = New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
                                myUserArray.EditFlag = CEnumDefine.EEditFlag.Appended     'EditFlag

                                ' The user name is always taken from column 1, the same column
                                ' used as the duplicate-check key.
                                myUserArray.AuthUserSetting.UserName = Me.lstData.Items(i).SubItems(1).Text
                                If myPasswordIndex <> -1 Then
                                    myUserArray.AuthUserSetting.Password = Me.lstData.Items(i).SubItems(myPasswordIndex).Text
                                End If
                                If myTrackIndex <> -1 Then
                                    myUserArray.AuthUserSetting.TrackName = Me.lstData.Items(i).SubItems(myTrackIndex).Text
                                End If
                                ' The mail column, which the user name index above points at.
                                myUserArray.AuthUserSetting.Address = Me.lstData.Items(i).SubItems(myUserNameIndex).Text
                                .Result.DataObject.DeviceData.Authentication.UserCollection.Add(myUserArray)

                            End If
                        Next i
                    ' For ABBR, only the three auto-change checkbox states are copied to the
                    ' result; hidden checkboxes still report their Checked value.
                    Case EImportItem.ABBR
                        .Result.AbbrAutoChange.NameMaxLength = Me.chkAutoChangeNameMaxLength_Acs.Checked
                        .Result.AbbrAutoChange.EmailExtraction = Me.chkAutoChangeEmailExtraction_Acs.Checked
                        .Result.AbbrAutoChange.FaxCut = Me.chkAutoChangeFaxCut_Acs.Checked
                End Select
            End With
        End Sub
        ''' <summary>
        ''' Any DialogResult other than None closes the modal form. Setting None on a failed check
        ''' keeps the dialog open.
        ''' </summary>
        Private Sub btnImport_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport_Acs.Click

            Cursor.Current = Cursors.WaitCursor

            'データチェック(Impor_Enable、OverWrite_Enable)
            If chkImport() = False Then
                Cursor.Current = Cursors.Default
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If

            '装置へのデータセット
            importDataSetting()
            ' Yes closes the dialog and is one of the two results the Closing handler lets through
            ' without asking.
            Me.DialogResult = DialogResult.Yes
        End Sub
        ''' <summary>
        ''' Compares the select count, parsed from the label setListViewSelected maintains, with the
        ''' limit for the current limit mode. For example, with a list limit of 100 and 101 rows
        ''' selected, a warning shows that limit and False is returned.
        ''' </summary>
        Private Function chkImport() As Boolean
            'データ件数のチェック（LIMITのチェックも含まれる）
            With myLDAPImportData
                Select Case .Request.ImportLimitSetting.Limit
                    Case ELimit.LIST_SELECT
                        ' The start-row setting decides which of the two list-select counts is the
                        ' ceiling.
                        If .SettingData.ImportStartRow = True Then
                            If CInt(Me.lblSelectCount_No.Text) > .Request.ImportLimitSetting.ListStartRowCount Then
                                MessageUtl.Warning(Me, String.Format(myGetResource(19), .Request.ImportLimitSetting.ListStartRowCount))
                                Me.lstData.Focus()
                                Return False
                            End If
                        Else
                            If CInt(Me.lblSelectCount_No.Text) > .Request.ImportLimitSetting.ListSelectRowCount Then
                                MessageUtl.Warning(Me, String.Format(myGetResource(19), .Request.ImportLimitSetting.ListSelectRowCount))
                                Me.lstData.Focus()
                                Return False
                            End If
                        End If

                    Case ELimit.LIMIT_YES
                        If CInt(Me.lblSelectCount_No.Text) > .Request.ImportLimitSetting.LimitMaxRowCount Then
                            MessageUtl.Warning(Me, String.Format(myGetResource(19), .Request.ImportLimitSetting.LimitMaxRowCount))
                            Me.lstData.Focus()
                            Return False
                        End If

                    Case ELimit.LIMIT_NO
                        '最大件数制限なしなので、Abbr_Max、Track_MAXと比較しない
                End Select
            End With
            Return True
        End Function
        ''' <summary>
        ''' No also closes without the confirmation prompt. The dialog's position is saved in the
        ''' application settings first.
        ''' </summary>
        Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
            Me.DialogResult = DialogResult.No
            myLDAPImportData.AppSetting.Point = Me.Location
            Cursor.Current = Cursors.WaitCursor
        End Sub
        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub
        ''' <summary>
        ''' Any close that is not Yes or No, such as the Cancel button or the window's close box,
        ''' asks for confirmation. Confirming returns Cancel; declining cancels the close and
        ''' reactivates the form.
        ''' </summary>
        Private Sub FLDAPImportSelectRecord_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            If Me.DialogResult <> Windows.Forms.DialogResult.Yes And _
               Me.DialogResult <> Windows.Forms.DialogResult.No Then
                If MessageUtl.Question(Me, Me.myGetResource(1)) = Windows.Forms.DialogResult.Yes Then
                    e.Cancel = False
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Else
                    e.Cancel = True
                    Me.Activate()
                End If
            End If
        End Sub
        ''' <summary>
        ''' Activated also fires after the close prompt is declined, so the flag stops the list from
        ''' being rebuilt and the marks from being lost.
        ''' </summary>
        Private Sub FLDAPImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
            If Me.myActivate = False Then
                mySetting()
                Me.myActivate = True
            End If
        End Sub
#End Region

        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' Opens help from the namespace set in myInit, using the keyword the help provider
            ' holds for this form.
            Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))        'CHG 2007.09.07
        End Sub
    End Class

End Namespace
