' Shows the records read from an import file in a multi-select list so the user can mark which
' ones to import, then copies the marked records into the Result of the shared CFileImportData.
' The constructor stores that shared object and sets the title, help path and menu texts. The
' first Activated event runs mySetting, which builds columns and rows from either the binary
' device collections or the parsed CSV grid, and flags rows that already exist on the device or
' carry invalid card data. The status text in column 0 of each row is the state every handler
' reads and writes: setListViewSelected rewrites it, re-runs the duplicate check among selected
' rows and recounts, and setSelectEnabled then enables or disables the buttons and menu items from
' it. Import checks the selected count against the request's limit, fills the result in
' importDataSetting and closes with Yes; Back closes with No, and any other close asks the user to
' confirm.
Imports System.Globalization
Imports [Base] = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data

Namespace GUI.Common
''' <summary>
''' One wizard page that lets the user pick records before import. Column 0 of every ListViewItem
''' holds one of the five SELECTED_TEXT_* strings, and those strings drive counting, duplicate
''' marking, button state and which rows importDataSetting copies. Only rows whose text equals
''' SELECTED_TEXT_SELECT are imported, so rows in any other state are kept out of the result without
''' being removed from the list.
''' </summary>
Friend Class FFileImportSelectRecord
    Inherits [Base].FDialog

#Region "　フィールド　"

    ' 設定情報を受け渡すための変数
    Private myFileImportData As CFileImportData

    ' 取り込みデータ格納用
    Private mySelectAndKeys As String(,)

    ' 初回アクティブ化済みフラグ
    Private myActivate As Boolean
    ' ソートデータ格納用配列
    Private mySortAscending() As Boolean
    ''' <summary>
    ''' Index of the card ID column in lstData. When the item settings map a USER_CARDID item, it is
    ''' set to that item setting's index plus one, because column 0 holds the selection status. When
    ''' no card column is mapped, setListViewSelected forces it to 1 so the duplicate array still
    ''' has a valid row for card data.
    ''' </summary>
    Private myCardIdColumn As Integer = 0
    ''' <summary>
    ''' True only when the non-binary column build found a USER_CARDID item; the binary USER path
    ''' resets it to False. It gates the card length validation after the list is built, and it
    ''' decides whether card IDs take part in the duplicate check.
    ''' </summary>
    Private myIsCardIdColumnSelected As Boolean = False

    ''' <summary>
    ''' Card type that importDataSetting stores next to each imported card ID; it is set from
    ''' outside through the CardType property.
    ''' </summary>
    Private myCardType As ECardType

#End Region

#Region "　プロパティ　"
    ''' <summary>
    ''' Exposes the card type that importDataSetting writes into each imported user record whose
    ''' card ID column is mapped.
    ''' </summary>
    Public Property CardType() As ECardType
        Get
            Return myCardType
        End Get
        Set(ByVal Value As ECardType)
            myCardType = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Status text for a row the user has marked for import, read from resource 1 in mySetting. It
    ''' is the only status that importDataSetting copies and the only one lblSelectCount_No counts.
    ''' </summary>
    Private SELECTED_TEXT_SELECT As String
    ''' <summary>
    ''' Status text for an unmarked row. mySetting sets it to an empty string, which equals the text
    ''' rows get when setListViewItem adds them, so every new row starts unselected.
    ''' </summary>
    Private SELECTED_TEXT_UNSELECT As String
    ''' <summary>
    ''' Status text for a row whose key already appears in the request's KeyList.
    ''' setListViewSelected never overwrites it, so such a row can never be selected.
    ''' </summary>
    Private SELECTED_TEXT_DUP_IN As String
    ''' <summary>
    ''' Status text for a selected row whose key or card ID matches another selected row. It is
    ''' cleared back to SELECTED_TEXT_SELECT and recomputed on every selection change, and it is not
    ''' counted as selected.
    ''' </summary>
    Private SELECTED_TEXT_DUP_ME As String
    ''' <summary>
    ''' Status text for a row whose card data failed the length check. Like SELECTED_TEXT_DUP_IN it
    ''' is locked, and when several rows are highlighted at once it disables the Select button and
    ''' menu item.
    ''' </summary>
    Private SELECTED_TEXT_DUP_ERROR As String

#Region "カスタムコンストラクタ"
    ''' <summary>
    ''' カスタム・コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' カスタム・コンストラクタは隠蔽すること
    ''' </remarks>
    Public Sub New(ByVal objFileImportData As CFileImportData)
        '' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 設定情報を受け渡すための変数
        myFileImportData = objFileImportData
        ' Runs after InitializeComponent because myInit sets properties on ToolTip1,
        ' HelpProvider1, mnuSelect and btnBack_Acs, which only exist once the designer code has
        ' created them.
        myInit()
    End Sub
#End Region

#Region "　初期処理"
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub myInit()
        ' コントロールにリソースを設定する
        Me.myFormResourceSetting(Me.ToolTip1)
        'タイトルのヘッダ表示
        Me.Text = String.Format(myGetResource(15), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))

        ' The help file path comes from the request, so lnkHelp_LinkClicked and the F1 help of
        ' HelpProvider1 both open the file supplied by the caller.
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        ' コンテキストメニューにリソースを設定する
        Me.myContextMenuResourceSetting(Me.mnuSelect, "mnuSelect")

        ' Forms holds the pages already passed in the wizard, so Back is offered only from the
        ' second page on. The title above shows the same count plus one against FormMaxPage; for
        ' example, two earlier pages and a FormMaxPage of 5 give "3/5".
        Me.btnBack_Acs.Enabled = (myFileImportData.Forms.Count > 0)

    End Sub
#End Region

#Region "　設定処理　"
    ''' <summary>
    ''' 設定処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub mySetting()
        ' The wait cursor and the refresh let the form paint before the list is built, which can
        ' take a while for large files because every CSV row and every send mode is examined.
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        ' The status texts are loaded before setListViewItem runs, because that method writes
        ' SELECTED_TEXT_DUP_IN and SELECTED_TEXT_DUP_ERROR into column 0 while it builds the rows.
        SELECTED_TEXT_SELECT = myGetResource(1)
        ' An empty string marks an unselected row. lstData_DoubleClick relies on this: an empty
        ' first column means the row gets selected, anything else means it gets deselected.
        SELECTED_TEXT_UNSELECT = ""
        SELECTED_TEXT_DUP_IN = myGetResource(3)
        SELECTED_TEXT_DUP_ME = myGetResource(4)
        SELECTED_TEXT_DUP_ERROR = myGetResource(35)

        'リストビュー初期化
        initListView()

        'リストビューへのデータ挿入
        setListViewItem()

        ' ソート情報格納用配列の初期化
        ReDim Me.mySortAscending(lstData.Columns.Count - 1)

        'ボタン無効
        Me.btnImport_Acs.Enabled = False

        ' Runs while the first row is highlighted, since setListViewItem selects it, so the Select
        ' and Deselect buttons start in the state that matches that row.
        setSelectEnabled()

        'ソートがつけられるのは2列目から
        If Not Me.myFileImportData.Request.ImportItem = EImportItem.ABBR Then
            ' Column 1 is treated as already sorted ascending, so the first click on its header
            ' sorts it descending; clicking any other column first sorts that column ascending.
            ' Destination imports skip this, and every column starts with an ascending first
            ' click.
            Me.mySortAscending(1) = True
        End If

        ' The auto-change options are shown only for destination imports that ask for AutoChange
        ' and do not come from a binary file. Otherwise the group stays hidden, yet
        ' importDataSetting still copies the check states of its boxes into Result.AbbrAutoChange.
        If Me.myFileImportData.Request.AbbrRequestItems.AutoChange And _
           Me.myFileImportData.Request.ImportItem = EImportItem.ABBR AndAlso _
           Me.myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then

            ' The group shows one of two checkboxes: e-mail extraction when the file is not in fax
            ' mode, and fax cutting when it is.
            grpAutoChange.Visible = True

            ' Stays False for any file class the Select below does not list, so those files get
            ' the e-mail extraction layout.
            Dim AbbrSendModeFaxFlg As Boolean = False

            ' The fax flag is read from different settings depending on how the file declares its
            ' send mode.
            Select Case Me.myFileImportData.SettingData.FileData.FileClass
                Case EFileClass.TEXT, _
                     EFileClass.CSV
                    'CSVなのでチェックボックスのFlgを見る
                    AbbrSendModeFaxFlg = myFileImportData.SettingData.AbbrSendMode_Fax
                ' Structured text and LDIF files carry a single send mode chosen for the whole
                ' file, so only an AbbrSendModeSelected of FAX counts as fax mode.
                Case EFileClass.STRUCTURED_TEXT, _
                     EFileClass.LDIF
                    '構造化ファイルなので送信先選択ファイルを見る
                    AbbrSendModeFaxFlg = (myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX)
            End Select

            ' In fax mode the e-mail extraction checkbox is hidden and the layout is closed up
            ' around the fax cut checkbox.
            If AbbrSendModeFaxFlg Then
                chkAutoChangeEmailExtraction_Acs.Visible = False

                ' Moves the fax cut checkbox up into the slot the hidden checkbox left, so no gap
                ' remains inside the group.
                chkAutoChangeFaxCut_Acs.Top -= chkAutoChangeEmailExtraction_Acs.Height

                ' Shrinking the group and moving its top down by the same amount keeps its bottom
                ' edge fixed. For example, a checkbox 20 pixels high makes the group 20 pixels
                ' shorter and starts it 20 pixels lower.
                grpAutoChange.Height -= chkAutoChangeEmailExtraction_Acs.Height
                grpAutoChange.Top += chkAutoChangeEmailExtraction_Acs.Height
            Else
                ' Outside fax mode the fax cut checkbox is hidden. It sits below the e-mail
                ' checkbox, so only the group needs resizing.
                chkAutoChangeFaxCut_Acs.Visible = False

                ' The same height-and-top adjustment as in the fax branch, again keeping the
                ' group's bottom edge in place.
                grpAutoChange.Height -= chkAutoChangeFaxCut_Acs.Height
                grpAutoChange.Top += chkAutoChangeFaxCut_Acs.Height
            End If

        End If

        ' Restores the normal cursor only after the final refresh, so the wait cursor covers the
        ' whole list build.
        Me.Refresh()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "　リストビューの初期化"
    ''''-------------------------------------------------------------------------
    '''' <summary>
    '''' リストビューの初期化</summary>
    '''' <remarks>
    ''''     </remarks>
    ''''-------------------------------------------------------------------------
    Private Sub initListView()
        ' Resets lstData into a multi-select details grid with clickable headers; the sort handler
        ' needs clickable headers, and setListViewSelected needs multi-select.
        With lstData
            '描画を停止
            .BeginUpdate()
            'すべての要素をクリア
            .Items.Clear()
            ' ListView.Clear removes the columns as well as the items, so setListViewItem always
            ' adds a fresh set of columns and no columns from an earlier build remain.
            .Clear()
            '表示設定
            .View = View.Details
            '複数選択を許可
            .MultiSelect = True
            '行全体を選択
            .FullRowSelect = True
            '罫線表示
            .GridLines = True
            '列移動不可
            .AllowColumnReorder = False
            'フォーカスがない時も選択を表示
            .HideSelection = False
            'マウスオーバーでは選択しない
            .HoverSelection = False
            'カラムヘッダの動作
            .HeaderStyle = ColumnHeaderStyle.Clickable
            '描画を再開
            .EndUpdate()
        End With
    End Sub
#End Region

#Region "　リストアイテムへのデータ設定"

    ''''-------------------------------------------------------------------------
    '''' <summary>
    '''' リストアイテムへのデータ設定</summary>
    '''' <remarks>
    ''''     </remarks>
    ''''-------------------------------------------------------------------------
    Private Sub setListViewItem()

        ' Builds the columns and rows from one of two sources. For binary files the rows come from
        ' the DeviceData hashtables, and each row's Tag keeps its source hashtable. For other
        ' files the rows come from CsvData, indexed as (column, row) and starting at
        ' HeaderStartRowSetting. After that, rows whose key is already known are marked as
        ' duplicates, and user card IDs are length-checked. Rows are added unselected except for
        ' those flagged.
        With Me.lstData
            '描画を停止
            .BeginUpdate()

            ' i is reused three times: first it counts the mapped columns, then it walks the CSV
            ' rows, then it walks the list items in the duplicate marking below.
            Dim i As Integer
            ' Counts the mapped item columns in the generic non-binary path; it sizes the row
            ' array there.
            Dim n As Integer
            ' Walks ItemSetting; its index is also the basis for myCardIdColumn.
            Dim intColCount As Integer
            ' The binary path uses fixed columns chosen by import item. The other paths get one
            ' column per mapped item setting, in ItemSetting order.
            Select Case Me.myFileImportData.SettingData.FileData.FileClass
                ' Column 0 of every layout holds the selection status; the other columns follow
                ' it.
                Case EFileClass.BIN
                    ' 選択
                    .Columns.Add(myGetResource(5), 50, HorizontalAlignment.Left)
                    ' Binary destinations show name, send mode and one address value; the address
                    ' value comes from the key that belongs to the send mode.
                    Select Case Me.myFileImportData.Request.ImportItem
                        Case EImportItem.ABBR
                            ' 宛先名
                            .Columns.Add(myGetResource(6), 110, HorizontalAlignment.Left)
                            ' 送信モード
                            .Columns.Add(myGetResource(7), 100, HorizontalAlignment.Left)
                            ' 宛先情報
                            .Columns.Add(myGetResource(8), 150, HorizontalAlignment.Left)
                        ' Password-type tracks show two columns, password and info. Other tracks
                        ' show only the name in one wide column. The column count here must match
                        ' the subitems added in the TRACK row loop below.
                        Case EImportItem.TRACK
                            If Me.myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                                .Columns.Add(myGetResource(10), 150, HorizontalAlignment.Left)
                                .Columns.Add(myGetResource(11), 150, HorizontalAlignment.Left)
                            Else
                                ' One 350-pixel column, roughly the width of the two 150-pixel
                                ' columns of the password layout.
                                .Columns.Add(myGetResource(9), 350, HorizontalAlignment.Left)
                            End If
                        ' The card ID column is added only when the request imports card IDs, so
                        ' the USER row loop below adds a card subitem under the same condition.
                        Case EImportItem.USER
                            '認証ユーザー名
                            .Columns.Add(myGetResource(12), 120, HorizontalAlignment.Left)
                            '認証ユーザーEメールアドレス
                            .Columns.Add(myGetResource(13), 200, HorizontalAlignment.Left)
                            '外部IDｶｰﾄﾞ
                            If (Me.myFileImportData.Request.IsImportCardId) Then
                                .Columns.Add(myGetResource(37), 200, HorizontalAlignment.Left)
                            End If
                            ' Binary user data never runs the card length validation after the
                            ' list is built, and later duplicate checks compare only the key
                            ' column.
                            Me.myIsCardIdColumnSelected = False
                    End Select

                    '----------------------
                    ' ﾘｽﾄﾋﾞｭｰへのセット
                    Select Case Me.myFileImportData.Request.ImportItem
                        ' Adds a destination row only when the request allows its send mode; a
                        ' destination whose mode is not enabled, or matches no case, is silently
                        ' left out. Every case builds the same three subitems: name, the display
                        ' name of the send mode, and the address field belonging to that mode.
                        Case EImportItem.ABBR
                            ' Each hashtable is shown as it is and kept in the row's Tag, so
                            ' importDataSetting can add the same object to the result without
                            ' rebuilding it.
                            For Each ht As Hashtable In Me.myFileImportData.SettingData.FileData.DeviceData.AbbrCollection
                                ' The hashtable value is compared with each ESendMode member as an
                                ' object, so an entry without a SendMode key matches no case and
                                ' is skipped.
                                Select Case ht(EAbbrKey.SendMode)
                                    Case ESendMode.Email
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email = True) Then
                                            ' The row starts with empty text, which is the
                                            ' unselected status; the subitems are then added to
                                            ' the item that was just appended at Count - 1.
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(19))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.EmailToInfo)))
                                            ' The Tag is the only link between a binary row and
                                            ' its source data; importDataSetting casts it straight
                                            ' back to Hashtable.
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    ' The other send-mode cases repeat the Email pattern; only the
                                    ' option flag, the resource used for the mode name and the
                                    ' address key change.
                                    Case ESendMode.Fax
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(20))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.FaxPhoneNumber)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    Case ESendMode.Ifax
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(21))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.IFaxToInfo)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    Case ESendMode.Smb
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(22))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.SmbHost)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    Case ESendMode.Ftp
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(23))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.FtpAddress)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    Case ESendMode.IPAddressFax
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(24))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.IPAddressFaxHost)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    Case ESendMode.SipFax
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(25))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.SipFaxPhoneNumber)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    Case ESendMode.WebDav
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.WebDav = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(34))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.WebDavAddress)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                    ' The T38 IP fax destination shows its line setting as its
                                    ' address value.
                                    Case ESendMode.IPFAXT38
                                        If (Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPFaxT38 = True) Then
                                            .Items.Add("")
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.AbbrName)))
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(39))
                                            .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EAbbrKey.IPFaxT38LineSetting)))
                                            .Items(.Items.Count - 1).Tag = ht
                                        End If
                                End Select
                            Next
                        ' Every track record becomes a row; tracks are not filtered by any request
                        ' option.
                        Case EImportItem.TRACK
                            ' The subitems added here must match the columns chosen above: one for
                            ' name-type tracks, two for password-type tracks.
                            For Each ht As Hashtable In Me.myFileImportData.SettingData.FileData.DeviceData.TrackCollection
                                .Items.Add("")
                                If (Me.myFileImportData.Request.TrackRequestItems.TrackTypePassword = False) Then
                                    .Items(.Items.Count - 1).SubItems.Add(CStr(ht(ETrackKey.TrackName)))
                                Else
                                    .Items(.Items.Count - 1).SubItems.Add(CStr(ht(ETrackKey.TrackPassword)))
                                    .Items(.Items.Count - 1).SubItems.Add(CStr(ht(ETrackKey.TrackInfo)))
                                End If
                                ' Keeps the source hashtable for importDataSetting, as in the
                                ' destination loop.
                                .Items(.Items.Count - 1).Tag = ht
                            Next
                        ' Every user record becomes a row with name, address and, when requested,
                        ' a card cell.
                        Case EImportItem.USER
                            For Each ht As Hashtable In Me.myFileImportData.SettingData.FileData.DeviceData.UserCollection
                                .Items.Add("")
                                .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EUserKey.UserName)))
                                .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EUserKey.Address)))
                                ' The card cell is added only when the card column exists, so each
                                ' row has the same number of subitems as the list has columns.
                                If (Me.myFileImportData.Request.IsImportCardId) Then
                                    ' HID and HID iClass card data is not shown raw. A blank card
                                    ' ID shows as an empty cell; any other value is replaced by
                                    ' the resource 38 text.
                                    If (Me.myFileImportData.Request.CardType = ECardType.Hid OrElse Me.myFileImportData.Request.CardType = ECardType.HidIClass) Then
                                        'ばいなり形式
                                        If ht(EUserKey.CardId).ToString().Trim() = "" Then
                                            ' Trim means a card ID made only of spaces is also
                                            ' shown as empty. ToString would throw if the CardId
                                            ' key were missing.
                                            .Items(.Items.Count - 1).SubItems.Add("")
                                        Else
                                            'ビットの数を表示
                                            .Items(.Items.Count - 1).SubItems.Add(myGetResource(38))
                                        End If

                                    ElseIf (Me.myFileImportData.Request.CardType = ECardType.FcfCampus OrElse Me.myFileImportData.Request.CardType = ECardType.FcfGeneral OrElse _
                                       Me.myFileImportData.Request.CardType = ECardType.MifarePid OrElse Me.myFileImportData.Request.CardType = ECardType.LegicPid OrElse _
                                       Me.myFileImportData.Request.CardType = ECardType.Ssfc OrElse Me.myFileImportData.Request.CardType = ECardType.Multiple OrElse _
                                       Me.myFileImportData.Request.CardType = ECardType.Android) Then
                                        ' For these card types only the first 32 characters of the
                                        ' card data are shown; see getCardUserID.
                                        .Items(.Items.Count - 1).SubItems.Add(getCardUserID(CStr(ht(EUserKey.CardId))))
                                    Else
                                        ' All other card types show the card data as it is stored.
                                        .Items(.Items.Count - 1).SubItems.Add(CStr(ht(EUserKey.CardId)))
                                    End If
                                End If
                                ' The Tag keeps the full user hashtable, so the shortened or
                                ' replaced card text above affects only the display, not the
                                ' binary import.
                                .Items(.Items.Count - 1).Tag = ht
                            Next
                    End Select

                ' Text, CSV, structured text and LDIF files are shown from the CsvData grid; only
                ' text and CSV destination imports get the extra send-mode column.
                Case Else
                    ' 送信モード対象列の場合（宛先取り込み時のみ）
                    If (Me.myFileImportData.SettingData.FileData.FileClass = EFileClass.TEXT Or _
                        Me.myFileImportData.SettingData.FileData.FileClass = EFileClass.CSV) And _
                       Me.myFileImportData.Request.ImportItem = EImportItem.ABBR Then
                        ' 選択
                        .Columns.Add(myGetResource(5), 80, HorizontalAlignment.Left)
                        ' 送信モード
                        .Columns.Add(myGetResource(26), 80, HorizontalAlignment.Left)
                        ' Adds one column per item setting with Column greater than -1, and i ends
                        ' up as the number of those columns.
                        For intColCount = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                            ' Column -1 means the item is not mapped to any file column. Such
                            ' items get no list column and are skipped in the row loop as well.
                            If Me.myFileImportData.SettingData.ItemSetting(intColCount).Column > -1 Then
                                ' 検索名
                                .Columns.Add(Me.myFileImportData.SettingData.ItemSetting(intColCount).Name, 80, HorizontalAlignment.Left)
                                ' 項目数のカウント（カラム数のカウント）
                                i = i + 1
                            End If
                        Next
                        ' ht_YOMI maps each send-mode item to whether the file settings enable
                        ' that mode; only enabled modes produce rows.
                        Dim ht_YOMI As Hashtable = New Hashtable
                        ' ht maps each send-mode item to its display name; the same name goes into
                        ' column 1, where GetSendModeKey later reads it back.
                        Dim ht As Hashtable = New Hashtable
                        ' Only the modes entered here take part in the row split below. Hashtable
                        ' enumeration does not follow insertion order, so the order of rows for
                        ' one CSV line does not follow this list.
                        ht_YOMI.Add(EItems.ABBR_EMAIL, Me.myFileImportData.SettingData.AbbrSendMode_Email)
                        ht_YOMI.Add(EItems.ABBR_FAX, Me.myFileImportData.SettingData.AbbrSendMode_Fax)
                        ht_YOMI.Add(EItems.ABBR_IFAX, Me.myFileImportData.SettingData.AbbrSendMode_IFax)
                        ht_YOMI.Add(EItems.ABBR_SMB, Me.myFileImportData.SettingData.AbbrSendMode_Smb)
                        ht_YOMI.Add(EItems.ABBR_FTP, Me.myFileImportData.SettingData.AbbrSendMode_Ftp)
                        ht_YOMI.Add(EItems.ABBR_IP_ADDRESS_FAX, Me.myFileImportData.SettingData.AbbrSendMode_IPAddrFax)
                        ht_YOMI.Add(EItems.ABBR_SIP_FAX, Me.myFileImportData.SettingData.AbbrSendMode_SipFax)
                        ht_YOMI.Add(EItems.ABBR_WebDAV, Me.myFileImportData.SettingData.AbbrSendMode_WebDAV)
                        ht_YOMI.Add(EItems.ABBR_IPFaxT38, Me.myFileImportData.SettingData.AbbrSendMode_IPFaxT38)
                        ' SetSendModeName and GetSendModeKey must use the same resource texts, or
                        ' importDataSetting cannot map column 1 back to a send mode.
                        SetSendModeName(ht)

                        ' Sized for the status column, the send-mode column and the i mapped item
                        ' columns: i + 1 is the upper bound, so there are i + 2 elements. For
                        ' example, 3 mapped columns give indexes 0 to 4.
                        Dim StrData() As String = New String(i + 1) {}
                        ' Each CSV row can become several list rows, one for each enabled send
                        ' mode whose own address column is filled.
                        For i = Me.myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                            Dim DE_YOMI As DictionaryEntry
                            ' The one array is refilled for each send mode of the row. Element 0
                            ' is never assigned, so each new row starts with an empty, unselected
                            ' status.
                            For Each DE_YOMI In ht_YOMI
                                ' Disabled send modes produce no row for this line at all.
                                If Not CBool(DE_YOMI.Value) Then Continue For
                                ' Puts the send mode's display name into column 1.
                                StrData(1) = CStr(ht(DE_YOMI.Key))
                                Dim blnAdd As Boolean = False
                                ' j is the position among the mapped columns, so the item value
                                ' lands in element j + 2, after the status and send-mode columns.
                                Dim j As Integer = 0
                                ' Walks the same settings in the same order as the column build,
                                ' so each value lands under its own header.
                                For intColCount = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                    If Me.myFileImportData.SettingData.ItemSetting(intColCount).Column > -1 Then
                                        ' A search key column is not shown as written in the file;
                                        ' CommonUtl converts it, choosing reading (yomigana)
                                        ' conversion or search-key conversion from the request's
                                        ' IsYOMIKANA and IsJapan settings.
                                        If Me.myFileImportData.SettingData.ItemSetting(intColCount).Items = EItems.ABBR_SERCHKEY Then
                                            If Me.myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                                                StrData(j + 2) = CommonUtl.GetYomigana(Me.Handle, Me.myFileImportData.SettingData.FileData.CsvData(Me.myFileImportData.SettingData.ItemSetting(intColCount).Column, i), Me.myFileImportData.Request.CommonSetting.IsJapan)
                                            Else
                                                StrData(j + 2) = CommonUtl.GetSearchKey(Me.Handle, Me.myFileImportData.SettingData.FileData.CsvData(Me.myFileImportData.SettingData.ItemSetting(intColCount).Column, i), Me.myFileImportData.Request.CommonSetting.IsJapan)
                                            End If
                                        Else
                                            ' Every other item is shown as the raw file text at
                                            ' CsvData(column, row).
                                            StrData(j + 2) = Me.myFileImportData.SettingData.FileData.CsvData(Me.myFileImportData.SettingData.ItemSetting(intColCount).Column, i)
                                        End If

                                        ' 送信モードの項目に値が格納されていたらデータを表示対象とする
                                        If Not StrData(j + 2) = "" And Me.myFileImportData.SettingData.ItemSetting(intColCount).Items = DE_YOMI.Key Then
                                            ' The row is kept only if the column of this very send
                                            ' mode holds a value. For example, a line with an
                                            ' e-mail address but no fax number yields an e-mail
                                            ' row and no fax row, even when both modes are
                                            ' enabled.
                                            blnAdd = True
                                        End If
                                        ' ※設定された要素を全てListViewImportDataの列へ格納
                                        j = j + 1
                                    End If
                                Next
                                ' Lines with no filled address for any enabled mode add no rows,
                                ' so the list count can be lower or higher than the number of file
                                ' lines.
                                If blnAdd Then
                                    .Items.Add(New ListViewItem(StrData))
                                End If
                            Next
                        Next

                    Else
                        ' 選択
                        .Columns.Add(myGetResource(5), 80, HorizontalAlignment.Left)
                        ' Same mapped-column rule as in the destination layout, but without a
                        ' send-mode column, so values start at column 1.
                        For intColCount = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                            If Me.myFileImportData.SettingData.ItemSetting(intColCount).Column > -1 Then
                                .Columns.Add(Me.myFileImportData.SettingData.ItemSetting(intColCount).Name, 80, HorizontalAlignment.Left)
                                ' n counts the mapped columns and sizes strData below.
                                n += 1
                                'ユーザ画面のICカード利用の場合
                                If (Me.myFileImportData.SettingData.ItemSetting(intColCount).Items = EItems.USER_CARDID) Then
                                    ' Records where the card column sits, for the length
                                    ' validation below and for the duplicate check in
                                    ' setListViewSelected.
                                    Me.myCardIdColumn = intColCount + 1
                                    Me.myIsCardIdColumnSelected = True
                                End If
                            End If
                        Next

                        ' Holds the status in element 0 and the mapped values from element 1 on;
                        ' it is reused for every row.
                        Dim strData() As String = New String(n + 1) {}
                        Dim blnAdd As Boolean
                        Dim j As Integer
                        ' CsvData rows before HeaderStartRowSetting are not shown.
                        For i = Me.myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                            blnAdd = False
                            j = 0
                            ' j counts only the mapped settings, so the values are packed without
                            ' gaps from column 1 on.
                            For intColCount = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                If Me.myFileImportData.SettingData.ItemSetting(intColCount).Column > -1 Then
                                    ' Search key items are converted by CommonUtl before display,
                                    ' as in the destination branch.
                                    If Me.myFileImportData.SettingData.ItemSetting(intColCount).Items = EItems.ABBR_SERCHKEY Then
                                        If Me.myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                                            strData(j + 1) = CommonUtl.GetYomigana(Me.Handle, Me.myFileImportData.SettingData.FileData.CsvData(Me.myFileImportData.SettingData.ItemSetting(intColCount).Column, i), Me.myFileImportData.Request.CommonSetting.IsJapan)
                                        Else
                                            strData(j + 1) = CommonUtl.GetSearchKey(Me.Handle, Me.myFileImportData.SettingData.FileData.CsvData(Me.myFileImportData.SettingData.ItemSetting(intColCount).Column, i), Me.myFileImportData.Request.CommonSetting.IsJapan)
                                        End If
                                    Else
                                        ' All other items are shown as the raw file text.
                                        strData(j + 1) = Me.myFileImportData.SettingData.FileData.CsvData(Me.myFileImportData.SettingData.ItemSetting(intColCount).Column, i)
                                    End If
                                    ' キー項目に値が格納されていたらデータを表示対象とする
                                    If Not strData(j + 1) = "" And IsKeyItem(intColCount) Then
                                        ' A row is shown only if at least one key item, as defined
                                        ' by IsKeyItem, has a value. For example, a user line with
                                        ' a blank user name is dropped even when its e-mail
                                        ' address is filled.
                                        blnAdd = True
                                    End If
                                    ' ※設定された要素を全てListViewImportDataの列へ格納
                                    j = j + 1
                                End If
                            Next
                            ' Lines that fail the key test are left out without any message.
                            If blnAdd Then
                                .Items.Add(New ListViewItem(strData))
                            End If
                        Next
                    End If

            End Select

            ' Selecting the first row gives setSelectEnabled a row to evaluate as soon as the list
            ' appears.
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If

            With Me.myFileImportData.Request
                ' Marks track rows whose column 1 text equals any entry of KeyList. KeyList holds
                ' key values the request passes in, so these rows become permanently unselectable.
                If (.ImportItem = EImportItem.TRACK And Not .TrackRequestItems.KeyList Is Nothing) Then
                    'データがある場合
                    For i = 0 To Me.lstData.Items.Count - 1
                        ' Stops at the first match; one match is enough to lock the row.
                        For j As Integer = 0 To .TrackRequestItems.KeyList.Count - 1
                            '重複しているデータのキー項目があった場合
                            If (Me.lstData.Items(i).SubItems(1).Text = CStr(.TrackRequestItems.KeyList(j))) Then
                                ' Column 1 is compared, which is the name or the password
                                ' depending on the track layout chosen above.
                                Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                End If
                ' The same key marking for user rows, again comparing column 1 with the request's
                ' KeyList.
                If (.ImportItem = EImportItem.USER And Not .UserRequestItems.KeyList Is Nothing) Then
                    'データがある場合
                    For i = 0 To Me.lstData.Items.Count - 1
                        For j As Integer = 0 To .UserRequestItems.KeyList.Count - 1
                            '重複しているデータのキー項目があった場合
                            If (Me.lstData.Items(i).SubItems(1).Text = CStr(.UserRequestItems.KeyList(j))) Then
                                ' The user name in column 1 is the compared key.
                                Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                    ' Card checks run only when a card ID column was mapped from the file. A
                    ' failing row gets its card cell overwritten with the resource 36 text and its
                    ' status set to SELECTED_TEXT_DUP_ERROR, even if it was already marked
                    ' SELECTED_TEXT_DUP_IN.
                    If (Me.myIsCardIdColumnSelected) Then
                        ' For FeliCa the card must decode as hex to exactly 8 bytes, which is 16
                        ' hex digits. When the second card type is Mifare, 4 bytes (8 hex digits)
                        ' is accepted as well.
                        If (.CardType.Equals(ECardType.FeliCa)) Then
                            Dim IsMifare As Boolean
                            IsMifare = False
                            ' IsMifare only widens the accepted lengths; it does not change how
                            ' the data is decoded.
                            If (.CardType2.Equals(ECardType.Mifare)) Then
                                IsMifare = True
                            End If
                            For i = 0 To Me.lstData.Items.Count - 1
                                ' An empty or odd-length card value fails this exact-length check,
                                ' so a FeliCa user without a card ID is marked as an error.
                                If (Not checkCarddata(Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text, 8)) Then
                                    If (Not IsMifare) Then
                                        ' Without the Mifare fallback, any length other than 8
                                        ' bytes is an error.
                                        Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text = myGetResource(36)
                                        Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_ERROR
                                    ElseIf (Not checkCarddata(Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text, 4)) Then
                                        Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text = myGetResource(36)
                                        Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_ERROR
                                    End If
                                End If
                            Next
                        ElseIf (.CardType.Equals(ECardType.Mifare)) Then
                            ' Mifare cards need exactly 4 bytes, so "A1B2C3D4" passes and "A1B2C3"
                            ' fails.
                            For i = 0 To Me.lstData.Items.Count - 1
                                If (Not checkCarddata(Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text, 4)) Then
                                    Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text = myGetResource(36)
                                    Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_ERROR
                                End If
                            Next
                        ElseIf (.CardType.Equals(ECardType.FcfGeneral) OrElse .CardType.Equals(ECardType.FcfCampus) OrElse .CardType.Equals(ECardType.Ssfc)) Then
                            For i = 0 To Me.lstData.Items.Count - 1
                                ' These three card types need exactly 272 bytes, which is 544 hex
                                ' digits.
                                If (Not checkCarddata(Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text, 272)) Then
                                    Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text = myGetResource(36)
                                    Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_ERROR
                                End If
                            Next
                        ElseIf (.CardType.Equals(ECardType.Hid) OrElse .CardType.Equals(ECardType.HidIClass) OrElse _
                                   .CardType.Equals(ECardType.FelicaPrivate)) Then
                            For i = 0 To Me.lstData.Items.Count - 1
                                ' HID, HID iClass and FeliCa private need exactly 16 bytes, which
                                ' is 32 hex digits.
                                If (Not checkCarddata(Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text, 16)) Then
                                    Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text = myGetResource(36)
                                    Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_ERROR
                                End If
                            Next
                        ElseIf (.CardType.Equals(ECardType.ExtraCardType_117)) Then
                            For i = 0 To Me.lstData.Items.Count - 1
                                ' This type is checked as ASCII text rather than hex: the trimmed
                                ' value may be at most 256 characters, and an empty value passes.
                                If (Not checkCarddata(Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text, 256)) Then
                                    Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text = myGetResource(36)
                                    Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_ERROR
                                End If
                            Next
                        Else
                            For i = 0 To Me.lstData.Items.Count - 1
                                ' All remaining types may decode to at most 512 bytes of hex; an
                                ' empty value passes, and an odd number of digits fails.
                                If (Not checkCarddata(Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text, 512)) Then
                                    Me.lstData.Items(i).SubItems(Me.myCardIdColumn).Text = myGetResource(36)
                                    Me.lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_ERROR
                                End If
                            Next
                        End If
                    End If
                End If
            End With

            'バイナリ以外の場合は列の幅を内容に合わせる
            If (Not myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN) Then
                ' Binary layouts keep their fixed pixel widths; file layouts are resized because
                ' their headers come from the item setting names.
                Dim col As Integer
                For col = 0 To .Columns.Count - 1
                    ' A width of -2 makes the ListView size each column to fit its header and its
                    ' contents.
                    .Columns(col).Width = -2
                Next
            End If

            '描画を再開
            .EndUpdate()
            ' Selects the first row again after drawing resumes, so the highlight is visible once
            ' the update ends.
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If
            ' Focus ends on the list, so keyboard selection and the Apps-key menu work at once.
            Me.btnSelect_Acs.Focus()
            Me.lstData.Focus()
            ' Shows the total row count; the selected count in lblSelectCount_No is only updated
            ' by setListViewSelected.
            Me.lblListCount_No.Text = .Items.Count.ToString

        End With

    End Sub
#End Region

#Region "SendModeの名称設定"
    ''' <summary>
    ''' Fills the given table with the display name of each send-mode item. The row build uses it to
    ''' write column 1, and importDataSetting passes it to GetSendModeKey to read column 1 back, so
    ''' both tables must come from this one method.
    ''' </summary>
    Private Sub SetSendModeName(ByRef ht As Hashtable)
        ht.Add(EItems.ABBR_EMAIL, myGetResource(27))
        ht.Add(EItems.ABBR_IFAX, myGetResource(29))
        ht.Add(EItems.ABBR_SMB, myGetResource(30))
        ht.Add(EItems.ABBR_FTP, myGetResource(31))
        ht.Add(EItems.ABBR_IP_ADDRESS_FAX, myGetResource(32))
        ht.Add(EItems.ABBR_SIP_FAX, myGetResource(33))
        ht.Add(EItems.ABBR_WebDAV, myGetResource(34))
        ht.Add(EItems.ABBR_FAX, myGetResource(28))
        ht.Add(EItems.ABBR_IPFaxT38, myGetResource(39))
    End Sub
#End Region

#Region "　キー項目取得　"
    ''' <summary>
    ''' キー項目取得
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Function IsKeyItem(ByVal intCol As Integer) As Boolean
        ' Reports whether the item setting at intCol holds the key that decides if a CSV row is
        ' shown. For destinations that is any address item; for tracks it is the name or the
        ' password, depending on the track type; for users it is the user name.
        With Me.myFileImportData
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    Select Case .SettingData.ItemSetting(intCol).Items
                        Case EItems.ABBR_EMAIL, _
                             EItems.ABBR_FAX, _
                             EItems.ABBR_IFAX, _
                             EItems.ABBR_SMB, _
                             EItems.ABBR_FTP, _
                             EItems.ABBR_IP_ADDRESS_FAX, _
                             EItems.ABBR_SIP_FAX, _
                             EItems.ABBR_WebDAV, _
                             EItems.ABBR_IPFaxT38
                            ' Any one filled address column is enough to show a destination row in
                            ' the generic path.
                            Return True
                    End Select
                Case EImportItem.TRACK
                    ' The key follows the track layout: name-type tracks need a name,
                    ' password-type tracks need a password.
                    If .Request.TrackRequestItems.TrackTypePassword = False Then
                        If .SettingData.ItemSetting(intCol).Items = EItems.TRACK_NAME Then
                            Return True
                        End If
                    Else
                        If .SettingData.ItemSetting(intCol).Items = EItems.TRACK_PASSWORD Then
                            Return True
                        End If
                    End If
                Case EImportItem.USER
                    ' Users are shown only when they have a user name.
                    If .SettingData.ItemSetting(intCol).Items = EItems.USER_NAME Then
                        Return True
                    End If
            End Select
        End With
        ' Items of any other kind, and import kinds not listed, never count as keys.
        Return False
    End Function
#End Region

#Region "　イベントハンドラ"

    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     列ヘッダーがクリックされたときに発生します。</summary>
    ''' <param name="sender">
    '''     イベントの発生源。</param>
    ''' <param name="e">
    '''     イベント データを格納している <see cref="ColumnClickEventArgs" /> 。</param>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------
    Private Sub lstData_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick
        ' Clicking a column flips its sort direction and resets every other column, so switching
        ' to a new column always sorts it ascending first.
        Dim i As Integer

        ' Any sort failure is ignored apart from restoring the cursor, so the list simply stays in
        ' its previous order.
        Try
            Cursor.Current = Cursors.WaitCursor

            ' mySortAscending has one slot per column, sized in mySetting after the columns were
            ' added.
            For i = 0 To lstData.Columns.Count - 1
                If i = e.Column Then
                    ' False means the next click sorts ascending; after sorting, the flag records
                    ' the direction just applied.
                    If mySortAscending(i) = False Then
                        lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(i) = True
                    Else
                        lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(i) = False
                    End If
                Else
                    ' Resetting the other columns means returning to one of them starts ascending
                    ' again.
                    mySortAscending(i) = False
                End If
            Next
            ' Sort uses the comparer just assigned. Sorting moves only whole rows, so status text
            ' and Tag stay with their rows.
            lstData.Sort()

            ' Restores the cursor on the normal path; the Catch restores it when sorting fails.
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' 例外処理
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     リストがダブルクリックされたときに発生します。</summary>
    ''' <param name="sender">
    '''     イベントの発生源。</param>
    ''' <param name="e">
    '''     イベント データを格納している <see cref="EventArgs" /> 。</param>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
        ' A double-click on empty space selects nothing, so there is nothing to toggle.
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        ' Toggles the highlighted rows by looking only at the first one: an empty status, meaning
        ' unselected, selects them, and any other status deselects them.
        setListViewSelected(lstData.Items(lstData.SelectedIndices(0)).Text = "")
    End Sub

    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     選択ボタンがクリックされたときに発生します。</summary>
    ''' <param name="sender">
    '''     イベントの発生源。</param>
    ''' <param name="e">
    '''     イベント データを格納している <see cref="System.EventArgs" /> 。</param>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        ' Marks every highlighted row as selected, then hands focus back to the list so the user
        ' can keep moving through it with the keyboard.
        setListViewSelected(True)
        lstData.Focus()
    End Sub

    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     解除ボタンがクリックされたときに発生します。</summary>
    ''' <param name="sender">
    '''     イベントの発生源。</param>
    ''' <param name="e">
    '''     イベント データを格納している <see cref="System.EventArgs" /> 。</param>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------
    Private Sub btnUnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click
        ' Clears the mark on every highlighted row, skipping locked ones, then returns focus to
        ' the list.
        setListViewSelected(False)
        lstData.Focus()
    End Sub

    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     メニューの選択設定がクリックされたときに発生します。</summary>
    ''' <param name="sender">
    '''     イベントの発生源。</param>
    ''' <param name="e">
    '''     イベント データを格納している <see cref="System.EventArgs" /> 。</param>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------
    Private Sub mnuSelect_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_Select.Click
        ' Context-menu version of the Select button; focus is already on the list because the menu
        ' opened over it.
        setListViewSelected(True)
    End Sub

    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     メニューの選択解除がクリックされたときに発生します。</summary>
    ''' <param name="sender">
    '''     イベントの発生源。</param>
    ''' <param name="e">
    '''     イベント データを格納している <see cref="System.EventArgs" /> 。</param>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------
    Private Sub mnuSelect_UnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_UnSelect.Click
        ' Context-menu version of the Deselect button.
        setListViewSelected(False)
    End Sub

    ''' <summary>
    ''' ListViewでの選択処理
    ''' </summary>
    ''' <param name="blnSelect">選択有無</param>
    ''' <remarks></remarks>
    Private Sub setListViewSelected(ByVal blnSelect As Boolean)
        ' Applies blnSelect to every highlighted row that is not locked by SELECTED_TEXT_DUP_IN or
        ' SELECTED_TEXT_DUP_ERROR. For non-destination imports it then re-runs the duplicate
        ' check. Finally it recounts the selected rows and updates the Import button and the
        ' selection controls.
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If
        ' The duplicate check compares every pair of rows, so it can take noticeable time on long
        ' lists.
        Cursor.Current = Cursors.WaitCursor

        Dim intCount As Integer

        Dim j As Integer

        'データの更新
        For i As Integer = 0 To Me.lstData.SelectedIndices.Count - 1
            ' Locked rows are never changed. A SELECTED_TEXT_DUP_ME row can be selected or
            ' deselected here, because the recheck below decides its state again.
            With Me.lstData.Items(Me.lstData.SelectedIndices(i))
                If Not .Text = SELECTED_TEXT_DUP_IN And Not .Text = SELECTED_TEXT_DUP_ERROR Then
                    If Not .Text = SELECTED_TEXT_DUP_IN Then
                        If blnSelect = True Then
                            '選択
                            .Text = SELECTED_TEXT_SELECT
                        Else
                            '選択解除
                            .Text = SELECTED_TEXT_UNSELECT
                        End If
                    End If
                End If

            End With
        Next
        ' #763 csv ファイルからの読込みで宛先を複数登録した際に重複したエラーになる。
        If Me.myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
            '重複項目チェック
            For i As Integer = 0 To Me.lstData.Items.Count - 1
                ' All duplicate marks are first turned back into selections, so rows whose partner
                ' was just deselected become plain selections again before the recheck.
                With Me.lstData.Items(i)
                    If .Text = SELECTED_TEXT_DUP_ME Then
                        .Text = SELECTED_TEXT_SELECT
                    End If
                End With
            Next
            'カード番号の処理
            If (Not Me.myIsCardIdColumnSelected) Then
                'Bin形式ファイルの場合
                Me.myCardIdColumn = 1
            End If

            'データの格納（重複チェックを見やすくするため）
            ReDim Me.mySelectAndKeys(Me.myCardIdColumn, Me.lstData.Items.Count - 1)
            ' Holds one row's card ID in upper case, so "ab12" and "AB12" count as the same card.
            Dim upStrCardId As String
            ' mySelectAndKeys(0, j) holds the status, (1, j) the key from column 1 and
            ' (myCardIdColumn, j) the card ID when a card column exists. Copying them into one
            ' array keeps the pairwise loop below from reading subitems over and over.
            For j = 0 To Me.lstData.Items.Count - 1
                Me.mySelectAndKeys(0, j) = Me.lstData.Items(j).SubItems(0).Text
                'Key項目
                Me.mySelectAndKeys(1, j) = Me.lstData.Items(j).SubItems(1).Text
                'ICカード利用がある場合だけ考慮
                If (Me.myIsCardIdColumnSelected) Then
                    ' Reads the card cell. Rows that failed validation show the resource 36 text
                    ' here, but they are locked, so they never take part as selected rows.
                    upStrCardId = Me.lstData.Items(j).SubItems(Me.myCardIdColumn).Text
                    ' Leaves an empty or missing card ID as it is, so no card comparison is made
                    ' for that row.
                    If (Not String.IsNullOrEmpty(upStrCardId)) Then
                        upStrCardId = upStrCardId.ToUpper()
                    End If
                    ' When myCardIdColumn is 1 this slot holds the key, so only the name
                    ' comparison remains in effect.
                    Me.mySelectAndKeys(Me.myCardIdColumn, j) = upStrCardId
                End If

            Next

            '重複項目チェック
            For i As Integer = 0 To Me.lstData.Items.Count - 1
                '選択行なら重複チェック
                If Me.mySelectAndKeys(0, i) = SELECTED_TEXT_SELECT Then
                    ' Compares each selected row only with later rows, so each pair is checked
                    ' once. The later row may already be a duplicate from an earlier pair.
                    For j = i + 1 To Me.lstData.Items.Count - 1
                        '選択行と選択行、選択行と重複行の重複チェックを行う
                        If Me.mySelectAndKeys(0, j) = SELECTED_TEXT_SELECT Or Me.mySelectAndKeys(0, j) = SELECTED_TEXT_DUP_ME Then
                            'キー項目（名前）またはカード情報が重複する場合
                            If Me.mySelectAndKeys(1, i) = Me.mySelectAndKeys(1, j) OrElse (Not String.IsNullOrEmpty(Me.mySelectAndKeys(Me.myCardIdColumn, i)) AndAlso Me.mySelectAndKeys(Me.myCardIdColumn, i) = Me.mySelectAndKeys(Me.myCardIdColumn, j)) Then
                                ' Both rows of a pair become SELECTED_TEXT_DUP_ME in the array and
                                ' in the list. For example, users named "sato" and "ito" whose
                                ' card IDs are both "AB12" after upper-casing both become
                                ' duplicates, and neither is counted.
                                Me.mySelectAndKeys(0, i) = SELECTED_TEXT_DUP_ME
                                Me.mySelectAndKeys(0, j) = SELECTED_TEXT_DUP_ME
                                lstData.Items(i).Text = SELECTED_TEXT_DUP_ME
                                lstData.Items(j).Text = SELECTED_TEXT_DUP_ME
                            End If
                        End If
                    Next
                End If
            Next
        End If

        '選択数設定処理
        For i As Integer = 0 To Me.lstData.Items.Count - 1
            ' Only plain selections are counted, so duplicate rows block import until the user
            ' deselects one row of each pair.
            Select Case Me.lstData.Items(i).Text
                Case SELECTED_TEXT_SELECT
                    intCount += 1
            End Select
        Next
        ' chkImport parses this label text to compare the selection against the import limit.
        Me.lblSelectCount_No.Text = intCount.ToString()

        '取込みボタン可不可
        If intCount > 0 Then
            ' Import is enabled only while at least one row has the plain selected status.
            Me.btnImport_Acs.Enabled = True
        Else
            Me.btnImport_Acs.Enabled = False
        End If

        setSelectEnabled()
    End Sub
    ''' <summary>
    ''' Enables Select when the highlighted row or rows may be marked, and Deselect when at least
    ''' one of them is marked. When nothing is highlighted, all four controls are disabled.
    ''' </summary>
    Private Sub setSelectEnabled()
        If lstData.SelectedIndices.Count < 1 Then
            'ボタン無効
            Me.btnSelect_Acs.Enabled = False
            Me.btnUnSelect_Acs.Enabled = False
            Me.mnuSelect_Select.Enabled = False
            Me.mnuSelect_UnSelect.Enabled = False
            Exit Sub
        End If

        ' Every path through this method resets the cursor to the default at the end.
        Cursor.Current = Cursors.WaitCursor

        Dim existSelect As Boolean
        Dim existAllowed As Boolean
        Dim intCount As Integer

        ' A single row and several rows use different rules; see the two branches below.
        With lstData
            ' 選択行数が一行のとき
            If .SelectedIndices.Count = 1 Then
                With .SelectedItems(0)
                    ' A single row can be selected only when its status is empty, so a highlighted
                    ' locked row disables Select.
                    If Not existAllowed AndAlso .Text = SELECTED_TEXT_UNSELECT Then
                        existAllowed = True
                    End If
                    ' A single row counts as deselectable when it is selected or a duplicate;
                    ' locked rows disable both controls.
                    If Not existSelect AndAlso ((.Text = SELECTED_TEXT_SELECT) Or (.Text = SELECTED_TEXT_DUP_ME)) Then
                        existSelect = True
                    End If
                End With
                ' 行が複数の時
            Else
                ' With several rows highlighted, Select starts enabled and any error or duplicate
                ' row turns it off. Rows with SELECTED_TEXT_DUP_IN do not turn it off, because
                ' setListViewSelected skips them anyway.
                existSelect = False
                existAllowed = True
                For intCount = 0 To .SelectedIndices.Count - 1
                    With .SelectedItems(intCount)
                        '選択されている行にエラーまたは重複が一つでも存在したらボタン表示不可
                        If (.Text = SELECTED_TEXT_DUP_ERROR) Or (.Text = SELECTED_TEXT_DUP_ME) Then
                            ' One error or duplicate row among those highlighted is enough to
                            ' disable Select for the whole group.
                            existAllowed = False
                        End If
                        ' Unlike the single-row case, duplicate rows alone do not enable Deselect
                        ' when several rows are highlighted.
                        If .Text = SELECTED_TEXT_SELECT Then
                            existSelect = True
                        End If
                    End With
                Next
            End If
        End With

        ' 処理済みの行が選択されている場合
        Me.btnSelect_Acs.Enabled = existAllowed
        ' The menu items mirror the buttons, so both ways of changing the selection stay in step.
        Me.btnUnSelect_Acs.Enabled = existSelect
        Me.mnuSelect_Select.Enabled = existAllowed
        Me.mnuSelect_UnSelect.Enabled = existSelect
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>キーアップイベントハンドラ</summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している Windows.Forms.KeyEventArgs </param>
    ''' <remarks></remarks>
    Private Sub lstData_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
        'ボタン可否
        setSelectEnabled()

        ' Button state is refreshed first, because keyboard navigation changes the highlighted
        ' rows.
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        'メニュー表示
        Dim point As System.Drawing.Point
        ' The Apps (context menu) key opens the selection menu next to the first highlighted row
        ' instead of at the mouse position.
        Select Case e.KeyCode
            Case Keys.Apps
                ' The menu opens 10 pixels in from the row's top-left corner.
                point.X = lstData.Items(lstData.SelectedIndices(0)).Bounds.X + 10
                point.Y = lstData.Items(lstData.SelectedIndices(0)).Bounds.Y + 10
                ' Keeps the menu at least 20 pixels above the list's bottom edge when the row is
                ' scrolled near or below it.
                If (point.Y > lstData.Size.Height - 20) Then
                    point.Y = lstData.Size.Height - 20
                End If
                ' A row scrolled off to the left would give a negative X, so the menu is pinned to
                ' the left edge.
                If (point.X < 0) Then
                    point.X = 0
                End If
                ' The lower bound of 20 is applied last and wins. For example, a row at Y = 5
                ' gives 15, which becomes 20, and a list less than 40 pixels high also ends at 20.
                If point.Y < 20 Then
                    point.Y = 20
                End If
                ' The point is relative to lstData because the control is passed to Show.
                Me.mnuSelect.Show(lstData, point)
        End Select
    End Sub

    ''' <summary>マウスボタンUpイベントハンドラ</summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している Windows.Forms.MouseEventArgs </param>
    ''' <remarks></remarks>
    Private Sub lstData_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp
        'ボタン可否
        setSelectEnabled()

        ' Button state is refreshed after every mouse release, since clicks and drags change the
        ' highlighted rows.
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        'メニュー表示
        Dim point As System.Drawing.Point
        ' Only the right button opens the menu; a left click changes only the highlight.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The menu opens 10 pixels below and to the right of the click point, relative to the
            ' list.
            point.X = e.X + 10
            point.Y = e.Y + 10
            Me.mnuSelect.Show(lstData, point)
        End If

    End Sub

    ''' <summary>
    ''' 取込み内容をfileImportDataに設定するﾒｿｯﾄﾞ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub importDataSetting()
        ' Fills Result.DeviceData from the rows whose status is the plain selection; duplicate,
        ' locked and unselected rows are skipped. For destinations it also records the auto-change
        ' check states. It runs only after chkImport has passed.
        With Me.myFileImportData
            Select Case .SettingData.FileData.FileClass
                ' Binary rows are imported as their original hashtables taken from the Tag,
                ' without any change or added edit flag.
                Case EFileClass.BIN
                    Select Case .Request.ImportItem
                        Case EImportItem.ABBR
                            For i As Integer = 0 To Me.lstData.Items.Count - 1
                                If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                    ' The very hashtable that was read from the device data is
                                    ' added to the result collection.
                                    .Result.DeviceData.AbbrCollection.Add(DirectCast(Me.lstData.Items(i).Tag, Hashtable))
                                End If
                            Next
                        Case EImportItem.TRACK
                            For i As Integer = 0 To Me.lstData.Items.Count - 1
                                If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                    .Result.DeviceData.TrackCollection.Add(DirectCast(Me.lstData.Items(i).Tag, Hashtable))
                                End If
                            Next
                        Case EImportItem.USER
                            For i As Integer = 0 To Me.lstData.Items.Count - 1
                                If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                    .Result.DeviceData.UserCollection.Add(DirectCast(Me.lstData.Items(i).Tag, Hashtable))
                                End If
                            Next
                    End Select
                ' File rows are rebuilt into new hashtables from the subitem texts, keyed by the
                ' mapped item settings, and each gets EditFlag Registered.
                Case Else
                    Select Case .Request.ImportItem
                        Case EImportItem.ABBR
                            ' In text and CSV destination imports each list row already stands for
                            ' one send mode, so the mode is read back from column 1.
                            If Me.myFileImportData.SettingData.FileData.FileClass = EFileClass.TEXT Or _
                               Me.myFileImportData.SettingData.FileData.FileClass = EFileClass.CSV Then
                                ' 送信モード項目と送信モードの対応
                                Dim htSendMode As Hashtable = New Hashtable
                                ' SwitchName holds the same display names SetSendModeName wrote
                                ' into column 1 while the list was built.
                                Dim SwitchName As Hashtable = New Hashtable
                                ' Maps each send-mode item to the ESendMode value stored under
                                ' EAbbrKey.SendMode.
                                htSendMode.Add(EItems.ABBR_EMAIL, ESendMode.Email)
                                htSendMode.Add(EItems.ABBR_FAX, ESendMode.Fax)
                                htSendMode.Add(EItems.ABBR_IFAX, ESendMode.Ifax)
                                htSendMode.Add(EItems.ABBR_SMB, ESendMode.Smb)
                                htSendMode.Add(EItems.ABBR_FTP, ESendMode.Ftp)
                                htSendMode.Add(EItems.ABBR_IP_ADDRESS_FAX, ESendMode.IPAddressFax)
                                htSendMode.Add(EItems.ABBR_SIP_FAX, ESendMode.SipFax)
                                htSendMode.Add(EItems.ABBR_WebDAV, ESendMode.WebDav)
                                htSendMode.Add(EItems.ABBR_IPFaxT38, ESendMode.IPFAXT38)
                                SetSendModeName(SwitchName)

                                ' Each selected list row becomes one destination record.
                                For i As Integer = 0 To Me.lstData.Items.Count - 1
                                    If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                        Dim ht As New Hashtable
                                        Dim blnAddData As Boolean = False
                                        Dim blnAddSerchKey As Boolean = False

                                        ' Finds which send-mode item's display name column 1
                                        ' starts with; see GetSendModeKey.
                                        Dim objSendModeKey As Object = GetSendModeKey(Me.lstData.Items(i).SubItems(1).Text, SwitchName)

                                        ' The send mode is stored first; the loop below adds the
                                        ' address fields.
                                        ht.Add(EAbbrKey.SendMode, htSendMode(objSendModeKey))

                                        Dim j As Integer
                                        ' First pass: a mapped search key item means the search
                                        ' key comes from the file rather than being derived from
                                        ' the name.
                                        For j = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                            Select Case Me.myFileImportData.SettingData.ItemSetting(j).Items
                                                Case EItems.ABBR_SERCHKEY
                                                    blnAddSerchKey = True
                                            End Select
                                        Next
                                        ' Second pass: each item kind goes to its EAbbrKey slot.
                                        ' The subitem index is the item setting index plus two,
                                        ' for the status and send-mode columns.
                                        For j = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                            Select Case Me.myFileImportData.SettingData.ItemSetting(j).Items
                                                Case EItems.ABBR_NO
                                                    ' Values are taken as displayed text, so a search
                                                    ' key column holds the converted key produced during
                                                    ' the row build.
                                                    ht.Add(EAbbrKey.AbbrNo, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_NAME
                                                    blnAddData = True
                                                    ht.Add(EAbbrKey.AbbrName, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                    ' Without a search key column, and when reading
                                                    ' conversion is off, the search key is derived from
                                                    ' the name by CommonUtl.GetSearchKey.
                                                    If Not blnAddSerchKey AndAlso Not Me.myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                                                        ht.Add(EAbbrKey.SerchKey, CommonUtl.GetSearchKey(Me.Handle, Me.lstData.Items(i).SubItems(j + 2).Text, Me.myFileImportData.Request.CommonSetting.IsJapan))
                                                    End If
                                                Case EItems.ABBR_EMAIL
                                                    ht.Add(EAbbrKey.EmailToInfo, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_FAX
                                                    ht.Add(EAbbrKey.FaxPhoneNumber, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IFAX
                                                    ht.Add(EAbbrKey.IFaxToInfo, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_SMB
                                                    ht.Add(EAbbrKey.SmbHost, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_SMB_PATH
                                                    ht.Add(EAbbrKey.SmbFolder, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_SMB_ID
                                                    ht.Add(EAbbrKey.SmbUser, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_SMB_PASS
                                                    ht.Add(EAbbrKey.SmbPassword, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_FTP
                                                    ht.Add(EAbbrKey.FtpAddress, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_FTP_PATH
                                                    ht.Add(EAbbrKey.FtpFolder, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_FTP_PORT_NO
                                                    ht.Add(EAbbrKey.FtpPortNo, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_FTP_ID
                                                    ht.Add(EAbbrKey.FtpUser, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_FTP_PASS
                                                    ht.Add(EAbbrKey.FtpPassword, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_SERCHKEY
                                                    ht.Add(EAbbrKey.SerchKey, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IP_ADDRESS_FAX
                                                    ht.Add(EAbbrKey.IPAddressFaxHost, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IP_PORT_NO
                                                    ht.Add(EAbbrKey.IPAddressFaxPortNo, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_SIP_FAX
                                                    ht.Add(EAbbrKey.SipFaxPhoneNumber, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_WebDAV
                                                    ht.Add(EAbbrKey.WebDavAddress, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_WebDAV_PATH
                                                    ht.Add(EAbbrKey.WebDavFolder, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_WebDAV_PORT_NO
                                                    ht.Add(EAbbrKey.WebDavPortNo, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_WebDAV_ID
                                                    ht.Add(EAbbrKey.WebDavUser, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_WebDAV_PASS
                                                    ht.Add(EAbbrKey.WebDavPassword, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IPFaxT38
                                                    ht.Add(EAbbrKey.IPFaxT38LineSetting, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IPFaxT38_TransmissionMethod
                                                    ht.Add(EAbbrKey.IPFaxT38TransmissionMethod, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IPFaxT38_DirectMethodIPAddressURI
                                                    ht.Add(EAbbrKey.IPFaxT38DirectMethodIPAddressURI, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IPFaxT38_DirectMethodPortNumber
                                                    ht.Add(EAbbrKey.IPFaxT38DirectMethodPortNumber, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IPFaxT38_SipServerMethodSipUserName
                                                    ht.Add(EAbbrKey.IPFaxT38SipServerMethodSipUserName, Me.lstData.Items(i).SubItems(j + 2).Text)
                                                Case EItems.ABBR_IPFaxT38_ConnectionMode
                                                    ht.Add(EAbbrKey.IPFaxT38ConnectionMode, Me.lstData.Items(i).SubItems(j + 2).Text)
                                            End Select
                                        Next
                                        ' A record with neither a name nor a search key column
                                        ' gets a search key that CommonUtl.GetSearchKey derives
                                        ' from an empty string, so the key is always present in
                                        ' that case.
                                        If (Not blnAddData And Not blnAddSerchKey) Then
                                            ht.Add(EAbbrKey.SerchKey, CommonUtl.GetSearchKey(Me.Handle, "", Me.myFileImportData.Request.CommonSetting.IsJapan))
                                        End If
                                        ' 更新フラグの設定を追加
                                        ht.Add(EAbbrKey.EditFlag, EEditFlag.Registered)

                                        Select Case myFileImportData.SettingData.FileData.FileClass
                                            Case EFileClass.CSV, EFileClass.TEXT
                                                .Result.DeviceData.AbbrCollection.Add(ht)
                                            Case EFileClass.STRUCTURED_TEXT, EFileClass.LDIF
                                                Select Case myFileImportData.SettingData.AbbrSendModeSelected
                                                    Case FFixed.EAbbrSendMode.EMAIL
                                                        ht.Add(EAbbrKey.SendMode, ESendMode.Email)
                                                    Case FFixed.EAbbrSendMode.FAX
                                                        ht.Add(EAbbrKey.SendMode, ESendMode.Fax)
                                                    Case FFixed.EAbbrSendMode.IFAX
                                                        ht.Add(EAbbrKey.SendMode, ESendMode.Ifax)
                                                End Select
                                                .Result.DeviceData.AbbrCollection.Add(ht)
                                            Case EFileClass.BIN
                                                '宛先はバイナリ値取り込み不可
                                                .Result.DeviceData.AbbrCollection.Add(ht)
                                        End Select
                                    End If
                                Next
                            Else
                                ' This branch handles structured text and LDIF destination
                                ' imports. There is no send-mode column, so values start at column
                                ' 1.
                                For i As Integer = 0 To Me.lstData.Items.Count - 1
                                    If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                        Dim ht As New Hashtable
                                        Dim blnAddData As Boolean = False
                                        Dim blnAddSerchKey As Boolean = False

                                        Dim intSerch As Integer
                                        ' The same two passes as in the CSV branch: look for a
                                        ' search key column first, then copy the fields.
                                        For intSerch = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                            Select Case Me.myFileImportData.SettingData.ItemSetting(intSerch).Items
                                                Case EItems.ABBR_SERCHKEY
                                                    blnAddSerchKey = True
                                            End Select
                                        Next

                                        Dim j As Integer
                                        ' The subitem index is the item setting index plus one,
                                        ' for the status column only.
                                        For j = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                            Select Case Me.myFileImportData.SettingData.ItemSetting(j).Items
                                                Case EItems.ABBR_NO
                                                    ' Each item kind is stored under its EAbbrKey; this
                                                    ' list has no IP address fax, SIP fax or WebDAV
                                                    ' items.
                                                    ht.Add(EAbbrKey.AbbrNo, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_NAME
                                                    blnAddData = True
                                                    ht.Add(EAbbrKey.AbbrName, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                    If Not blnAddSerchKey AndAlso Not Me.myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                                                        ht.Add(EAbbrKey.SerchKey, CommonUtl.GetSearchKey(Me.Handle, Me.lstData.Items(i).SubItems(j + 1).Text, Me.myFileImportData.Request.CommonSetting.IsJapan))
                                                    End If
                                                Case EItems.ABBR_EMAIL
                                                    ht.Add(EAbbrKey.EmailToInfo, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_FAX
                                                    ht.Add(EAbbrKey.FaxPhoneNumber, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_IFAX
                                                    ht.Add(EAbbrKey.IFaxToInfo, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_SMB
                                                    ht.Add(EAbbrKey.SmbHost, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_SMB_PATH
                                                    ht.Add(EAbbrKey.SmbFolder, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_SMB_ID
                                                    ht.Add(EAbbrKey.SmbUser, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_SMB_PASS
                                                    ht.Add(EAbbrKey.SmbPassword, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_FTP
                                                    ht.Add(EAbbrKey.FtpAddress, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_FTP_PATH
                                                    ht.Add(EAbbrKey.FtpFolder, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_FTP_ID
                                                    ht.Add(EAbbrKey.FtpUser, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_FTP_PASS
                                                    ht.Add(EAbbrKey.FtpPassword, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_SERCHKEY
                                                    ht.Add(EAbbrKey.SerchKey, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_IPFaxT38
                                                    ht.Add(EAbbrKey.IPFaxT38LineSetting, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_IPFaxT38_TransmissionMethod
                                                    ht.Add(EAbbrKey.IPFaxT38TransmissionMethod, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_IPFaxT38_DirectMethodIPAddressURI
                                                    ht.Add(EAbbrKey.IPFaxT38DirectMethodIPAddressURI, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_IPFaxT38_DirectMethodPortNumber
                                                    ht.Add(EAbbrKey.IPFaxT38DirectMethodPortNumber, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_IPFaxT38_SipServerMethodSipUserName
                                                    ht.Add(EAbbrKey.IPFaxT38SipServerMethodSipUserName, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                Case EItems.ABBR_IPFaxT38_ConnectionMode
                                                    ht.Add(EAbbrKey.IPFaxT38ConnectionMode, Me.lstData.Items(i).SubItems(j + 1).Text)
                                            End Select
                                        Next
                                        ' Same fallback as the CSV branch: a record without name
                                        ' and search key gets a search key generated from an empty
                                        ' string.
                                        If Not blnAddData And Not blnAddSerchKey Then
                                            ht.Add(EAbbrKey.SerchKey, CommonUtl.GetSearchKey(Me.Handle, "", Me.myFileImportData.Request.CommonSetting.IsJapan))
                                        End If
                                        ' 更新フラグの設定を追加
                                        ht.Add(EAbbrKey.EditFlag, EEditFlag.Registered)

                                        ' The send mode of a structured file is not in its rows,
                                        ' so it is taken from the one mode chosen for the whole
                                        ' file.
                                        Select Case myFileImportData.SettingData.FileData.FileClass
                                            Case EFileClass.CSV, EFileClass.TEXT
                                                Dim htEx(5) As Hashtable
                                                For k As Integer = 0 To htEx.Length - 1
                                                    htEx(k) = DirectCast(ht.Clone(), Hashtable)
                                                Next
                                                Dim htEx2 As New Hashtable
                                                htEx2 = DirectCast(ht.Clone(), Hashtable)
                                                If myFileImportData.SettingData.AbbrSendMode_Email Then
                                                    htEx(0).Add(EAbbrKey.SendMode, ESendMode.Email)
                                                    .Result.DeviceData.AbbrCollection.Add(htEx(0))
                                                End If
                                                If myFileImportData.SettingData.AbbrSendMode_Fax Then
                                                    htEx(1).Add(EAbbrKey.SendMode, ESendMode.Fax)
                                                    .Result.DeviceData.AbbrCollection.Add(htEx(1))
                                                End If
                                                If myFileImportData.SettingData.AbbrSendMode_IFax Then
                                                    htEx(2).Add(EAbbrKey.SendMode, ESendMode.Ifax)
                                                    .Result.DeviceData.AbbrCollection.Add(htEx(2))
                                                End If
                                                If myFileImportData.SettingData.AbbrSendMode_Smb Then
                                                    htEx(3).Add(EAbbrKey.SendMode, ESendMode.Smb)
                                                    .Result.DeviceData.AbbrCollection.Add(htEx(3))
                                                End If
                                                If myFileImportData.SettingData.AbbrSendMode_Ftp Then
                                                    htEx(4).Add(EAbbrKey.SendMode, ESendMode.Ftp)
                                                    .Result.DeviceData.AbbrCollection.Add(htEx(4))
                                                End If
                                            ' The file-wide choice of e-mail, fax or internet fax
                                            ' becomes the record's send mode; any other choice
                                            ' leaves the record without a SendMode key.
                                            Case EFileClass.STRUCTURED_TEXT, EFileClass.LDIF
                                                Select Case myFileImportData.SettingData.AbbrSendModeSelected
                                                    Case FFixed.EAbbrSendMode.EMAIL
                                                        ht.Add(EAbbrKey.SendMode, ESendMode.Email)
                                                    Case FFixed.EAbbrSendMode.FAX
                                                        ht.Add(EAbbrKey.SendMode, ESendMode.Fax)
                                                    Case FFixed.EAbbrSendMode.IFAX
                                                        ht.Add(EAbbrKey.SendMode, ESendMode.Ifax)
                                                End Select
                                                .Result.DeviceData.AbbrCollection.Add(ht)
                                            Case EFileClass.BIN
                                                '宛先はバイナリ値取り込み不可
                                                .Result.DeviceData.AbbrCollection.Add(ht)
                                        End Select
                                    End If
                                Next
                            End If

                        ' Track rows are rebuilt from the mapped name, password and info items;
                        ' column positions follow the item setting index plus one.
                        Case EImportItem.TRACK
                            For i As Integer = 0 To Me.lstData.Items.Count - 1
                                If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                    Dim ht As New Hashtable

                                    Dim j As Integer
                                    For j = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                        Select Case Me.myFileImportData.SettingData.ItemSetting(j).Items
                                            Case EItems.TRACK_NAME
                                                ' Each item setting index maps to the list column
                                                ' after the status column.
                                                ht.Add(ETrackKey.TrackName, Me.lstData.Items(i).SubItems(j + 1).Text)
                                            Case EItems.TRACK_PASSWORD
                                                ht.Add(ETrackKey.TrackPassword, Me.lstData.Items(i).SubItems(j + 1).Text)
                                            Case EItems.TRACK_INFO
                                                ht.Add(ETrackKey.TrackInfo, Me.lstData.Items(i).SubItems(j + 1).Text)
                                        End Select
                                    Next
                                    ' 更新フラグの設定を追加
                                    ht.Add(ETrackKey.EditFlag, EEditFlag.Registered)
                                    ' Every selected track is added with EditFlag Registered,
                                    ' marking it as a new record.
                                    .Result.DeviceData.TrackCollection.Add(ht)
                                End If
                            Next
                        ' User rows are rebuilt from the mapped items; the card ID is copied as
                        ' displayed, which is the file text, because error rows are never
                        ' selected.
                        Case EImportItem.USER
                            For i As Integer = 0 To Me.lstData.Items.Count - 1
                                If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                                    Dim ht As New Hashtable

                                    Dim j As Integer
                                    For j = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                        Select Case Me.myFileImportData.SettingData.ItemSetting(j).Items
                                            Case EItems.USER_NAME
                                                ht.Add(EUserKey.UserName, Me.lstData.Items(i).SubItems(j + 1).Text)
                                            Case EItems.USER_PASSWORD
                                                ht.Add(EUserKey.Password, Me.lstData.Items(i).SubItems(j + 1).Text)
                                            Case EItems.USER_EMAIL
                                                ht.Add(EUserKey.Address, Me.lstData.Items(i).SubItems(j + 1).Text)
                                            Case EItems.USER_TRACK
                                                ht.Add(EUserKey.TrackName, Me.lstData.Items(i).SubItems(j + 1).Text)
                                            Case EItems.USER_CARDID
                                                ht.Add(EUserKey.CardId, Me.lstData.Items(i).SubItems(j + 1).Text)
                                                If checkCarddata(Me.lstData.Items(i).SubItems(j + 1).Text, Me.myCardType) Then
                                                    ht.Add(EUserKey.CardType, Me.myCardType)
                                                End If
                                            Case EItems.USER_AUTHSERVER
                                                ht.Add(EUserKey.AuthServerName, Me.lstData.Items(i).SubItems(j + 1).Text)
                                        End Select
                                    Next
                                    ' 更新フラグの設定を追加
                                    ht.Add(EUserKey.EditFlag, EEditFlag.Registered)
                                    ' Every selected user is added with EditFlag Registered.
                                    .Result.DeviceData.UserCollection.Add(ht)
                                End If
                            Next
                    End Select
            End Select

            ' 宛先情報ファイル取込み時に選択された以下の取込みルールを反映
            Select Case .Request.ImportItem
                ' The three auto-change rules are copied for every destination import, whether or
                ' not the group was shown.
                Case EImportItem.ABBR
                    .Result.AbbrAutoChange.NameMaxLength = chkAutoChangeNameMaxLength_Acs.Checked
                    .Result.AbbrAutoChange.EmailExtraction = chkAutoChangeEmailExtraction_Acs.Checked
                    .Result.AbbrAutoChange.FaxCut = chkAutoChangeFaxCut_Acs.Checked
            End Select
        End With
    End Sub
#Region "GetSendModeKey"
    ''' <summary>
    ''' Returns the key of the first table entry whose value, as text, sits at position 0 of
    ''' strSendModeName, meaning the name starts with it. If no entry matches it returns Nothing.
    ''' Entries are tried in Hashtable enumeration order.
    ''' </summary>
    Private Function GetSendModeKey(ByRef strSendModeName As String, ht As Hashtable) As Object

        ' The table passed in is SwitchName, so the keys returned are send-mode items that
        ' htSendMode understands.
        For Each de As DictionaryEntry In ht
            Dim Ret As Object = de.Value.ToString()
            Dim num As Integer

            ' IndexOf returns 0 only when the name starts with the value, so an exact match and a
            ' longer name with the same start both count.
            num = strSendModeName.IndexOf(Ret)
            If num = 0 Then
                Return de.Key
            End If
        Next

        ' Reached only when no display name begins column 1.
        Return Nothing
    End Function

#End Region
    ''' <summary>
    ''' A failed limit check sets DialogResult to None so the form stays open; otherwise the result
    ''' is filled and Yes closes the form without the confirmation in the Closing handler.
    ''' </summary>
    Private Sub btnImport_Acs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnImport_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        '取込み条件のチェック
        If Not chkImport() Then
            Cursor.Current = Cursors.Default
            ' Resets any DialogResult the button may carry, so the wizard stays on this page.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        '取込み内容を格納する
        importDataSetting()
        ' キャンセルメッセージを出さずに強制的に閉じる
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' 取込み条件のチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function chkImport() As Boolean
        ' Compares the selected count with the limit for the request's limit mode. It warns, puts
        ' focus back on the list and returns False when the count is over the limit; in every
        ' other case it returns True.
        With Me.myFileImportData
            ' LIST_SELECT chooses between two limits, LIMIT_YES uses one fixed maximum, and
            ' LIMIT_NO always passes.
            Select Case .Request.ImportLimitSetting.Limit
                Case ELimit.LIST_SELECT
                    ' The start-row setting decides which limit applies. For example, with
                    ' ListSelectRowCount at 100, selecting 101 rows is refused and selecting 100
                    ' is allowed.
                    If Me.myFileImportData.SettingData.ImportStartRow Then
                        ' The selected count is read back from the label that setListViewSelected
                        ' wrote.
                        If Me.myFileImportData.Request.ImportLimitSetting.ListStartRowCount < CInt(Me.lblSelectCount_No.Text) Then
                            ' 件数が取込み制限値を超えていた場合
                            MessageUtl.Warning(Me, String.Format(myGetResource(18), Me.myFileImportData.Request.ImportLimitSetting.ListStartRowCount))
                            Me.lstData.Focus()
                            Return False
                        End If
                    Else
                        ' When the start-row setting is off, the list selection limit applies
                        ' instead.
                        If Me.myFileImportData.Request.ImportLimitSetting.ListSelectRowCount < CInt(Me.lblSelectCount_No.Text) Then
                            ' 件数が取込み制限値を超えていた場合
                            MessageUtl.Warning(Me, String.Format(myGetResource(18), Me.myFileImportData.Request.ImportLimitSetting.ListSelectRowCount))
                            Me.lstData.Focus()
                            Return False
                        End If
                    End If
                Case ELimit.LIMIT_YES
                    ' LIMIT_YES compares the count with LimitMaxRowCount, which also goes into the
                    ' warning text.
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(Me.lblSelectCount_No.Text) Then
                        MessageUtl.Warning(Me, String.Format(myGetResource(18), Me.myFileImportData.Request.ImportLimitSetting.LimitMaxRowCount))
                        Me.lstData.Focus()
                        Return False
                    End If
                ' No limit applies in this mode, so the method falls through to True.
                Case ELimit.LIMIT_NO
            End Select
        End With
        ' Also reached for any limit mode not listed above.
        Return True
    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     戻るボタンがクリックされたときに発生します。</summary>
    ''' <param name="sender">
    '''     イベントの発生源。</param>
    ''' <param name="e">
    '''     イベント データを格納している <see cref="System.EventArgs" /> 。</param>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        ' No tells the caller to go back a page, and it also keeps the Closing handler from asking
        ' for confirmation.
        Me.DialogResult = DialogResult.No
        ' Saves the form position in the shared settings; which page uses it is decided by the
        ' caller.
        Me.myFileImportData.AppSetting.Point = Me.Location
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' btnCancel_Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close leaves DialogResult unset, so the Closing handler asks the user to confirm ending
        ' the wizard.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any close other than Import (Yes) or Back (No) asks for confirmation, including Cancel and
    ''' the window's close box.
    ''' </summary>
    Private Sub FFileImportSelectRecord_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '読込み・戻る以外で閉じる場合はウィザードの終了を確認する
        If (Not Me.DialogResult = System.Windows.Forms.DialogResult.Yes) And (Not Me.DialogResult = System.Windows.Forms.DialogResult.No) Then
            ' On confirmation the result becomes Cancel, so the caller can tell an abort from
            ' Back.
            If MessageUtl.Question(Me, myGetResource(17)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                ' Declining cancels the close and brings the form back to the front.
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The list is built on first activation rather than in the constructor. This way the form is
    ''' already on screen behind the wait cursor, and the list is not rebuilt each time the dialog
    ''' regains focus.
    ''' </summary>
    Private Sub FFileImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' myActivate stays True for the rest of the form's life, so later activations keep the
        ' user's selections.
        If Not Me.myActivate Then
            Me.mySetting()
            Me.myActivate = True
        End If
    End Sub

    'show help
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file with the keyword set on HelpProvider1 for this form.
        Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub
#End Region

    ''' <summary>
    ''' Felica から再編成するとき、先頭の32byteを Card ID と設定
    ''' </summary>
    ''' <param name="origialData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getCardUserID(ByVal origialData As String) As String
        ' Returns Nothing unchanged.
        If origialData Is Nothing Then
            Return origialData
        End If
        ' Values shorter than 32 characters are shown as they are.
        If origialData.Length() < 32 Then
            Return origialData
        End If
        Dim id As String
        ' Longer values are cut to their first 32 characters; for example, a 40-character card
        ' value shows only its first 32.
        id = origialData.Substring(0, 32)
        Return id
    End Function

    ''' <summary>
    ''' カードデータの長さチェック
    ''' </summary>
    ''' <param name="_CardData"></param>
    ''' <param name="_DataLength"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function checkCarddata(ByVal _CardData As String, ByVal _DataLength As Integer) As Boolean
        ' Decodes the card text and checks its byte count. For 256 the text is taken as ASCII and
        ' may have at most 256 bytes. For 512 it is hex and may have at most 512 bytes. For every
        ' other length it is hex and must have exactly that many bytes. Any decoding failure
        ' returns False.
        Dim byteValueArray() As Byte
        Try
            ' 256 selects plain text decoding, so each character counts as one byte.
            If _DataLength = 256 Then
                byteValueArray = StringToByteArray(_CardData)
            Else
                ' Any other length expects two hex digits per byte; a non-hex digit makes
                ' Byte.Parse throw, and the Catch turns that into False.
                byteValueArray = hexStringToByteArray(_CardData)
            End If

            ' 512 and 256 are upper limits, so shorter values, empty ones included, pass.
            If _DataLength = 512 Or _DataLength = 256 Then
                ' Nothing here comes from hex text with an odd number of digits.
                If byteValueArray Is Nothing OrElse byteValueArray.Length > _DataLength Then
                    Return False
                End If
            Else
                ' All other lengths must match exactly. For example, a length of 4 accepts
                ' "0A0B0C0D" and refuses "0A0B0C".
                If byteValueArray Is Nothing OrElse byteValueArray.Length <> _DataLength Then
                    Return False
                End If
            End If
            Return True
        Catch e As Exception
            ' Also covers a Nothing card value, because the conversion helpers call Length and
            ' Trim on it.
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' カード種別ごとのカードデータチェック
    ''' </summary>
    ''' <param name="_CardData"></param>
    ''' <param name="_CardType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function checkCarddata(ByVal _CardData As String, ByVal _CardType As ECardType) As Boolean


        Try
            ' Chooses the byte length each card type is checked against and passes it to the
            ' length overload. The Multiple case is empty and runs no check.
            Select Case (_CardType)
                Case ECardType.FeliCa
                    checkCarddata(_CardData, 16)
                Case ECardType.Mifare
                    checkCarddata(_CardData, 8)
                Case ECardType.Hid, ECardType.HidIClass
                    checkCarddata(_CardData, 32)
                Case ECardType.FcfCampus, ECardType.FcfGeneral, ECardType.Ssfc
                    checkCarddata(_CardData, 272)
                Case ECardType.FelicaPrivate
                    checkCarddata(_CardData, 16)
                Case ECardType.Multiple
                Case ECardType.Android
                    checkCarddata(_CardData, 32)
                Case ECardType.ExtraCardType_117
                    checkCarddata(_CardData, 256)
                Case Else
                    checkCarddata(_CardData, 512)
            End Select
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        ' Determine number of bytes
        If hexString.Length Mod 2 <> 0 Then
            ' An odd number of digits cannot form whole bytes, so Nothing is returned and the
            ' caller treats the data as invalid.
            Return Nothing
        End If
        ' The length is even at this point, so halving it is exact; for example, 16 digits give 8
        ' bytes.
        Dim numBytes As Integer = Convert.ToInt32(hexString.Length / 2)
        ' An empty string gives numBytes 0 and an empty array, which fails exact-length checks and
        ' passes the 512 upper limit.
        Dim resultBytes(numBytes - 1) As Byte
        For i As Integer = 0 To numBytes - 1
            ' Each byte is parsed from its own pair of digits, so "1A2B" becomes bytes 1A and 2B
            ' in hex; upper- and lower-case digits are both accepted.
            resultBytes(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        ' Byte order follows the digit order of the text.
        Return resultBytes
    End Function
    ''' <summary>
    ''' Converts text to its ASCII bytes after trimming, so surrounding spaces do not count toward
    ''' the 256-byte limit.
    ''' </summary>
    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()

        ' Throws on Nothing; checkCarddata catches that and reports the data as invalid.
        smplString = smplString.Trim()
        Dim NumBytes As Integer = Convert.ToInt32(smplString.Length)
        Dim ResultBytes(NumBytes - 1) As Byte
        ' ASCII encoding gives one byte per character, so the array length equals the trimmed text
        ' length.
        ResultBytes = System.Text.Encoding.ASCII.GetBytes(smplString)

        Return ResultBytes
    End Function
End Class
End Namespace
