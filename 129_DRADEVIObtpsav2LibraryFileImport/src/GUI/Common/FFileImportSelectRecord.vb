' Shows the records of an import file in a list so the user can mark which ones to import, then
' adds the marked rows as device data objects to the Result of the shared CFileImportData. For
' binary files the rows come from the device collections, and each item's Tag keeps the source
' object. For CSV files each row is built from the mapped CsvData columns and is kept only when a
' key column is non-empty. Column 0 of each row holds a marker text, which the selection handlers,
' the button enabling and the import step all read. The list is built on the first Activated
' event, and the dialog ends with Yes (import), No (back) or Cancel after confirmation.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.GUI.Base
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.GUI.Common
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant


Namespace GUI.Common
''' <summary>
''' One page of the import dialog sequence: its title shows its position after the forms already in
''' Forms, and it reports the user's choice to the caller through DialogResult.
''' </summary>
Friend Class FFileImportSelectRecord
    Inherits DRADEVIO.bt.psa.v2.Library.FileImportLibV23.GUI.Base.FDialog

    ''' <summary>
    ''' Shared import state: the request options, the parsed file and item mapping, and the Result
    ''' collections that importDataSetting fills.
    ''' </summary>
    Private myFileImportData As CFileImportData

    ''' <summary>
    ''' Snapshot built by setListViewSelected: row 0 holds each list item's marker text and row 1
    ''' its column 1 key text, one column per list item.
    ''' </summary>
    Private mySelectAndKeys(,) As String
    ''' <summary>
    ''' Set only after the first Activated event has run mySetting, so later activations neither
    ''' rebuild the list nor reset the user's marks.
    ''' </summary>
    Private myActivate As Boolean ' <=== 初回表示を識別するフラグの追加

    ''' <summary>
    ''' One flag per list column; True means the next click on that column sorts it descending.
    ''' </summary>
    Private mySortAscending() As Boolean
    ''' <summary>
    ''' Marker texts written into column 0, loaded from resources in mySetting. UNSELECT is the
    ''' empty string, so rows added with "" start out unselected.
    ''' </summary>
    Private SELECTED_TEXT_SELECT As String
    Private SELECTED_TEXT_UNSELECT As String
    Private SELECTED_TEXT_DUP_IN As String
    Private SELECTED_TEXT_DUP_ME As String

    ''' <summary>
    ''' The data is stored before myInit runs, because myInit reads the request, the help path and
    ''' the form count from it.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As CFileImportData)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData
        myInit()
    End Sub

    Private Sub myInit()
        myFormResourceSetting(ToolTip1)
        ' The page number is the count of earlier forms plus one. For example, two forms already
        ' in Forms and FormMaxPage 4 give "3/4", which is placed into resource 15.
        Me.Text = String.Format(myGetResource(15), (myFileImportData.Forms.Count + 1) & "/" & myFileImportData.AppSetting.FormMaxPage)

        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
        myContextMenuResourceSetting(mnuSelect, "mnuSelect")
        ' Back is offered only when an earlier form exists to return to.
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0
    End Sub

    ''' <summary>
    ''' Runs once, from the first Activated event. The marker texts must be loaded before
    ''' setListViewItem, because that method writes SELECTED_TEXT_DUP_IN, and the sort array can
    ''' only be sized after the columns exist.
    ''' </summary>
    Private Sub mySetting()
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        SELECTED_TEXT_SELECT = myGetResource(1)
        SELECTED_TEXT_UNSELECT = ""
        SELECTED_TEXT_DUP_IN = myGetResource(3)
        SELECTED_TEXT_DUP_ME = myGetResource(4)

        initListView()
        setListViewItem()

        ' ReDim leaves every flag False, so the first click on any column sorts it ascending.
        ReDim mySortAscending(lstData.Columns.Count - 1)
        btnImport_Acs.Enabled = False

        ' With item 0 preselected, this enables Select but not Unselect, since the row starts with
        ' the empty marker.
        setSelectEnabled()

        ' For non-abbreviation imports, column 1 is treated as already ascending, so the first
        ' click on it sorts descending.
        If Not myFileImportData.Request.ImportItem = EImportItem.ABBR Then
            mySortAscending(1) = True
        End If

        ' The auto-change options apply only to abbreviation imports from non-binary files, and
        ' only when the request allows AutoChange.
        If myFileImportData.Request.AbbrRequestItems.AutoChange And _
           myFileImportData.Request.ImportItem = EImportItem.ABBR AndAlso _
           myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then
            grpAutoChange.Visible = True

            ' In FAX send mode the email option is hidden, the fax option moves up into its place,
            ' and the group shrinks by one checkbox height and moves down by the same amount, so
            ' its bottom edge stays put. With a height of 20, top 100 and height 80 become top 120
            ' and height 60, and the bottom stays at 180.
            If myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                chkAutoChangeEmailExtraction_Acs.Visible = False
                chkAutoChangeFaxCut_Acs.Top = chkAutoChangeFaxCut_Acs.Top - chkAutoChangeEmailExtraction_Acs.Height
                grpAutoChange.Height = grpAutoChange.Height - chkAutoChangeEmailExtraction_Acs.Height
                grpAutoChange.Top = grpAutoChange.Top + chkAutoChangeEmailExtraction_Acs.Height
            Else
                ' In any other send mode the fax option is hidden instead, and the group is shrunk
                ' and shifted the same way.
                chkAutoChangeFaxCut_Acs.Visible = False
                grpAutoChange.Height = grpAutoChange.Height - chkAutoChangeFaxCut_Acs.Height
                grpAutoChange.Top = grpAutoChange.Top + chkAutoChangeFaxCut_Acs.Height
            End If
        End If

        Me.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clear removes the columns as well as the items, so setListViewItem always starts from an
    ''' empty header.
    ''' </summary>
    Private Sub initListView()
        With lstData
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
    ''' Builds the columns and rows for the current file class and import kind. It then marks rows
    ''' whose key is already in the request's KeyList, preselects the first row and shows the row
    ''' count.
    ''' </summary>
    Private Sub setListViewItem()
        Dim objAbbr As DataObjectV23.Device.Address.CAbbr
        Dim objTrackInfo As DataObjectV23.Device.UserAuth.CTrackInfo
        Dim objUserInfo As DataObjectV23.Device.UserAuth.CUserInfo

        Dim intColCount As Integer
        Dim strItems() As String

        Dim i As Integer
        Dim j As Integer
        Dim val As Integer
        Dim blnTerget As Boolean

        Dim ii As Integer
        Dim jj As Integer

        With lstData
            .BeginUpdate()

            ' Binary files get fixed columns: a 50-wide marker column followed by the fields for
            ' the import kind. Each row starts with the empty (unselected) marker.
            If myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then
                .Columns.Add(myGetResource(5), 50, HorizontalAlignment.Left)
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .Columns.Add(myGetResource(6), 110, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(7), 100, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(8), 150, HorizontalAlignment.Left)
                    Case EImportItem.TRACK
                        If Not myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                            .Columns.Add(myGetResource(9), 350, HorizontalAlignment.Left)
                        Else
                            .Columns.Add(myGetResource(10), 150, HorizontalAlignment.Left)
                            .Columns.Add(myGetResource(11), 150, HorizontalAlignment.Left)
                        End If
                    Case EImportItem.USER
                        .Columns.Add(myGetResource(12), 120, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(13), 200, HorizontalAlignment.Left)
                End Select

                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        ' Only abbreviations whose SendMode matches one of the listed strings and
                        ' is enabled in SendModeOptions become rows. Any other SendMode string
                        ' adds nothing.
                        For Each objAbbr In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Address.AbbrCollection

                            Select Case objAbbr.SendConfiguration.AddressInfo.SendMode
                                Case "Email"
                                    If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email Then
                                        Continue For
                                    End If

                                    ' Each row holds the marker, name, localized mode label and
                                    ' mode-specific address, with the CAbbr in Tag so that
                                    ' importDataSetting can add it unchanged.
                                    .Items.Add("")
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                    .Items(.Items.Count - 1).SubItems.Add(myGetResource(19))
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)

                                    .Items(.Items.Count - 1).Tag = objAbbr
                                Case "Fax"
                                    If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax Then
                                        Continue For
                                    End If
                                    .Items.Add("")
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                    .Items(.Items.Count - 1).SubItems.Add(myGetResource(20))
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)

                                    .Items(.Items.Count - 1).Tag = objAbbr
                                Case "Ifax"
                                    If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                        Continue For
                                    End If
                                    .Items.Add("")
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                    .Items(.Items.Count - 1).SubItems.Add(myGetResource(21))
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)

                                    .Items(.Items.Count - 1).Tag = objAbbr
                                Case "Smb"
                                    If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb Then
                                        Continue For
                                    End If
                                    .Items.Add("")
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                    .Items(.Items.Count - 1).SubItems.Add(myGetResource(22))
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.SmbMode.Host)

                                    .Items(.Items.Count - 1).Tag = objAbbr
                                Case "Ftp"
                                    If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp Then
                                        Continue For
                                    End If
                                    .Items.Add("")
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                    .Items(.Items.Count - 1).SubItems.Add(myGetResource(23))
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FtpServerMode.User)

                                    .Items(.Items.Count - 1).Tag = objAbbr
                                Case "IPAddressFax"
                                    If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax Then
                                        Continue For
                                    End If
                                    .Items.Add("")
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                    .Items(.Items.Count - 1).SubItems.Add(myGetResource(24))
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)

                                    .Items(.Items.Count - 1).Tag = objAbbr
                                Case "SipFax"
                                    If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax Then
                                        Continue For
                                    End If
                                    .Items.Add("")
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                    .Items(.Items.Count - 1).SubItems.Add(myGetResource(25))
                                    .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)

                                    .Items(.Items.Count - 1).Tag = objAbbr
                            End Select
                        Next objAbbr

                    Case EImportItem.TRACK
                        ' Track rows show the name, or the password and info when
                        ' TrackTypePassword is set, matching the columns added above.
                        For Each objTrackInfo In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.TrackCollection
                            .Items.Add("")
                            If Not myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                                .Items(.Items.Count - 1).SubItems.Add(objTrackInfo.TrackSetting.TrackName)
                            Else
                                .Items(.Items.Count - 1).SubItems.Add(objTrackInfo.TrackSetting.TrackPassword)
                                .Items(.Items.Count - 1).SubItems.Add(objTrackInfo.TrackSetting.TrackInfo)
                            End If

                            .Items(.Items.Count - 1).Tag = objTrackInfo
                        Next objTrackInfo

                    Case EImportItem.USER
                        For Each objUserInfo In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.UserCollection
                            .Items.Add("")
                            .Items(.Items.Count - 1).SubItems.Add(objUserInfo.AuthUserSetting.UserName)
                            .Items(.Items.Count - 1).SubItems.Add(objUserInfo.AuthUserSetting.Address)

                            .Items(.Items.Count - 1).Tag = objUserInfo
                        Next objUserInfo
                End Select
            Else
                ' CSV files get one column per ItemSetting entry mapped to a file column (Column >
                ' -1), in ItemSetting order.
                .Columns.Add(myGetResource(5), 80, HorizontalAlignment.Left)

                intColCount = 0
                For i = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    If myFileImportData.SettingData.ItemSetting(i).Column > -1 Then
                        .Columns.Add(myFileImportData.SettingData.ItemSetting(i).Name, 80, HorizontalAlignment.Left)
                        intColCount = intColCount + 1
                    End If
                Next i

                ' Index 0 is never assigned, so it stays empty and becomes the unselected marker;
                ' indexes 1..intColCount take the mapped values.
                ReDim strItems(intColCount)
                ' CsvData is indexed (column, row), so this walks the rows from
                ' HeaderStartRowSetting to the last row.
                For val = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    blnTerget = False
                    j = 0

                    For i = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                        If myFileImportData.SettingData.ItemSetting(i).Column > -1 Then
                            ' For example, mappings with Column 2, -1 and 0 give strItems(1) =
                            ' CsvData(2, row) and strItems(2) = CsvData(0, row). The unmapped
                            ' entry only skips the count.
                            strItems(j + 1) = myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(i).Column, val)

                            If strItems(j + 1) <> "" And IsKeyItem(i) Then blnTerget = True

                            j = j + 1
                        End If
                    Next i

                    ' A row is listed only when at least one key item, as decided by IsKeyItem,
                    ' has a non-empty value. Rows without any key are dropped.
                    If blnTerget Then .Items.Add(New ListViewItem(strItems))
                Next val
            End If


            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If

            With myFileImportData.Request
                ' Rows whose column 1 text equals a key in the request's KeyList get the DUP_IN
                ' marker. setListViewSelected and setSelectEnabled then leave those rows out of
                ' selecting.
                If .ImportItem = EImportItem.TRACK And Not (.TrackRequestItems.KeyList Is Nothing) Then
                    For ii = 0 To lstData.Items.Count - 1
                        For jj = 0 To .TrackRequestItems.KeyList.Count - 1
                            If lstData.Items(ii).SubItems(1).Text = CStr(.TrackRequestItems.KeyList(jj)) Then
                                lstData.Items(ii).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next jj
                    Next ii
                End If

                If .ImportItem = EImportItem.USER And Not (.UserRequestItems.KeyList Is Nothing) Then
                    For ii = 0 To lstData.Items.Count - 1
                        For jj = 0 To .UserRequestItems.KeyList.Count - 1
                            If lstData.Items(ii).SubItems(1).Text = CStr(.UserRequestItems.KeyList(jj)) Then
                                lstData.Items(ii).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next jj
                    Next ii
                End If
            End With

            ' A width of -2 makes the ListView size each CSV column to its header text.
            If Not myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then
                For val = 0 To .Columns.Count - 1
                    .Columns(val).Width = -2
                Next
            End If

            .EndUpdate()
            ' The first row is selected again after EndUpdate, so the highlight shows once the
            ' list repaints.
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If
            btnSelect_Acs.Focus()
            .Focus()
            ' Shows the number of rows listed, after duplicates were marked but before any
            ' selection.
            lblListCount_No.Text = .Items.Count.ToString
        End With
    End Sub

    ''' <summary>
    ''' Reports whether the ItemSetting entry at intCol is a key field for the current import kind:
    ''' email, fax or ifax for abbreviations, track name or password (depending on
    ''' TrackTypePassword) for tracks, and user name for users.
    ''' </summary>
    Private Function IsKeyItem(ByVal intCol As Integer) As Boolean
        With myFileImportData
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    Select Case .SettingData.ItemSetting(intCol).Items
                        Case FFixed.EItems.ABBR_EMAIL, FFixed.EItems.ABBR_FAX, FFixed.EItems.ABBR_IFAX
                            Return True
                    End Select
                Case EImportItem.TRACK
                    If Not .Request.TrackRequestItems.TrackTypePassword Then
                        If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.TRACK_NAME Then
                            Return True
                        End If
                    Else
                        If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.TRACK_PASSWORD Then
                            Return True
                        End If
                    End If
                Case EImportItem.USER
                    If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.USER_NAME Then
                        Return True
                    End If
            End Select
        End With

        Return False
    End Function

    ''' <summary>
    ''' Toggles the clicked column between ascending and descending and resets every other column's
    ''' flag. For example, clicking column 2 twice sorts it ascending and then descending. Clicking
    ''' column 3 next sorts column 3 ascending, and column 2 will start ascending again.
    ''' </summary>
    Private Sub lstData_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick
        Dim i As Integer
        Try
            Cursor.Current = Cursors.WaitCursor

            For i = 0 To lstData.Columns.Count - 1
                If i = e.Column Then
                    If Not mySortAscending(i) Then
                        lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(i) = True
                    Else
                        lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(i) = False
                    End If
                Else
                    mySortAscending(i) = False
                End If
            Next

            lstData.Sort()

            Cursor.Current = Cursors.Default
        Catch exp As Exception
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        ' The first highlighted row decides the action: an empty marker selects all highlighted
        ' rows, and any other marker unselects them.
        setListViewSelected(lstData.Items(lstData.SelectedIndices(0)).Text = "")
    End Sub

    Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        setListViewSelected(True)
        lstData.Focus()
    End Sub

    Private Sub btnUnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click
        setListViewSelected(False)
        lstData.Focus()
    End Sub

    Private Sub mnuSelect_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_Select.Click
        setListViewSelected(True)
    End Sub

    Private Sub mnuSelect_UnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_UnSelect.Click
        setListViewSelected(False)
    End Sub

    ''' <summary>
    ''' Sets the marker on every highlighted row, re-detects duplicate keys among the marked rows
    ''' for non-abbreviation imports, and then refreshes the selected count, the Import button and
    ''' the Select/Unselect state.
    ''' </summary>
    Private Sub setListViewSelected(ByVal blnSelect As Boolean)
        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        Dim i As Integer
        Dim j As Integer
        Dim lvItem As ListViewItem
        Dim intCount As Integer

        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer

        Cursor.Current = Cursors.WaitCursor

        For i = 0 To lstData.SelectedIndices.Count - 1
            lvItem = lstData.Items(lstData.SelectedIndices.Item(i))
            ' Rows whose key already exists on the device keep DUP_IN and can never be marked.
            If lvItem.Text <> SELECTED_TEXT_DUP_IN Then
                If blnSelect Then
                    lvItem.Text = SELECTED_TEXT_SELECT
                Else
                    lvItem.Text = SELECTED_TEXT_UNSELECT
                End If
            End If
            lvItem = Nothing
        Next i

        ' Duplicate detection is done from scratch each time. Every DUP_ME row first becomes
        ' SELECT again, so a pair that is no longer duplicated returns to plain selected.
        If Not myFileImportData.Request.ImportItem = EImportItem.ABBR Then
            For j = 0 To lstData.Items.Count - 1
                lvItem = lstData.Items(j)
                If lvItem.Text = SELECTED_TEXT_DUP_ME Then
                    lvItem.Text = SELECTED_TEXT_SELECT
                End If
                lvItem = Nothing
            Next j

            ' Working on this array keeps the pairwise loop below from reading list items while
            ' their markers are being changed. At least one row exists here, because the method
            ' exits early when nothing is highlighted.
            ReDim mySelectAndKeys(1, lstData.Items.Count - 1)
            For ii = 0 To lstData.Items.Count - 1
                mySelectAndKeys(0, ii) = lstData.Items(ii).SubItems(0).Text
                mySelectAndKeys(1, ii) = lstData.Items(ii).SubItems(1).Text
            Next ii

            ' Any two marked rows with the same column 1 key both become DUP_ME. For example,
            ' selected rows A(x), B(y) and C(x) turn A and C into DUP_ME, while B stays SELECT.
            ' Because DUP_ME still counts as a match, a third x row is caught in the same pass.
            For jj = 0 To lstData.Items.Count - 1
                If mySelectAndKeys(0, jj) = SELECTED_TEXT_SELECT Then
                    For kk = jj + 1 To lstData.Items.Count - 1
                        If (mySelectAndKeys(0, kk) = SELECTED_TEXT_SELECT Or _
                            mySelectAndKeys(0, kk) = SELECTED_TEXT_DUP_ME) AndAlso mySelectAndKeys(1, jj) = mySelectAndKeys(1, kk) Then
                            mySelectAndKeys(0, jj) = SELECTED_TEXT_DUP_ME
                            mySelectAndKeys(0, kk) = SELECTED_TEXT_DUP_ME

                            lstData.Items(jj).Text = SELECTED_TEXT_DUP_ME
                            lstData.Items(kk).Text = SELECTED_TEXT_DUP_ME
                        End If
                    Next kk
                End If
            Next jj
        End If

        '選択された件数を表示 ------------
        For i = 0 To lstData.Items.Count - 1
            ' Only plain SELECT rows are counted, so duplicates are neither imported nor counted
            ' against the limit in chkImport.
            If lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                intCount = intCount + 1
            End If
        Next i

        lblSelectCount_No.Text = intCount.ToString
        ' ---------------------------------

        btnImport_Acs.Enabled = intCount > 0
        setSelectEnabled()
    End Sub

    ''' <summary>
    ''' Select is enabled when any highlighted row is unselected, and Unselect when any is selected
    ''' or a duplicate among the marked rows. A DUP_IN row enables neither, and no highlight
    ''' disables all four controls.
    ''' </summary>
    Private Sub setSelectEnabled()
        If lstData.SelectedIndices.Count < 1 Then
            btnSelect_Acs.Enabled = False
            btnUnSelect_Acs.Enabled = False
            mnuSelect_Select.Enabled = False
            mnuSelect_UnSelect.Enabled = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim i As Integer
        Dim blnSelect As Boolean
        Dim blnUnSelect As Boolean
        With lstData
            For i = 0 To .SelectedIndices.Count - 1
                With .SelectedItems(i)
                    If Not blnSelect AndAlso _
                       .Text = SELECTED_TEXT_UNSELECT Then
                        blnSelect = True
                    End If

                    If Not blnUnSelect AndAlso _
                       (.Text = SELECTED_TEXT_SELECT Or .Text = SELECTED_TEXT_DUP_ME) Then
                        blnUnSelect = True
                    End If
                End With

            Next i
        End With

        btnSelect_Acs.Enabled = blnSelect
        btnUnSelect_Acs.Enabled = blnUnSelect

        mnuSelect_Select.Enabled = blnSelect
        mnuSelect_UnSelect.Enabled = blnUnSelect

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
        Dim p As Point

        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        With e
            Select Case .KeyCode

                ' The menu key opens the context menu 10 pixels inside the first highlighted row,
                ' kept inside the list. For example, a row at Y 300 in a list 200 high gives Y
                ' 310, which is cut to 180. The lower limit of 20 is applied last, so it wins in a
                ' list shorter than 40.
                Case Keys.Apps
                    p.X = lstData.Items(lstData.SelectedIndices(0)).Bounds.X + 10
                    p.Y = lstData.Items(lstData.SelectedIndices(0)).Bounds.Y + 10

                    If p.Y > lstData.Size.Height - 20 Then p.Y = lstData.Size.Height - 20
                    If p.X < 0 Then p.X = 0
                    If p.Y < 20 Then p.Y = 20

                    mnuSelect.Show(lstData, p)
            End Select
        End With

    End Sub

    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp

        Dim p As Point

        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        ' A right click opens the same menu 10 pixels from the pointer, after the button state has
        ' been refreshed for the new highlight.
        If e.Button = MouseButtons.Right Then
            p.X = e.X + 10
            p.Y = e.Y + 10
            mnuSelect.Show(lstData, p)
        End If
    End Sub

    ''' <summary>
    ''' Adds every SELECT row to the Result collection for the import kind and, for abbreviations,
    ''' copies the auto-change choices. DUP_ME and DUP_IN rows are skipped.
    ''' </summary>
    Private Sub importDataSetting()

        Dim l As Integer

        '2008.10.15 -----
        Dim blnSetData As Boolean
        Dim objAbbr As DataObjectV23.Device.Address.CAbbr
        Dim objTrackInfo As DataObjectV23.Device.UserAuth.CTrackInfo
        Dim objUserInfo As DataObjectV23.Device.UserAuth.CUserInfo

        Dim n As Integer
        Dim o As Integer
        Dim p As Integer
        Dim q As Integer

        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim ll As Integer

        With myFileImportData
            ' Binary rows reuse the objects stored in Tag by setListViewItem.
            If .SettingData.FileData.FileClass = EFileClass.BIN Then
                'CSV以外

                Select Case .Request.ImportItem
                    Case EImportItem.ABBR
                        For ii = 0 To lstData.Items.Count - 1
                            If lstData.Items(ii).Text = SELECTED_TEXT_SELECT Then
                                .Result.DataObjectV23.DeviceData.Address.AbbrCollection.Add(CType(lstData.Items(ii).Tag, DataObjectV23.Device.Address.CAbbr))
                            End If
                        Next ii

                    Case EImportItem.TRACK
                        For jj = 0 To lstData.Items.Count - 1
                            If lstData.Items(jj).Text = SELECTED_TEXT_SELECT Then
                                .Result.DataObjectV23.DeviceData.Authentication.TrackCollection.Add(CType(lstData.Items(jj).Tag, DataObjectV23.Device.UserAuth.CTrackInfo))
                            End If
                        Next jj

                    Case EImportItem.USER
                        For kk = 0 To lstData.Items.Count - 1
                            If lstData.Items(kk).Text = SELECTED_TEXT_SELECT Then
                                .Result.DataObjectV23.DeviceData.Authentication.UserCollection.Add(CType(lstData.Items(kk).Tag, DataObjectV23.Device.UserAuth.CUserInfo))
                            End If
                        Next kk

                End Select
            Else
                ' CSV rows build new objects. Each field is read from the subitem at ItemSetting
                ' index plus one.
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR
                        For ll = 0 To lstData.Items.Count - 1
                            If lstData.Items(ll).Text = SELECTED_TEXT_SELECT Then
                                objAbbr = New DataObjectV23.Device.Address.CAbbr
                                blnSetData = False

                                For n = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    Select Case .SettingData.ItemSetting(n).Items
                                        Case FFixed.EItems.ABBR_NAME
                                            blnSetData = True
                                            objAbbr.Name = lstData.Items(ll).SubItems(n + 1).Text
                                            ' The search key is derived from the name through
                                            ' CommonUtl.GetSearchKey, using the request's IsJapan
                                            ' setting.
                                            objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, objAbbr.Name, .Request.CommonSetting.IsJapan)
                                        Case FFixed.EItems.ABBR_EMAIL
                                            ' Each matching address field overwrites SendMode, so
                                            ' when several address fields are mapped, the last one
                                            ' in ItemSetting order sets the mode.
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Email"
                                            objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = lstData.Items(ll).SubItems(n + 1).Text
                                        Case FFixed.EItems.ABBR_FAX
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Fax"
                                            objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = lstData.Items(ll).SubItems(n + 1).Text
                                        Case FFixed.EItems.ABBR_IFAX
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Ifax"
                                            objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo = lstData.Items(ll).SubItems(n + 1).Text
                                    End Select
                                Next n
                                ' Without a name field, the search key is still generated, from an
                                ' empty name.
                                If Not blnSetData Then
                                    objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, "", .Request.CommonSetting.IsJapan)
                                End If
                                ' Each object built from CSV is flagged Modified before being
                                ' added to the result.
                                objAbbr.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                                .Result.DataObjectV23.DeviceData.Address.AbbrCollection.Add(objAbbr)
                            End If
                        Next ll

                    Case EImportItem.TRACK
                        For o = 0 To lstData.Items.Count - 1
                            If lstData.Items(o).Text = SELECTED_TEXT_SELECT Then
                                objTrackInfo = New DataObjectV23.Device.UserAuth.CTrackInfo
                                For p = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    Select Case .SettingData.ItemSetting(p).Items
                                        Case FFixed.EItems.TRACK_NAME
                                            objTrackInfo.TrackSetting.TrackName = lstData.Items(o).SubItems(p + 1).Text
                                        Case FFixed.EItems.TRACK_PASSWORD
                                            objTrackInfo.TrackSetting.TrackPassword = lstData.Items(o).SubItems(p + 1).Text
                                        Case FFixed.EItems.TRACK_INFO
                                            objTrackInfo.TrackSetting.TrackInfo = lstData.Items(o).SubItems(p + 1).Text
                                    End Select
                                Next p
                                objTrackInfo.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                                .Result.DataObjectV23.DeviceData.Authentication.TrackCollection.Add(objTrackInfo)
                            End If

                        Next o

                    Case EImportItem.USER
                        For q = 0 To lstData.Items.Count - 1
                            If lstData.Items(q).Text = SELECTED_TEXT_SELECT Then
                                objUserInfo = New DataObjectV23.Device.UserAuth.CUserInfo
                                For l = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    Select Case .SettingData.ItemSetting(l).Items
                                        Case FFixed.EItems.USER_NAME
                                            objUserInfo.AuthUserSetting.UserName = lstData.Items(q).SubItems(l + 1).Text
                                        Case FFixed.EItems.USER_PASSWORD
                                            objUserInfo.AuthUserSetting.Password = lstData.Items(q).SubItems(l + 1).Text
                                        Case FFixed.EItems.USER_EMAIL
                                            objUserInfo.AuthUserSetting.Address = lstData.Items(q).SubItems(l + 1).Text
                                        Case FFixed.EItems.USER_TRACK
                                            objUserInfo.AuthUserSetting.TrackName = lstData.Items(q).SubItems(l + 1).Text
                                    End Select
                                Next l

                                objUserInfo.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                                .Result.DataObjectV23.DeviceData.Authentication.UserCollection.Add(objUserInfo)
                            End If

                        Next q
                End Select
            End If

            ' The checkbox values are copied even when the group or a checkbox is hidden, in which
            ' case its initial Checked value is used.
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    .Result.AbbrAutoChange.NameMaxLength = chkAutoChangeNameMaxLength_Acs.Checked
                    .Result.AbbrAutoChange.EmailExtraction = chkAutoChangeEmailExtraction_Acs.Checked
                    .Result.AbbrAutoChange.FaxCut = chkAutoChangeFaxCut_Acs.Checked
            End Select
            '---------------------
        End With

    End Sub

    ''' <summary>
    ''' A failed limit check sets DialogResult to None so the dialog stays open; success sets Yes,
    ''' which closes it without the cancel prompt in Closing.
    ''' </summary>
    Private Sub btnImport_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        If chkImport() = False Then
            Cursor.Current = Cursors.Default
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If

        Call importDataSetting()

        Me.DialogResult = DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Compares the selected count with the request's limit and warns with the allowed maximum when
    ''' it is exceeded. The label always holds a number here, because Import is enabled only by
    ''' setListViewSelected, which also writes it. For example, a limit of 100 and 101 selected rows
    ''' fails.
    ''' </summary>
    Private Function chkImport() As Boolean

        With myFileImportData

            Select Case .Request.ImportLimitSetting.Limit
                Case ELimit.LIST_SELECT
                    ' When ImportStartRow is set, ListStartRowCount is the limit instead of
                    ' ListSelectRowCount.
                    If .SettingData.ImportStartRow Then
                        If .Request.ImportLimitSetting.ListStartRowCount < CInt(lblSelectCount_No.Text) Then
                            MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.ListStartRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    Else
                        If .Request.ImportLimitSetting.ListSelectRowCount < CInt(lblSelectCount_No.Text) Then
                            MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.ListSelectRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    End If
                Case ELimit.LIMIT_YES
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(lblSelectCount_No.Text) Then
                        MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.LimitMaxRowCount))
                        lstData.Focus()
                        Return False
                    End If
                Case ELimit.LIMIT_NO

            End Select
        End With

        Return True
    End Function

    ''' <summary>
    ''' DialogResult No closes the dialog and tells the caller to go back. The window position is
    ''' saved in AppSetting so the previous page can reuse it.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        '-v23_0 2008.5.14 「前へ」とOKボタン連打時、例外発生の対策
        Me.DialogResult = DialogResult.No
        '-v23_0 End
        myFileImportData.AppSetting.Point = Me.Location
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any close other than Import (Yes) or Back (No), such as the Cancel button or the window's
    ''' close box, asks for confirmation. Declining cancels the close and reactivates the form.
    ''' </summary>
    Private Sub FFileImportSelectRecord_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.DialogResult <> DialogResult.Yes And _
           Me.DialogResult <> DialogResult.No Then

            If MessageUtl.Question(Me, myGetResource(17)) = DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = DialogResult.Cancel

            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list is built on first activation, so the form is already visible while the wait cursor
    ''' shows.
    ''' </summary>
    Private Sub FFileImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not myActivate Then
            mySetting()
            myActivate = True
        End If
    End Sub

    '------------
    ' Help
    '------------
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file set in myInit, at the keyword the HelpProvider holds for this form.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
