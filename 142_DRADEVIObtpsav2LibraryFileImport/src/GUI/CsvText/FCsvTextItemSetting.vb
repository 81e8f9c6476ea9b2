' Lets the user map each column of already parsed CSV/text data to the import fields for the
' current request kind (abbreviation, track or user), as one page of a multi-page dialog sequence.
' On first activation, mySetting builds three lists: lstItems holds the fields, each tagged with a
' CItemSetting whose Column is -1 until assigned; lstData previews the data rows; lstColumns lists
' the CSV columns with the names of the fields assigned to each. The Set and Reset buttons change
' the tags' Column values and refresh lstColumns, and Next stays disabled until the required field
' has a column. Next copies the assigned tags into SettingData.ItemSetting and returns Yes. Back
' clears ItemSetting and returns No, and any other close asks for confirmation and returns Cancel.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility

Namespace GUI.CsvText
''' <summary>
''' CSV/TEXTインポート設定（項目設定画面）
''' </summary>
Friend Class FCsvTextItemSetting : Inherits Base.FDialog

    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Must be assigned before myInit, which reads Forms, AppSetting and Request from this
        ' object.
        myFileImportData = objFileImportData

        myInit()

    End Sub

#Region " 変数 "

    Private myFileImportData As Data.CFileImportData
    ''' <summary>
    ''' Set after the first Activated event so that the lists are built only once and later
    ''' activations keep the user's assignments.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' One caption per CSV column, built by setListViewItem; initListColumns uses it to create the
    ''' rows of lstColumns.
    ''' </summary>
    Private myListColumnNames() As String

#End Region

#Region " 初期処理関数 "

    ''' <summary>
    ''' 初期処理関数
    ''' </summary>
    Private Sub myInit()

        myFormResourceSetting(Me.ToolTip1)

        ' The page number is the count of forms already shown plus one, over FormMaxPage; e.g.
        ' with 2 forms and a maximum of 5, "3/5" is formatted into resource 17.
        Me.Text = String.Format(myGetResource(17), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))

        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

    End Sub

#End Region

#Region " メイン処理関数 "

    ''' <summary>
    ''' メイン処理関数
    ''' </summary>
    Private Sub mySetting()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        Me.btnNext_Acs.Enabled = False

        ' The order matters: lstItems tags must exist before initListColumns restores Column
        ' values into them, and myListColumnNames is filled by setListViewItem before
        ' initListColumns reads it.
        Me.initListItems()

        Me.initListView()

        Me.setListViewItem()

        Me.initListColumns()

        ' Runs last so that the Next button reflects any assignments just restored from
        ' SettingData.
        Me.nextButtonSetting()

        Me.Refresh()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " リスト（インポート項目設定内容）初期処理 "

    ''' <summary>
    ''' リスト（インポート項目設定内容）初期処理
    ''' </summary>
    Private Sub initListColumns()

        With Me.lstColumns

            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True

            ' Column 0 shows the CSV column caption and column 1 shows the names of the fields
            ' mapped to it.
            .Columns.Add(myGetResource(1), 123, HorizontalAlignment.Left)
            .Columns.Add(myGetResource(2), 124, HorizontalAlignment.Left)
            .HideSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .BackColor = btnBack_Acs.BackColor

            Dim i As Integer
            ' Creates one row per CSV column, with an empty second cell meaning that no field is
            ' assigned yet.
            For i = 0 To myListColumnNames.GetUpperBound(0)
                .Items.Add(myListColumnNames(i))
                .Items(i).SubItems.Add("")
                .Items(i).BackColor = Color.White
            Next

            ' 計数
            Dim j As Integer
            Dim k As Integer

            ' Restores earlier assignments. Each saved entry with Column of 0 or more adds its
            ' Name to that row, joined with " ," when the column is shared (e.g. "Name ,Email").
            ' Column is used directly as a row index, so it must be below the CSV column count.
            If Not myFileImportData.SettingData.ItemSetting Is Nothing Then
                For j = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)

                    If myFileImportData.SettingData.ItemSetting(j).Column > -1 Then
                        If .Items(myFileImportData.SettingData.ItemSetting(j).Column).SubItems(1).Text = "" Then
                            .Items(myFileImportData.SettingData.ItemSetting(j).Column).SubItems(1).Text = myFileImportData.SettingData.ItemSetting(j).Name
                        Else
                            .Items(myFileImportData.SettingData.ItemSetting(j).Column).SubItems(1).Text &= " ," & myFileImportData.SettingData.ItemSetting(j).Name
                        End If

                        ' Copies the saved Column to the lstItems tag whose Items value matches,
                        ' so fields are matched by kind, not by list position.
                        For k = 0 To lstItems.Items.Count - 1

                            If CType(lstItems.Items(k).Tag, Data.Info.Parameter.CItemSetting).Items _
                            = myFileImportData.SettingData.ItemSetting(j).Items Then
                                CType(lstItems.Items(k).Tag, Data.Info.Parameter.CItemSetting).Column = myFileImportData.SettingData.ItemSetting(j).Column
                            End If

                        Next

                    End If
                Next
            End If
            ' Assumes at least one CSV column, since row 0 must exist.
            .Items(0).Selected = True

        End With

    End Sub

#End Region

#Region " リスト初期処理 "

    ''' <summary>
    ''' リスト初期処理
    ''' </summary>
    Private Sub initListView()

        With Me.lstData

            .BeginUpdate()

            .Items.Clear()
            ' Clear also removes the columns; setListViewItem adds them again for the current CSV
            ' data.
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

#End Region

#Region " リストのセット "

    ''' <summary>
    ''' リストのセット
    ''' </summary>
    Private Sub setListViewItem()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        With Me.lstData

            .BeginUpdate()

            ' 計数
            Dim i, j As Integer

            ' CsvData is indexed (column, row), so the upper bound of dimension 0 gives the column
            ' count and dimension 1 gives the rows.
            Me.myListColumnNames = New String(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)) {}

            ' A HeaderStartRowSetting of 0 means there is no header row, so captions come from
            ' resource 3 with a 1-based number. Otherwise the header is the row just before
            ' HeaderStartRowSetting; e.g. with a setting of 1 and "Name" in row 0 of column 0, the
            ' caption is "1. Name".
            If myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting = 0 Then
                For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    Me.myListColumnNames(i) = String.Format(myGetResource(3), (i + 1).ToString)
                Next

            Else
                For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    Me.myListColumnNames(i) = (i + 1).ToString & ". " _
                    & myFileImportData.SettingData.FileData.CsvData(i, myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting - 1)
                Next

            End If

            For i = 0 To Me.myListColumnNames.GetUpperBound(0)
                .Columns.Add(Me.myListColumnNames(i), 100, HorizontalAlignment.Left)
            Next

            ' One buffer is reused for all rows; each ListViewItem takes the texts held in the
            ' array at the moment it is constructed.
            Dim strWork(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)) As String

            ' Data rows start at HeaderStartRowSetting, which skips the header row and any rows
            ' above it; with a setting of 0, every row is shown.
            For j = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    strWork(i) = myFileImportData.SettingData.FileData.CsvData(i, j)
                Next
                .Items.Add(New ListViewItem(strWork))
            Next

            .EndUpdate()

        End With
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " ボタン「次へ」クリック "

    ''' <summary>
    ''' ボタン「次へ」クリック
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim i As Integer

        Dim objWorkItem As Data.Info.Parameter.CItemSetting
        ' The required field is the second entry for ABBR (the address after the name) and the
        ' first entry for every other kind, matching nextButtonSetting.
        If myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
            objWorkItem = DirectCast(lstItems.Items(1).Tag, Data.Info.Parameter.CItemSetting)
        Else
            objWorkItem = DirectCast(lstItems.Items(0).Tag, Data.Info.Parameter.CItemSetting)
        End If

        ' Looks for a preview row with a non-empty cell in the required field's column. If no row
        ' has one, including when there are no rows, the loop ends with i equal to Count.
        For i = 0 To lstData.Items.Count - 1
            If Not lstData.Items(i).SubItems(objWorkItem.Column).Text = "" Then
                Exit For
            End If
        Next

        If i = lstData.Items.Count Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageUtl.Warning(Me, Me.myGetResource(15))
            Return
        End If

        ' Rebuilds ItemSetting from scratch, growing it by one element at a time. It holds only
        ' the assigned tags, in lstItems order.
        With Me.myFileImportData.SettingData
            .ItemSetting = Nothing
            For i = 0 To lstItems.Items.Count - 1

                If DirectCast(lstItems.Items(i).Tag, Data.Info.Parameter.CItemSetting).Column > -1 Then
                    If .ItemSetting Is Nothing Then
                        ReDim .ItemSetting(0)
                    Else
                        ReDim Preserve .ItemSetting(.ItemSetting.GetUpperBound(0) + 1)
                    End If
                    .ItemSetting(.ItemSetting.GetUpperBound(0)) = DirectCast(lstItems.Items(i).Tag, Data.Info.Parameter.CItemSetting)
                End If

            Next

        End With

        ' The window position is stored in AppSetting before the dialog returns.
        Me.myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes

    End Sub

#End Region

#Region " ボタン「戻る」クリック "

    ''' <summary>
    ''' ボタン「戻る」クリック
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '設定項目をリセット
        Me.myFileImportData.SettingData.ItemSetting = Nothing

        Me.myFileImportData.AppSetting.Point = Me.Location
        ' Setting DialogResult on this dialog closes it, and the Closing handler lets No through
        ' without asking.
        Me.DialogResult = System.Windows.Forms.DialogResult.No

    End Sub

#End Region

#Region " ボタン「キャンセル」クリック "

    ''' <summary>
    ''' ボタン「キャンセル」クリック
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Because DialogResult is neither Yes nor No here, the Closing handler asks for
        ' confirmation.
        Me.Close()

    End Sub

#End Region

#Region " フォームを閉じる時 "

    ''' <summary>
    ''' フォームを閉じる時
    ''' </summary>
    Private Sub FCsvTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Only closes not caused by Next or Back are confirmed. Answering Yes turns the result
        ' into Cancel; any other answer cancels the close and gives the form focus again.
        If Not Me.DialogResult = Windows.Forms.DialogResult.Yes And Not Me.DialogResult = Windows.Forms.DialogResult.No Then
            If MessageUtl.Question(Me, Me.myGetResource(16)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

#End Region

#Region " リスト（インポート設定項目）初期処理 "

    ''' <summary>
    ''' リスト（インポート設定項目）初期処理
    ''' </summary>
    Private Sub initListItems()

        With Me.lstItems

            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True

            ' The list has a single column listing the field names.
            .Columns.Add(myGetResource(4), 156, HorizontalAlignment.Left)

            .HideSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .BackColor = btnBack_Acs.BackColor

            With Me.myFileImportData.Request
                ' The field list depends on the request. ABBR gets the name plus one address field
                ' picked by the send mode. TRACK gets password and info when TrackTypePassword is
                ' set, and otherwise name and password. USER gets name, a password unless server
                ' authentication is used, email, and track when TrackOnWith is set. The first
                ' entries define the required field.
                Select Case .ImportItem
                    Case Fixed.EImportItem.ABBR
                        setlstItems(Me.lstItems, myGetResource(5), Constant.FFixed.EItems.ABBR_NAME)
                        Select Case Me.myFileImportData.SettingData.AbbrSendModeSelected
                            Case Constant.FFixed.EAbbrSendMode.EMAIL
                                setlstItems(Me.lstItems, myGetResource(6), Constant.FFixed.EItems.ABBR_EMAIL)
                            Case Constant.FFixed.EAbbrSendMode.FAX
                                setlstItems(Me.lstItems, myGetResource(7), Constant.FFixed.EItems.ABBR_FAX)
                            Case Constant.FFixed.EAbbrSendMode.IFAX
                                setlstItems(Me.lstItems, myGetResource(8), Constant.FFixed.EItems.ABBR_IFAX)
                        End Select

                    Case Fixed.EImportItem.TRACK
                        If Not .TrackRequestItems.TrackTypePassword Then
                            setlstItems(Me.lstItems, myGetResource(9), Constant.FFixed.EItems.TRACK_NAME)
                            setlstItems(Me.lstItems, myGetResource(10), Constant.FFixed.EItems.TRACK_PASSWORD)
                        Else
                            setlstItems(Me.lstItems, myGetResource(10), Constant.FFixed.EItems.TRACK_PASSWORD)
                            setlstItems(Me.lstItems, myGetResource(11), Constant.FFixed.EItems.TRACK_INFO)
                        End If

                    Case Fixed.EImportItem.USER
                        setlstItems(Me.lstItems, myGetResource(12), Constant.FFixed.EItems.USER_NAME)
                        If Not .UserRequestItems.AuthTypeServer Then setlstItems(Me.lstItems, myGetResource(10), Constant.FFixed.EItems.USER_PASSWORD)
                        setlstItems(Me.lstItems, myGetResource(13), Constant.FFixed.EItems.USER_EMAIL)
                        If .UserRequestItems.TrackOnWith Then setlstItems(Me.lstItems, myGetResource(14), Constant.FFixed.EItems.USER_TRACK)

                End Select

            End With

            ' Assumes the Select above added at least one field.
            .Items(0).Selected = True

        End With

    End Sub

    ''' <summary>
    ''' Appends a row showing strName, whose Tag holds a new CItemSetting with Column -1, meaning
    ''' unassigned.
    ''' </summary>
    Private Sub setlstItems( _
            ByVal objItems As ListView, _
            ByVal strName As String, _
            ByVal enmItems As Constant.FFixed.EItems)

        Dim objWork As New Data.Info.Parameter.CItemSetting(strName, enmItems, -1)

        With objItems.Items

            .Add(objWork.Name)
            .Item(objItems.Items.Count - 1).Tag = objWork
            .Item(objItems.Items.Count - 1).BackColor = Color.White

        End With

    End Sub

#End Region

#Region " ボタン「設定」クリック "

    ''' <summary>
    ''' ボタン「設定」クリック
    ''' </summary>
    Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Does nothing unless both a field and a column are selected.
        If Me.lstColumns.SelectedIndices.Count < 1 Or Me.lstItems.SelectedIndices.Count < 1 Then System.Windows.Forms.Cursor.Current = Cursors.Default : Exit Sub

        Dim iItems As Integer = Me.lstItems.SelectedIndices(0)
        Dim iColumns As Integer = Me.lstColumns.SelectedIndices(0)

        ' Replaces any earlier column for this field. Several fields may point at the same column.
        DirectCast(Me.lstItems.Items(iItems).Tag, Data.Info.Parameter.CItemSetting).Column = iColumns

        Dim i, j As Integer
        ' The captions are rebuilt from every tag rather than patched, so a field that moved from
        ' another column drops out of that column's text.
        For i = 0 To Me.lstColumns.Items.Count - 1
            Me.lstColumns.Items(i).SubItems(1).Text = ""
        Next

        For j = 0 To Me.lstItems.Items.Count - 1
            With DirectCast(Me.lstItems.Items(j).Tag, Data.Info.Parameter.CItemSetting)
                If .Column > -1 Then
                    If Me.lstColumns.Items(.Column).SubItems(1).Text = "" Then
                        Me.lstColumns.Items(.Column).SubItems(1).Text = .Name
                    Else
                        Me.lstColumns.Items(.Column).SubItems(1).Text &= " ," & .Name
                    End If
                End If
            End With
        Next

        ' Moves the selection on so that fields can be mapped one after another; e.g. mapping
        ' field 0 to column 0 selects field 1 and column 1. At the last field nothing moves, and
        ' the column advances only when it is not the last one.
        If iItems < Me.lstItems.Items.Count - 1 Then
            Me.lstItems.Items(iItems).Selected = False
            Me.lstItems.Items(iItems).Focused = False
            Me.lstItems.Items(iItems + 1).Selected = True
            Me.lstItems.Items(iItems + 1).Focused = True

            If iColumns < Me.lstColumns.Items.Count - 1 Then
                Me.lstColumns.Items(iColumns).Selected = False
                Me.lstColumns.Items(iColumns).Focused = False
                Me.lstColumns.Items(iColumns + 1).Selected = True
                Me.lstColumns.Items(iColumns + 1).Focused = True
            End If
        End If

        nextButtonSetting()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region " ボタン「解除」クリック "

    ''' <summary>
    ''' ボタン「解除」クリック
    ''' </summary>
    Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click

        ' Unassigns every field mapped to the selected column and clears that column's caption.
        ' Without a column selection, nothing happens.
        If Me.lstColumns.SelectedIndices.Count < 1 Then Exit Sub

        Dim i As Integer
        For i = 0 To Me.lstItems.Items.Count - 1
            With DirectCast(Me.lstItems.Items(i).Tag, Data.Info.Parameter.CItemSetting)
                If .Column = Me.lstColumns.SelectedIndices(0) Then
                    .Column = -1
                End If
            End With
        Next
        Me.lstColumns.Items(Me.lstColumns.SelectedIndices(0)).SubItems(1).Text = ""

        nextButtonSetting()

    End Sub

#End Region

#Region " ボタン「次へ」使用可能判定 "

    ''' <summary>
    ''' ボタン「次へ」使用可能判定
    ''' </summary>
    Private Sub nextButtonSetting()

        ' Next is enabled only while the required field (index 1 for ABBR, 0 otherwise) has a
        ' column. Its contents are checked later by btnNext_Acs_Click.
        Me.btnNext_Acs.Enabled = False

        If Me.myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
            Dim iw As Data.Info.Parameter.CItemSetting = DirectCast(Me.lstItems.Items(1).Tag, Data.Info.Parameter.CItemSetting)
            If iw.Column > -1 Then
                Me.btnNext_Acs.Enabled = True
            End If

        Else
            Dim iw As Data.Info.Parameter.CItemSetting = DirectCast(Me.lstItems.Items(0).Tag, Data.Info.Parameter.CItemSetting)
            If iw.Column > -1 Then
                Me.btnNext_Acs.Enabled = True
            End If

        End If

    End Sub

#End Region

#Region " フォームアクティブ時 "

    ''' <summary>
    ''' フォームアクティブ時
    ''' </summary>
    Private Sub FCsvTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Activated fires every time the form gains focus, so the flag limits mySetting to the
        ' first time.
        If Not Me.myActivate Then
            mySetting()
            Me.myActivate = True
        End If

    End Sub

#End Region

#Region " ヘルプクリック "

    ''' <summary>
    ''' ヘルプクリック
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        ' Opens the help file whose path myInit took from CommonSetting.HelpPath, using the form's
        ' help keyword.
        System.Windows.Forms.Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))

    End Sub

#End Region

End Class
End Namespace
