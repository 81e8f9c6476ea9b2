' Lets the user map the columns of parsed CSV or text data onto the fields to be imported, as one
' page of a multi-page import wizard. On first activation it fills three list views in order.
' lstItems holds the import fields, each tagged with a CItemSetting whose Column starts at -1.
' lstData previews the data rows. lstColumns has one row per data column and shows which fields
' are assigned to it. The Set and Release buttons change the tagged Column values and redraw
' lstColumns, and nextButtonSetting then re-evaluates the Next button. Next checks that the key
' columns hold data, writes the mappings into the shared CFileImportData and closes with Yes; Back
' clears them and closes with No.
Imports System.ComponentModel

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Utility


Namespace GUI.CsvText

    ''' <summary>
    ''' Sets DialogResult to Yes from Next, No from Back, or Cancel after a confirmed close, so the
    ''' caller can tell which way the wizard should move.
    ''' </summary>
    Friend Class FCsvTextItemSetting
        Inherits Base.FDialog

        '----------------------------------------------------------------
        ' メンバー変数宣言
        '----------------------------------------------------------------
        Private myFileImportData As CFileImportData
        ''' <summary>
        ''' Guards the one-time list setup in the Activated handler, so that regaining focus does
        ''' not rebuild the lists and discard the mappings.
        ''' </summary>
        Private myActivate As Boolean
        ''' <summary>
        ''' Display name of each data column, indexed by the column number (the first dimension of
        ''' CsvData); filled by setListViewItem and read by initListColumns.
        ''' </summary>
        Private myListColumnNames As String()

        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New(ByVal objFileImportData As CFileImportData)
            MyBase.New()

            '-- この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()


            ' Must be stored before myInit runs, because myInit reads the request, the form count
            ' and the help path from it.
            Me.myFileImportData = objFileImportData
            ' The title shows the page as "current/max": with two forms already in Forms, the
            ' current page is 3, giving "3/" followed by FormMaxPage.
            myInit()

        End Sub

        '----------------------------------------------------------------
        ' 初期設定処理
        '----------------------------------------------------------------
        Private Sub myInit()

            'Form表示文字設定
            Me.myFormResourceSetting(Me.ToolTip1)

            ' Form表示文字設定
            Me.Text = String.Format(Me.myGetResource(17), CStr(Me.myFileImportData.Forms.Count + 1) & "/" & CStr(Me.myFileImportData.AppSetting.FormMaxPage))

            'オンラインヘルプファイルパス設定
            Me.HelpProvider1.HelpNamespace = Me.myFileImportData.Request.CommonSetting.HelpPath


        End Sub

        '----------------------------------------------------------------
        ' 開始処理
        '----------------------------------------------------------------
        Private Sub mySetting()

            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()

            ' Next starts disabled and is re-evaluated only after all lists are built, so it
            ' cannot be clicked against half-built lists.
            Me.btnNext_Acs.Enabled = False

            ' Import fields come first, because initListColumns writes restored mappings into the
            ' CItemSetting tags of lstItems.
            Me.initListItems()

            Me.initListView()

            ' Must run before initListColumns, because it sizes and fills myListColumnNames, which
            ' initListColumns reads.
            Me.setListViewItem()

            Me.initListColumns()

            ' The first evaluation takes into account any mappings restored from an earlier visit
            ' to this page.
            Me.nextButtonSetting()

            Me.Refresh()
            Cursor.Current = Cursors.Default

        End Sub

        '----------------------------------------------------------------
        ' インポート項目設定内容一覧 初期化処理
        '----------------------------------------------------------------
        Private Sub initListColumns()

            Dim cnt As Integer

            ' Builds one row per data column, with the column name and a second cell listing the
            ' fields assigned to it.
            With Me.lstColumns

                .Clear()
                .View = View.Details
                .GridLines = True
                .MultiSelect = False
                .FullRowSelect = True
                With .Columns
                    .Add(Me.myGetResource(1), 123, HorizontalAlignment.Left)
                    .Add(Me.myGetResource(2), 124, HorizontalAlignment.Left)
                End With
                .HideSelection = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .BackColor = Me.btnBack_Acs.BackColor

                ' Every row gets an empty second cell, so SubItems(1) exists for the restore step
                ' below and for btnSet/btnReSet.
                For cnt = 0 To Me.myListColumnNames.GetUpperBound(0)
                    With .Items
                        .Add(Me.myListColumnNames(cnt))
                        .Item(cnt).SubItems.Add("")
                        .Item(cnt).BackColor = System.Drawing.Color.White
                    End With

                Next

                ' Restores mappings saved when Next was pressed earlier. ItemSetting is Nothing on
                ' a first visit and after Back.
                If (Me.myFileImportData.SettingData.ItemSetting Is Nothing) = False Then

                    For i As Integer = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)

                        ' Only assigned entries are saved, so Column is a valid data column index
                        ' here; -1 means unassigned.
                        If (Me.myFileImportData.SettingData.ItemSetting(i).Column > -1) Then
                            ' Several fields may share one column; their names are joined with "
                            ' ,", e.g. "Name ,E-mail".
                            If (.Items(Me.myFileImportData.SettingData.ItemSetting(i).Column).SubItems(1).Text = "") Then
                                .Items(Me.myFileImportData.SettingData.ItemSetting(i).Column).SubItems(1).Text _
                                 = Me.myFileImportData.SettingData.ItemSetting(i).Name

                            Else
                                .Items(Me.myFileImportData.SettingData.ItemSetting(i).Column).SubItems(1).Text _
                                 += " ," & Me.myFileImportData.SettingData.ItemSetting(i).Name

                            End If
                            ' The saved Column is copied onto the lstItems field with the same
                            ' Items value, because that tag is what btnSet, nextButtonSetting and
                            ' Next read.
                            For j As Integer = 0 To Me.lstItems.Items.Count - 1
                                If (CType(Me.lstItems.Items(j).Tag, CItemSetting).Items = Me.myFileImportData.SettingData.ItemSetting(i).Items) Then
                                    CType(Me.lstItems.Items(j).Tag, CItemSetting).Column = Me.myFileImportData.SettingData.ItemSetting(i).Column

                                End If
                            Next

                        End If

                    Next

                End If

                ' Preselects the first data column so that Set can be used immediately together
                ' with the preselected first field.
                .Items(0).Selected = True

            End With

        End Sub

        '----------------------------------------------------------------
        ' データ一覧 初期化処理
        '----------------------------------------------------------------
        Private Sub initListView()

            With Me.lstData

                ' Clear removes both the columns and the items, so a rebuild starts with no
                ' leftover headers from an earlier column count.
                .BeginUpdate()
                .Items.Clear()
                .Clear()

                .View = View.Details
                .MultiSelect = False
                .FullRowSelect = False
                .GridLines = True

                .AllowColumnReorder = False
                .HideSelection = False
                .HoverSelection = False

                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EndUpdate()

            End With

        End Sub

        '----------------------------------------------------------------
        ' データ一覧 設定処理
        '----------------------------------------------------------------
        Private Sub setListViewItem()
            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()

            With Me.lstData

                .BeginUpdate()

                ' CsvData is indexed as (column, row), so the upper bound of dimension 0 is the
                ' last column index. The array gets one name per column.
                ReDim Me.myListColumnNames(Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))
                ' A HeaderStartRowSetting of 0 means there is no header row, so names are numbered
                ' from a resource format with the 1-based column number.
                If Me.myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting = 0 Then

                    For i As Integer = 0 To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)

                        Me.myListColumnNames(i) = String.Format(Me.myGetResource(3), (i + 1).ToString)

                    Next

                Else
                    ' Otherwise HeaderStartRowSetting is the 1-based header row. With a value of
                    ' 2, the names come from row index 1, e.g. "1. Name" for column 0.
                    For i As Integer = 0 To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)

                        Me.myListColumnNames(i) = CStr(i + 1) & ". " & _
                                Me.myFileImportData.SettingData.FileData.CsvData(i, Me.myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting - 1)

                    Next

                End If

                For i As Integer = 0 To Me.myListColumnNames.GetUpperBound(0)

                    .Columns.Add(Me.myListColumnNames(i), 100, HorizontalAlignment.Left)

                Next

                ' One cell per column. The array is refilled for each row before it is handed to a
                ' new ListViewItem.
                Dim myList As String() = New String(Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)) {}

                ' Data rows start at index HeaderStartRowSetting, so the header row and any rows
                ' above it are left out. With 0, every row is shown.
                For i As Integer = Me.myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)

                    For j As Integer = 0 To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)

                        myList(j) = Me.myFileImportData.SettingData.FileData.CsvData(j, i)

                    Next
                    ' Row positions in lstData match the data rows, and cell positions match
                    ' column indexes, so SubItems(Column) reaches a field's mapped value.
                    .Items.Add(New ListViewItem(myList))

                Next

                .EndUpdate()

            End With

            Cursor.Current = Cursors.Default
        End Sub

        '----------------------------------------------------------------
        ' 次へボタン クリック処理
        '----------------------------------------------------------------
        Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

            Cursor.Current = Cursors.WaitCursor

            ' Key fields, at least one of which must be non-empty in some row before the import
            ' may proceed.
            Dim myFileter As CItemSetting() = Nothing

            ' For address books, the data check covers only the destination fields present in
            ' lstItems. For user imports with server authentication, the auth server field is
            ' checked. For other imports, only the first field is checked.
            If Me.myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
                Dim cnt As Integer = -1
                For i As Integer = 0 To Me.lstItems.Items.Count - 1
                    With CType(Me.lstItems.Items(i).Tag, CItemSetting)

                        ' The listed destination cases have no body and fall out of the Select to
                        ' be added to the key fields; any other field is skipped by Continue For.
                        Select Case CType(.Items, FFixed.EItems)
                            Case FFixed.EItems.ABBR_EMAIL
                            Case FFixed.EItems.ABBR_FAX
                            Case FFixed.EItems.ABBR_IFAX
                            Case FFixed.EItems.ABBR_SMB
                            Case FFixed.EItems.ABBR_FTP
                            Case FFixed.EItems.ABBR_IP_ADDRESS_FAX
                            Case FFixed.EItems.ABBR_SIP_FAX
                            Case FFixed.EItems.ABBR_WebDAV
                            Case FFixed.EItems.ABBR_IPFaxT38

                            Case Else
                                Continue For

                        End Select

                        ' cnt starts at -1, so the first destination found makes a one-element
                        ' array.
                        cnt += 1
                        ReDim Preserve myFileter(cnt)

                        myFileter(cnt) = CType(Me.lstItems.Items(i).Tag, CItemSetting)

                    End With

                Next

            Else
                ' For imports other than address books, the first field in lstItems is the key
                ' field, e.g. TRACK_PASSWORD when the track type is password.
                ReDim myFileter(0)
                myFileter(0) = CType(Me.lstItems.Items(0).Tag, CItemSetting)
                ' With server authentication, the auth server field replaces the first field as
                ' the only key field.
                If Me.myFileImportData.Request.ImportItem = Fixed.EImportItem.USER AndAlso Me.myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                    For i As Integer = 0 To Me.lstItems.Items.Count - 1
                        If CType(Me.lstItems.Items(i).Tag, CItemSetting).Items = FFixed.EItems.USER_AUTHSERVER Then
                            myFileter(0) = CType(Me.lstItems.Items(i).Tag, CItemSetting)
                        End If
                    Next
                End If

            End If

            ' Next is enabled only when every key field has Column > -1, so SubItems(fil.Column)
            ' refers to a real cell.
            Dim flgData As Boolean = False
            Dim row As Integer
            ' row is declared outside the loop so that its final value shows whether the search
            ' succeeded.
            For row = 0 To Me.lstData.Items.Count - 1
                For Each fil As CItemSetting In myFileter
                    ' The row counts as holding data when any one key field is non-empty in it.
                    If Not (Me.lstData.Items(row).SubItems(fil.Column).Text = "") Then
                        flgData = True
                        Exit For
                    End If
                Next
                If flgData = True Then
                    Exit For
                End If

            Next

            ' A For loop that runs to the end leaves its counter at Count, while Exit For leaves
            ' it below Count. With 3 rows and no data, row ends at 3 and the warning is shown; an
            ' empty lstData also gives 0 = Count.
            If Not (Me.lstData.Items.Count = row) Then
            Else
                Cursor.Current = Cursors.Default
                MessageUtl.Warning(Me, Me.myGetResource(15))
                Exit Sub
            End If

            With Me.myFileImportData.SettingData
                ' The saved list is rebuilt from scratch in lstItems order and holds only assigned
                ' fields; initListColumns restores it when this page is shown again.
                .ItemSetting = Nothing

                For i As Integer = 0 To Me.lstItems.Items.Count - 1
                    If CType(Me.lstItems.Items(i).Tag, CItemSetting).Column > -1 Then

                        If .ItemSetting Is Nothing Then
                            ReDim .ItemSetting(0)
                        Else
                            ReDim Preserve .ItemSetting(.ItemSetting.GetUpperBound(0) + 1)
                        End If

                        .ItemSetting(.ItemSetting.GetUpperBound(0)) = CType(Me.lstItems.Items(i).Tag, CItemSetting)

                    End If
                Next

            End With

            ' Stores the dialog position in the shared settings before the page closes.
            Me.myFileImportData.AppSetting.Point = Me.Location

            ' Setting DialogResult closes the form, and the Closing handler lets Yes through
            ' without asking.
            Me.DialogResult = DialogResult.Yes
            Exit Sub

        End Sub

        '----------------------------------------------------------------
        ' 戻るボタン クリック処理
        '----------------------------------------------------------------
        Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

            Cursor.Current = Cursors.WaitCursor

            ' Going back discards all mappings, so initListColumns restores none when this page is
            ' shown again.
            Me.myFileImportData.SettingData.ItemSetting = Nothing

            Me.myFileImportData.AppSetting.Point = Me.Location

            ' The Closing handler lets a No result through without the confirmation prompt.
            Me.DialogResult = DialogResult.No
            Exit Sub

        End Sub

        '----------------------------------------------------------------
        ' キャンセルボタン クリック処理
        '----------------------------------------------------------------
        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            ' Closes without setting DialogResult, so the Closing handler asks for confirmation.
            Me.Close()
        End Sub

        '----------------------------------------------------------------
        ' Form Closing イベント
        '----------------------------------------------------------------
        Private Sub FCsvTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

            ' Only closes that did not come from Next (Yes) or Back (No) are confirmed; this
            ' covers the Cancel button and the window's close box.
            If Not (Me.DialogResult = DialogResult.Yes) And Not (Me.DialogResult = DialogResult.No) Then

                ' When the user confirms, the result becomes Cancel. Otherwise the close is
                ' cancelled and the form stays active.
                If MessageUtl.Question(Me, Me.myGetResource(16)) = DialogResult.Yes Then
                    e.Cancel = False

                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Else
                    e.Cancel = True
                    Me.Activate()
                End If

            End If

        End Sub

        '----------------------------------------------------------------
        ' インポート設定項目一覧 初期化処理
        '----------------------------------------------------------------
        Private Sub initListItems()

            With Me.lstItems
                .Clear()
                .View = View.Details
                .GridLines = True
                .MultiSelect = False
                .FullRowSelect = True
                ' One column of field names. Each row's Tag carries the CItemSetting that holds
                ' the mapping.
                .Columns.Add(Me.myGetResource(4), 156, HorizontalAlignment.Left)

                .HideSelection = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .BackColor = Me.btnBack_Acs.BackColor

                With Me.myFileImportData.Request
                    ' The fields and their order depend on the import type and options. Item 0
                    ' matters, because for non-address-book imports it is the field checked by
                    ' Next.
                    Select Case .ImportItem

                        Case Fixed.EImportItem.ABBR
                            ' Address book entries always start with the name field. The search
                            ' key label depends on the YOMIKANA and Japan settings, and when
                            ' neither label applies no search key field is added.
                            Me.setlstItems(Me.lstItems, Me.myGetResource(5), FFixed.EItems.ABBR_NAME)

                            If Not .CommonSetting.IsYOMIKANA Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(18), FFixed.EItems.ABBR_SERCHKEY)

                            ElseIf Me.myFileImportData.Request.CommonSetting.IsJapan AndAlso Utility.Culture.IsJapan Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(19), FFixed.EItems.ABBR_SERCHKEY)

                            End If

                            ' A destination field and its detail fields are added only when that
                            ' send mode is enabled; nextButtonSetting uses the same flags.
                            If Me.myFileImportData.SettingData.AbbrSendMode_Fax Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(7), FFixed.EItems.ABBR_FAX)
                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_SipFax Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(30), FFixed.EItems.ABBR_SIP_FAX)
                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_IPAddrFax Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(29), FFixed.EItems.ABBR_IP_ADDRESS_FAX)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(37), FFixed.EItems.ABBR_IP_PORT_NO)
                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_IFax Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(8), FFixed.EItems.ABBR_IFAX)
                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_Email Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(6), FFixed.EItems.ABBR_EMAIL)
                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_Smb Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(21), FFixed.EItems.ABBR_SMB)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(22), FFixed.EItems.ABBR_SMB_PATH)

                                ' In PKI mode the SMB ID and password fields are not offered.
                                If Not .IsPKIMode Then
                                    Me.setlstItems(Me.lstItems, Me.myGetResource(23), FFixed.EItems.ABBR_SMB_ID)
                                    Me.setlstItems(Me.lstItems, Me.myGetResource(24), FFixed.EItems.ABBR_SMB_PASS)
                                End If

                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_Ftp Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(25), FFixed.EItems.ABBR_FTP)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(26), FFixed.EItems.ABBR_FTP_PATH)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(35), FFixed.EItems.ABBR_FTP_PORT_NO)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(27), FFixed.EItems.ABBR_FTP_ID)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(28), FFixed.EItems.ABBR_FTP_PASS)
                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_WebDAV Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(31), FFixed.EItems.ABBR_WebDAV)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(32), FFixed.EItems.ABBR_WebDAV_PATH)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(36), FFixed.EItems.ABBR_WebDAV_PORT_NO)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(33), FFixed.EItems.ABBR_WebDAV_ID)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(34), FFixed.EItems.ABBR_WebDAV_PASS)
                            End If

                            If Me.myFileImportData.SettingData.AbbrSendMode_IPFaxT38 Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(40), FFixed.EItems.ABBR_IPFaxT38)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(41), FFixed.EItems.ABBR_IPFaxT38_TransmissionMethod)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(42), FFixed.EItems.ABBR_IPFaxT38_DirectMethodIPAddressURI)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(43), FFixed.EItems.ABBR_IPFaxT38_DirectMethodPortNumber)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(44), FFixed.EItems.ABBR_IPFaxT38_SipServerMethodSipUserName)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(45), FFixed.EItems.ABBR_IPFaxT38_ConnectionMode)
                            End If

                        Case Fixed.EImportItem.TRACK
                            ' Without password-type tracking the name comes first. With
                            ' password-type tracking the password is first and becomes the key
                            ' field.
                            If Me.myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(9), FFixed.EItems.TRACK_NAME)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(10), FFixed.EItems.TRACK_PASSWORD)
                            Else
                                Me.setlstItems(Me.lstItems, Me.myGetResource(10), FFixed.EItems.TRACK_PASSWORD)
                                Me.setlstItems(Me.lstItems, Me.myGetResource(11), FFixed.EItems.TRACK_INFO)
                            End If

                        Case Fixed.EImportItem.USER

                            Me.setlstItems(Me.lstItems, Me.myGetResource(12), FFixed.EItems.USER_NAME)
                            ' With server authentication no password field is offered, and the
                            ' auth server field is added at the end instead.
                            If Not .UserRequestItems.AuthTypeServer Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(10), FFixed.EItems.USER_PASSWORD)
                            End If
                            Me.setlstItems(Me.lstItems, Me.myGetResource(13), FFixed.EItems.USER_EMAIL)

                            If .IsImportCardId Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(38), FFixed.EItems.USER_CARDID)
                            End If
                            If .UserRequestItems.TrackOnWith Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(14), FFixed.EItems.USER_TRACK)
                            End If
                            If .UserRequestItems.AuthTypeServer Then
                                Me.setlstItems(Me.lstItems, Me.myGetResource(39), FFixed.EItems.USER_AUTHSERVER)
                            End If

                    End Select
                End With

                ' Preselects the first field so that Set can be used immediately.
                .Items(0).Selected = True

            End With

        End Sub

        '----------------------------------------------------------------
        ' インポート設定項目一覧 項目追加処理
        '----------------------------------------------------------------
        Private Sub setlstItems(ByVal objItems As ListView, ByVal strName As String, ByVal enmItems As FFixed.EItems)

            ' New fields start with Column -1 (unassigned) until btnSet assigns a data column.
            Dim objItemSetting As New CItemSetting(strName, enmItems, -1)
            With objItems.Items
                .Add(objItemSetting.Name)
                ' The item just added is the last one, so Count - 1 is its index.
                .Item(objItems.Items.Count - 1).Tag = CObj(objItemSetting)
                .Item(objItems.Items.Count - 1).BackColor = System.Drawing.Color.White
            End With

        End Sub

        '----------------------------------------------------------------
        ' 設定ボタン クリック処理
        '----------------------------------------------------------------
        Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click

            Cursor.Current = Cursors.WaitCursor

            ' Both a field and a data column must be selected, otherwise nothing is assigned.
            If (Me.lstColumns.SelectedIndices.Count < 1 Or Me.lstItems.SelectedIndices.Count < 1) Then
                Cursor.Current = Cursors.Default
                Exit Sub

            End If

            Dim myItemIndexSave As Integer
            Dim myColumnsIndexSave As Integer

            myItemIndexSave = Me.lstItems.SelectedIndices(0)
            myColumnsIndexSave = Me.lstColumns.SelectedIndices(0)
            ' Each field maps to at most one column, so assigning again moves it rather than
            ' adding a second mapping.
            CType(Me.lstItems.Items(myItemIndexSave).Tag, CItemSetting).Column = myColumnsIndexSave

            ' All assignment texts are cleared and rebuilt from the tags, so a field moved from
            ' another column disappears from its old row.
            For i As Integer = 0 To Me.lstColumns.Items.Count - 1
                Me.lstColumns.Items(i).SubItems(1).Text = ""

            Next

            ' Names are joined with " ," in lstItems order when several fields share one column.
            For i As Integer = 0 To Me.lstItems.Items.Count - 1

                With CType(Me.lstItems.Items(i).Tag, CItemSetting)
                    If .Column > -1 Then
                        If Me.lstColumns.Items(.Column).SubItems(1).Text = "" Then
                            Me.lstColumns.Items(.Column).SubItems(1).Text = .Name

                        Else
                            Me.lstColumns.Items(.Column).SubItems(1).Text += " ," & .Name

                        End If
                    End If

                End With

            Next


            ' Moves the selection to the next field, and to the next column only when a next field
            ' exists. After mapping field 0 to column 0, the selection becomes field 1 and column
            ' 1, which allows quick one-to-one mapping.
            If (myItemIndexSave < Me.lstItems.Items.Count - 1) Then

                Me.lstItems.Items(myItemIndexSave).Selected = False
                Me.lstItems.Items(myItemIndexSave).Focused = False
                Me.lstItems.Items(myItemIndexSave + 1).Selected = True
                Me.lstItems.Items(myItemIndexSave + 1).Focused = True
                If (myColumnsIndexSave < Me.lstColumns.Items.Count - 1) Then
                    Me.lstColumns.Items(myColumnsIndexSave).Selected = False
                    Me.lstColumns.Items(myColumnsIndexSave).Focused = False
                    Me.lstColumns.Items(myColumnsIndexSave + 1).Selected = True
                    Me.lstColumns.Items(myColumnsIndexSave + 1).Focused = True

                End If

            End If

            ' Re-evaluates Next, because this assignment may complete or change the required
            ' mappings.
            Me.nextButtonSetting()

            Cursor.Current = Cursors.Default

        End Sub

        '----------------------------------------------------------------
        ' 解除ボタン クリック処理
        '----------------------------------------------------------------
        Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click
            ' Only a selected data column is needed; every field mapped to it is released,
            ' whichever field is selected.
            If (Me.lstColumns.SelectedIndices.Count < 1) Then
                Exit Sub
            End If

            With Me.lstItems
                For i As Integer = 0 To .Items.Count - 1
                    With CType(.Items(i).Tag, CItemSetting)
                        ' Sets each field mapped to the selected column back to -1, so several
                        ' fields sharing it are all released.
                        If .Column = Me.lstColumns.SelectedIndices(0) Then
                            .Column = -1
                        End If
                    End With
                Next
            End With
            ' Clears the column's assignment text to match the released tags.
            Me.lstColumns.Items(Me.lstColumns.SelectedIndices(0)).SubItems(1).Text = ""

            Me.nextButtonSetting()

        End Sub

        '----------------------------------------------------------------
        ' 次へボタン 有効/無効設定処理
        '----------------------------------------------------------------
        Private Sub nextButtonSetting()

            ' Next stays disabled unless one of the branches below finds the required mapping.
            Me.btnNext_Acs.Enabled = False

            If Me.myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then

                ' Maps each destination field to whether its send mode is enabled. Keys are
                ' compared as integers against each field's Items value.
                Dim myFileter As New Hashtable
                myFileter.Add(FFixed.EItems.ABBR_EMAIL, Me.myFileImportData.SettingData.AbbrSendMode_Email)
                myFileter.Add(FFixed.EItems.ABBR_FAX, Me.myFileImportData.SettingData.AbbrSendMode_Fax)
                myFileter.Add(FFixed.EItems.ABBR_IFAX, Me.myFileImportData.SettingData.AbbrSendMode_IFax)
                myFileter.Add(FFixed.EItems.ABBR_SMB, Me.myFileImportData.SettingData.AbbrSendMode_Smb)
                myFileter.Add(FFixed.EItems.ABBR_FTP, Me.myFileImportData.SettingData.AbbrSendMode_Ftp)
                myFileter.Add(FFixed.EItems.ABBR_IP_ADDRESS_FAX, Me.myFileImportData.SettingData.AbbrSendMode_IPAddrFax)
                myFileter.Add(FFixed.EItems.ABBR_SIP_FAX, Me.myFileImportData.SettingData.AbbrSendMode_SipFax)
                myFileter.Add(FFixed.EItems.ABBR_WebDAV, Me.myFileImportData.SettingData.AbbrSendMode_WebDAV)
                myFileter.Add(FFixed.EItems.ABBR_IPFaxT38, Me.myFileImportData.SettingData.AbbrSendMode_IPFaxT38)

                Dim objItem As CItemSetting
                For i As Integer = 0 To Me.lstItems.Items.Count - 1
                    objItem = CType(Me.lstItems.Items(i).Tag, CItemSetting)

                    For Each de As DictionaryEntry In myFileter
                        ' Every enabled destination field present must be mapped, and at least one
                        ' must be, e.g. with Fax and Email enabled and only Fax mapped, Next stays
                        ' disabled.
                        If CType(de.Value, Boolean) = True AndAlso CType(objItem.Items, Integer) = CType(de.Key, Integer) Then
                            If objItem.Column > -1 Then
                                Me.btnNext_Acs.Enabled = True
                            Else
                                ' One unmapped required destination disables Next outright, even
                                ' if an earlier destination set it to enabled.
                                Me.btnNext_Acs.Enabled = False
                                Exit Sub
                            End If
                        End If
                    Next

                Next

            ElseIf Me.myFileImportData.Request.ImportItem = Fixed.EImportItem.USER Then
                ' With server authentication, only the auth server field has to be mapped.
                If Me.myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                    Dim objItem As CItemSetting = Nothing

                    For i As Integer = 0 To Me.lstItems.Items.Count - 1
                        objItem = CType(Me.lstItems.Items(i).Tag, CItemSetting)
                        If objItem.Items = FFixed.EItems.USER_AUTHSERVER Then
                            If objItem.Column > -1 Then
                                Me.btnNext_Acs.Enabled = True
                            End If
                        End If
                    Next
                Else
                    ' Without server authentication, the first field (USER_NAME) has to be mapped.
                    Dim objItem As CItemSetting = CType(Me.lstItems.Items(0).Tag, CItemSetting)
                    If objItem.Column > -1 Then
                        Me.btnNext_Acs.Enabled = True
                    End If
                End If
            Else
                ' For track imports and any other type, only the first field in lstItems has to be
                ' mapped.
                Dim objItem As CItemSetting = CType(Me.lstItems.Items(0).Tag, CItemSetting)

                If objItem.Column > -1 Then
                    Me.btnNext_Acs.Enabled = True
                End If

            End If

        End Sub

        '----------------------------------------------------------------
        ' Form Activated イベント
        '----------------------------------------------------------------
        Private Sub FCsvTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

            ' Setup runs only on the first activation, once the form is visible, so the wait
            ' cursor and refreshes are shown while the lists are filled.
            If Not Me.myActivate Then
                Me.mySetting()

                Me.myActivate = True

            End If

        End Sub

        '----------------------------------------------------------------
        ' ヘルプリンク クリック処理
        '----------------------------------------------------------------
        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

            ' Opens the help file set in myInit, using the keyword that HelpProvider1 holds for
            ' this form.
            Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))

        End Sub

    End Class

End Namespace
