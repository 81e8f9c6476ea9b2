' Drives one page of a file-import wizard in which the user sets how structured text is split and
' which source item names supply each imported field. The layout depends on the import kind (ABBR,
' TRACK or USER), and the same kind-specific rules are repeated in the layout, the validation and
' the Next handler, so a change to one must be mirrored in the others. Setup runs on the first
' Activated event: setGUI builds the layout and counts item slots, and setGUIData then restores
' saved values. Next validates the input, rebuilds ItemSetting, parses the file into CsvData
' through StructuredText and post-processes it. It then writes the inputs back and closes with
' Yes; Back resets the page data and closes with No.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility.SearchItem
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed
Imports System.Drawing

Namespace GUI.Structured
''' <summary>
''' Wizard page form whose state lives in three fields: the shared import data, a flag so that setup
''' runs once, and the number of ItemSetting slots that the chosen layout needs.
''' </summary>
Friend Class FStructuredTextItemSetting

    '******************************************************************************
    '*  名称              : FStructuredTextItemSetting
    '*  機能              : 構造化テキストインポート画面クラス
    '******************************************************************************

    ''' <summary>
    ''' ファイルインポートデータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myFileImportData As CFileImportData
    ''' <summary>
    ''' フレームが表示済みか
    ''' </summary>
    ''' <remarks></remarks>
    Private myActivate As Boolean
    ''' <summary>
    ''' 表示したアイテム入力欄数
    ''' </summary>
    ''' <remarks></remarks>
    Private myItemSettingCount As Integer

#Region "初期化処理"
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="objFileImportData">ファイルインポートデータクラス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objFileImportData As CFileImportData)

        ' The data object passed in is stored before myInit runs, because myInit already reads
        ' Forms, AppSetting and Request from it.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData

        ' Only titles, labels and the help path are set here; the kind-specific layout waits until
        ' the first Activated event calls mySetting.
        Call myInit()

    End Sub

    ''' <summary>
    ''' 表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        ' Resource text and tooltips are applied first, so the label texts that setNecessary
        ' receives below already come from resources.
        Call myFormResourceSetting(ToolTip1)

        '必須項目に印を付ける
        ResourceUtl.setNecessary(lblDelimiter_Acs.Text, True)
        ' Only the delimiter label is passed True; every other label is passed False, which
        ' matches chkData, where the delimiter is the only field that is always checked.
        ResourceUtl.setNecessary(lblAbbrName_Acs.Text, False)
        ResourceUtl.setNecessary(lblTrackName_Acs.Text, False)
        ResourceUtl.setNecessary(lblUserName_Acs.Text, False)
        ResourceUtl.setNecessary(rdoPasswordComboBox_Acs.Text, False)
        ResourceUtl.setNecessary(rdoPasswordTextBox_Acs.Text, False)
        ResourceUtl.setNecessary(lblAbbrEmail_Acs.Text, False)
        ResourceUtl.setNecessary(lblAbbrFax_Acs.Text, False)
        ResourceUtl.setNecessary(lblAbbrIFax_Acs.Text, False)
        ResourceUtl.setNecessary(lblUserEmail_Acs.Text, False)
        ResourceUtl.setNecessary(lblTrackLink_Acs.Text, False)

        ' The caption shows this page's position: with two earlier forms and FormMaxPage 5, the
        ' resource format string is filled with "3/5".
        Me.Text = String.Format(myGetResource(47), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))

        ' The same HelpNamespace is passed to Help.ShowHelp when the help link is clicked.
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        ' Back is usable only when at least one earlier form has been recorded in Forms; on the
        ' first page it stays disabled.
        btnBack_Acs.Enabled = (myFileImportData.Forms.Count > 0)

    End Sub
#End Region

#Region "設定"
    ''' <summary>
    ''' 設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mySetting()

        ' Runs once from the first Activated event, so the layout changes below are never applied
        ' twice.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '項目表示データ設定
        Call setGUI()
        '初期データ設定
        Call setGUIData(True)

        '初期選択区切り文字コードのテキストを選択状態にする
        With txtDelimiter
            ' Leaves the delimiter text selected, so typing replaces the saved code at once.
            .SelectAll()
        End With

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' 項目表示データ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setGUI()

        ' Chooses the layout for the import kind and sets myItemSettingCount, the number of
        ' ItemSetting slots used when both name parts count as one column. ABBR gets 2 (name plus
        ' one address), TRACK gets 2 (name plus password), and USER gets 2 to 4.
        With myFileImportData

            '出力項目により設定画面を表示する。
            Select Case .Request.ImportItem

                ' Address data uses both name combos (default FirstName and LastName) plus one
                ' address combo whose list depends on the send mode.
                Case EImportItem.ABBR
                    '宛先データの場合

                    'アイテム設定１，２表示
                    Call updateDisplay_Name(cmbItem011, 1)
                    ToolTip1.SetToolTip(cmbItem011, myGetResource(37))
                    Call updateDisplay_Name(Me.cmbItem012, 2)
                    ToolTip1.SetToolTip(cmbItem012, myGetResource(38))
                    lblAbbrName_Acs.Width = CInt(280)
                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    '送信モード選択方法区分により表示を行う
                    Select Case .SettingData.AbbrSendModeSelected
                        Case EAbbrSendMode.EMAIL
                            ' Each send mode sets its own group caption and keeps a single address
                            ' label visible.
                            grpItemSetting.Text = myGetResource(2)
                            lblAbbrEmail_Acs.Width = CInt(280)
                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            'アイテム設定３表示
                            Call updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(39))
                        Case EAbbrSendMode.FAX
                            grpItemSetting.Text = myGetResource(3)
                            ' The fax label is moved to the email label's position, so the one
                            ' visible address label always appears in the same place.
                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = CInt(280)
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            'アイテム設定３表示
                            Call updateDisplay_Fax(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(40))
                        Case EAbbrSendMode.IFAX
                            grpItemSetting.Text = myGetResource(4)
                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = CInt(280)
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            'アイテム設定３表示
                            Call updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(41))
                    End Select

                    'アイテム設定４、５非表示
                    Panel312.Visible = False
                    ' Panels 4 and 5 are hidden for address data, leaving the name panel and the
                    ' address panel.
                    Panel314.Visible = False

                    ' The group box and Panel31 each shrink by the heights of the hidden panels,
                    ' so no empty gap is left; the same subtraction is applied to both so their
                    ' sizes stay in step.
                    grpItemSetting.Height = grpItemSetting.Height - Panel312.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel314.Height

                    Panel31.Height = Panel31.Height - Panel312.Height
                    Panel31.Height = Panel31.Height - Panel314.Height

                    'アイテムレイアウト数
                    myItemSettingCount = 2

                ' Track data has one name item with a choice of OU or Department, and a password
                ' item; the second name combo and item panels 3 and 4 are hidden.
                Case EImportItem.TRACK

                    grpItemSetting.Text = myGetResource(1)

                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = CInt(280)
                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    'アイテム設定１表示
                    Call updateDisplay_Track_1(Me.cmbItem011)
                    ToolTip1.SetToolTip(cmbItem011, myGetResource(42))
                    'アイテム設定２非表示
                    cmbItem012.Visible = False
                    ' The name panel is cut to 30 pixels once the second combo is hidden, and the
                    ' group box and Panel31 are each reduced by a further 30 along with the hidden
                    ' panels.
                    Panel311.Height = CInt(30)
                    'パスワードアイテム設定
                    Call updateDisplay_Track_1(cmbPassWord)
                    ' The typed fixed password is limited to 8 characters, and chkData uses this
                    ' MaxLength as its length limit.
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = CInt(98)
                    'アイテム設定３、４非表示
                    Panel313.Visible = False
                    Panel314.Visible = False

                    grpItemSetting.Height = grpItemSetting.Height - Panel313.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                    grpItemSetting.Height = grpItemSetting.Height - 30

                    Panel31.Height = Panel31.Height - Panel313.Height
                    Panel31.Height = Panel31.Height - Panel314.Height
                    Panel31.Height = Panel31.Height - 30

                    'アイテムレイアウト数
                    myItemSettingCount = 2

                ' User data: the count is built up from the field's starting value of 0, giving 1
                ' for the joined name, plus 1 for a password when the server is not the auth type,
                ' 1 for email, and 1 more when TrackOnWith is set.
                Case EImportItem.USER

                    'ユーザデータの場合
                    grpItemSetting.Text = myGetResource(1)

                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = CInt(280)
                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False

                    'アイテム設定１表示
                    Call updateDisplay_Name(cmbItem011, 1)
                    ToolTip1.SetToolTip(cmbItem011, myGetResource(43))
                    'アイテム設定２表示
                    Call updateDisplay_Name(cmbItem012, 2)
                    ToolTip1.SetToolTip(cmbItem012, myGetResource(44))

                    'アイテム設定１，２表示
                    myItemSettingCount = myItemSettingCount + 1

                    ' Without server authentication the password panel stays and its combo lists
                    ' FirstName/LastName with no blank entry. With server authentication the whole
                    ' password panel is removed and adds no slot.
                    If Not .Request.UserRequestItems.AuthTypeServer Then

                        'パスワード有の場合

                        'アイテム設定9表示
                        Call updateDisplay_Name(cmbPassWord)
                        ' Allows password item names of up to 64 characters, and chkData checks
                        ' the combo text against this limit.
                        cmbPassWord.MaxLength = 64

                        myItemSettingCount = myItemSettingCount + 1

                        lblPasswordTextBox.Visible = False

                    Else

                        'パスワード無しの場合
                        'アイテム設定１３非表示
                        Panel312.Visible = False
                        ' Removing the password panel also shrinks the group box and Panel31 by
                        ' its height, as is done for other hidden panels.
                        grpItemSetting.Height = grpItemSetting.Height - Panel312.Height
                        Panel31.Height = Panel31.Height - Panel312.Height

                    End If

                    ' The user email label takes the shared address position, and all address-book
                    ' address labels are hidden.
                    lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                    lblUserEmail_Acs.Width = CInt(286)
                    lblAbbrEmail_Acs.Visible = False
                    lblAbbrFax_Acs.Visible = False
                    lblAbbrIFax_Acs.Visible = False

                    'アイテム設定9表示
                    Call updateDisplay_Email(cmbItem03)
                    ToolTip1.SetToolTip(cmbItem03, myGetResource(45))

                    myItemSettingCount = myItemSettingCount + 1

                    ' The department item is offered only when TrackOnWith is set; otherwise panel
                    ' 4 is removed and the layout shrinks.
                    If .Request.UserRequestItems.TrackOnWith = True Then

                        Call updateDisplay_Track_1(cmbItem04)
                        ToolTip1.SetToolTip(cmbItem04, myGetResource(46))
                        myItemSettingCount = myItemSettingCount + 1

                    Else

                        'アイテム設定１３非表示
                        Panel314.Visible = False
                        grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                        Panel31.Height = Panel31.Height - Panel314.Height

                    End If

            End Select

        End With

    End Sub

    ''' <summary>
    ''' 初期data設定or取得
    ''' </summary>
    ''' <param name="blnToGUI">True：初期データセット,False:データ取得</param>
    ''' <remarks></remarks>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        ' Copies the page's inputs between the controls and StructuredTextSetting in either
        ' direction. The True direction runs after setGUI, so the saved Text values overwrite the
        ' default selections that setGUI just made. The False direction also sets Edit to mark
        ' that the page has been filled.
        With myFileImportData.SettingData.StructuredTextSetting

            ' On restore, combo Text is set directly, so a saved value need not be one of the
            ' listed items.
            If blnToGUI = True Then
                '情報をGUIへ

                'GUIと接続されているパラメータの設定
                txtDelimiter.Text = .TxtDelimiter
                cmbItem011.Text = .CmbItem011
                cmbItem012.Text = .CmbItem012
                chkPassword_Acs.Checked = .ChkPassword
                rdoPasswordComboBox_Acs.Checked = .RdoPasswordComboBox
                cmbPassWord.Text = .CmbPassword
                rdoPasswordTextBox_Acs.Checked = .RdoPasswordTextBox
                txtPassWord.Text = .TxtPassWord
                cmbItem03.Text = .CmbItem03
                cmbItem04.Text = .CmbItem04

            Else
                'GUIから情報を取得

                '値が入力されている事を表す
                .Edit = True

                'GUIと接続されているパラメータの設定
                .TxtDelimiter = txtDelimiter.Text
                .CmbItem011 = cmbItem011.Text
                .CmbItem012 = cmbItem012.Text
                .ChkPassword = chkPassword_Acs.Checked
                .RdoPasswordComboBox = rdoPasswordComboBox_Acs.Checked
                .CmbPassword = cmbPassWord.Text
                .RdoPasswordTextBox = rdoPasswordTextBox_Acs.Checked
                .TxtPassWord = txtPassWord.Text
                .CmbItem03 = cmbItem03.Text
                .CmbItem04 = cmbItem04.Text

            End If

        End With

    End Sub
#End Region

#Region "Event"
    ''' <summary>
    ''' 次へボタンクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        ' Running slot index for the USER item definitions; it starts at 0 and is advanced after
        ' each slot is filled, so optional items close up the gaps.
        Dim intAcs As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Nothing in the shared data is changed unless all inputs pass validation.
        If chkData() Then

            Dim objSearchItemDataCollection As New CSearchItemDataCollection
            Dim objStructuredText As New StructuredText

            Dim intColumn As Integer
            Dim intResult As Integer

            With myFileImportData

                ' ItemSetting is sized from myItemSettingCount, which counts a password slot; when
                ' no password column will be produced, one slot fewer is allocated.
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Case EImportItem.TRACK
                        ' With two slots counted for TRACK, an unchecked password gives ReDim(0),
                        ' a single slot for the name.
                        If chkPassword_Acs.Checked Then
                            'パスワード入力
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                        Else
                            'パスワード非入力
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                        End If
                    Case EImportItem.USER
                        ' The password slot is removed only when the password panel exists (no
                        ' server auth) and the box is unchecked; with server auth,
                        ' myItemSettingCount never included it.
                        If Not .Request.UserRequestItems.AuthTypeServer And Not chkPassword_Acs.Checked Then
                            'パスワード非入力定
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                        Else
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                        End If
                End Select

                'アイテム定義
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR
                        ' Each CItemSetting gets a resource label, its EItems kind and a position
                        ' equal to its array index, which is also the row it maps to in CsvData
                        ' after joinName.
                        .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(myGetResource(12), Constant.FFixed.EItems.ABBR_NAME, 0)
                        'テキストエリア定義
                        Select Case .SettingData.AbbrSendModeSelected
                            Case EAbbrSendMode.EMAIL
                                .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(13), Constant.FFixed.EItems.ABBR_EMAIL, 1)
                            Case EAbbrSendMode.FAX
                                .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(14), Constant.FFixed.EItems.ABBR_FAX, 1)
                            Case EAbbrSendMode.IFAX
                                .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(15), Constant.FFixed.EItems.ABBR_IFAX, 1)
                        End Select
                    Case EImportItem.TRACK
                        .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(myGetResource(16), Constant.FFixed.EItems.TRACK_NAME, 0)
                        'テキストエリア定義
                        If chkPassword_Acs.Checked Then
                            'パスワード入力
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(17), Constant.FFixed.EItems.TRACK_PASSWORD, 1)
                        End If

                    ' Slots are filled in the order name, password, email, department, skipping
                    ' any optional one whose condition is false, and intAcs keeps the positions
                    ' contiguous.
                    Case EImportItem.USER
                        '名前
                        .SettingData.ItemSetting(intAcs) = New Data.Info.Parameter.CItemSetting(myGetResource(18), Constant.FFixed.EItems.USER_NAME, intAcs)
                        intAcs = intAcs + 1
                        '認証
                        If Not .Request.UserRequestItems.AuthTypeServer AndAlso chkPassword_Acs.Checked Then
                            'パスワード入力
                            .SettingData.ItemSetting(intAcs) = New Data.Info.Parameter.CItemSetting(myGetResource(19), Constant.FFixed.EItems.USER_PASSWORD, intAcs)
                            intAcs = intAcs + 1
                        End If
                        'メールアドレス
                        .SettingData.ItemSetting(intAcs) = New Data.Info.Parameter.CItemSetting(myGetResource(20), Constant.FFixed.EItems.USER_EMAIL, intAcs)
                        intAcs = intAcs + 1
                        '部門
                        If .Request.UserRequestItems.TrackOnWith Then
                            .SettingData.ItemSetting(intAcs) = New Data.Info.Parameter.CItemSetting(myGetResource(21), Constant.FFixed.EItems.USER_TRACK, intAcs)
                            intAcs = intAcs + 1
                        End If
                End Select

            End With

            ' Item names are added in CsvData row order. For ABBR and USER the two name parts come
            ' first as separate rows and are merged by joinName later, so the row count then
            ' matches ItemSetting.
            With objSearchItemDataCollection

                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        'アルファベット、数字を大文字に変換
                        .AddItemName(getComboBoxValue(cmbItem011), True)
                        .AddItemName(getComboBoxValue(cmbItem012), True)
                        .AddItemName(getComboBoxValue(cmbItem03), False)
                    Case EImportItem.TRACK
                        'アルファベット、数字を大文字に変換
                        .AddItemName(getComboBoxValue(cmbItem011), False)
                        If chkPassword_Acs.Checked Then
                            ' In fixed-text password mode an empty name is still added, which
                            ' keeps a password row in CsvData for the typed value to be written
                            ' into later.
                            .AddItemName(getComboBoxValuePassword(), True)
                        End If
                    Case EImportItem.USER
                        'アルファベット、数字を大文字に変換
                        .AddItemName(getComboBoxValue(cmbItem011), True)
                        .AddItemName(getComboBoxValue(cmbItem012), True)
                        If Not myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                            '認証で[SQL Server]を選択した場合
                            If chkPassword_Acs.Checked Then
                                .AddItemName(getComboBoxValuePassword(), True)
                            End If
                        End If
                        .AddItemName(getComboBoxValue(cmbItem03), True)
                        If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                            '部門のリンクが「-」でない場合
                            .AddItemName(getComboBoxValue(cmbItem04), True)
                        End If

                End Select

            End With

            ' chkData has already accepted the delimiter text as a number from 1 to 127, so CInt
            ' receives checked digits.
            objStructuredText.Delimiter = CInt(txtDelimiter.Text)

            ' ToArray parses LineData with the item names and fills CsvData, indexed (row = item,
            ' column = record). Codes 1 and 9 abort with a message and focus on the delimiter box;
            ' any other code continues.
            intResult = objStructuredText.ToArray(myFileImportData.SettingData.FileData.LineData, objSearchItemDataCollection, _
                       myFileImportData.SettingData.FileData.CsvData)

            Select Case intResult

                Case 1
                    '項目見つからない場合
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    '入力エラー
                    txtDelimiter.Focus()
                    Call MessageUtl.Warning(Me, myGetResource(25))
                    Exit Sub

                Case 9
                    '区切り文字の重複
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    '入力エラー
                    txtDelimiter.Focus()
                    Call MessageUtl.Warning(Me, myGetResource(26))
                    Exit Sub

            End Select

            ' ABBR and USER both start with the FirstName/LastName rows, which are merged into one
            ' name row; TRACK has no name parts and keeps its rows.
            If myFileImportData.Request.ImportItem <> EImportItem.TRACK Then
                '部門以外の時

                myFileImportData.SettingData.FileData.CsvData = Me.joinName(myFileImportData.SettingData.FileData.CsvData)

            End If

            ' For USER, at least one record must have a non-empty joined name; otherwise the same
            ' "not found" message as ToArray's code 1 is shown.
            If myFileImportData.Request.ImportItem = EImportItem.USER Then
                '必須部分が取得できていない場合は取込み対象外となる
                For intColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    If myFileImportData.SettingData.FileData.CsvData(0, intColumn) <> "" Then
                        '取得できた場合
                        Exit For
                    End If
                Next

                ' Without an Exit For the loop counter ends at upper bound + 1, so this is true
                ' when every name is empty. With zero records the counter stays at 0, which is
                ' greater than -1, so that case is rejected too.
                If intColumn > myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1) Then

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    '入力エラー
                    txtDelimiter.Focus()
                    Call MessageUtl.Warning(Me, myGetResource(25))
                    Exit Sub

                End If

            End If

            ' Duplicate records are removed for TRACK and USER only; address data keeps every
            ' record, including repeats.
            If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
                '重複カット
                If Not cutDuplicat() Then

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    '入力エラー
                    txtDelimiter.Focus()
                    Call MessageUtl.Warning(Me, myGetResource(26))
                    Exit Sub

                End If
            End If

            ' The typed password is written into row 1, which is the password row for TRACK and,
            ' after joinName, for USER. This happens after duplicate removal, so the fixed
            ' password plays no part in which records were treated as duplicates.
            If (myFileImportData.Request.ImportItem = EImportItem.TRACK _
            Or (myFileImportData.Request.ImportItem = EImportItem.USER And Not myFileImportData.Request.UserRequestItems.AuthTypeServer)) _
            And chkPassword_Acs.Checked And rdoPasswordTextBox_Acs.Checked Then

                For intColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    myFileImportData.SettingData.FileData.CsvData(1, intColumn) = txtPassWord.Text
                Next

            End If

            ' Inputs are saved only on this successful path; every earlier Exit Sub leaves
            ' StructuredTextSetting as it was.
            Call setGUIData(False)

            ' The window position is kept in AppSetting, as Back also does, so it is shared
            ' through the import data.
            myFileImportData.AppSetting.Point = Me.Location

            ' Setting DialogResult closes a modal form, and the Closing handler sees Yes and skips
            ' the quit prompt.
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes

        Else

            ' Validation failed and chkData has already shown its message, so only the cursor is
            ' reset.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' 入力値チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Function chkData() As Boolean

        ' Receives the error kind from whichever CheckUtl call fails, and chkDataError uses it to
        ' pick the message.
        Dim enmChkErrorCode As EChkErrorCode

        '区切り文字コード設定
        If CheckUtl.chkNumeric(txtDelimiter.Text, True, txtDelimiter.MaxLength, enmChkErrorCode) Then
            '数字チェック

            If CInt(txtDelimiter.Text) < 1 Or CInt(txtDelimiter.Text) > 127 Then
                ' The delimiter is a character code limited to 1 to 127; out-of-range values stop
                ' validation at the first failure.
                txtDelimiter.Focus()
                Call MessageUtl.Warning(Me, myGetResource(36))
                chkData = False
                Exit Function
            End If

        Else
            ' The numeric check failed, so its error code decides the message and focus goes to
            ' the delimiter box.
            Call chkDataError(txtDelimiter, enmChkErrorCode)
            chkData = False
            Exit Function
        End If

        ' setGUI never hides Panel311, so both name combos are checked in every mode, including
        ' TRACK where the second combo is hidden.
        If Panel311.Visible Then
            '宛先名入力
            If CheckUtl.chkString(cmbItem011.Text, False, cmbItem011.MaxLength, True, False, False, enmChkErrorCode) = False Then
                Call chkDataError(cmbItem011, enmChkErrorCode)
                chkData = False
                Exit Function
            End If
            If CheckUtl.chkString(cmbItem012.Text, False, cmbItem012.MaxLength, True, False, False, enmChkErrorCode) = False Then
                Call chkDataError(cmbItem012, enmChkErrorCode)
                chkData = False
                Exit Function
            End If
        End If

        ' Panel312 is hidden for ABBR and for USER with server authentication, so password checks
        ' run only where a password can be given.
        If Panel312.Visible Then
            '認証

            If chkPassword_Acs.Checked Then

                'パスワード入力する有
                '認証文字列チェック
                If cmbPassWord.Enabled Then
                    If CheckUtl.chkString(cmbPassWord.Text, False, cmbPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        Call chkDataError(cmbPassWord, enmChkErrorCode)
                        chkData = False
                        Exit Function
                    End If
                End If

                If txtPassWord.Enabled Then
                    '属性入力チェック
                    If CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        Call chkDataError(txtPassWord, enmChkErrorCode)
                        chkData = False
                        Exit Function
                    End If

                    'パスワード用文字種チェック
                    '([SPC]〜[~] 及び特殊記号：¥，`，{，}，|，~，" + ",=,&,<,>,[,]）
                    If CheckUtl.chkPassword(txtPassWord.Text, enmChkErrorCode) = False Then
                        ' The fixed password must pass both the length/required check and the
                        ' password character-set check before it is accepted.
                        Call chkDataError(txtPassWord, enmChkErrorCode)
                        chkData = False
                        Exit Function
                    End If
                End If

            End If
        End If

        'アイテム３、４チェック
        If Panel313.Visible AndAlso CheckUtl.chkString(cmbItem03.Text, False, cmbItem03.MaxLength, True, False, False, enmChkErrorCode) = False Then
            ' Because of the ElseIf chain, if item 3 fails, item 4 is not checked; either failure
            ' returns False, and success needs both visible checks to pass.
            Call chkDataError(cmbItem03, enmChkErrorCode)
            chkData = False
        ElseIf Panel314.Visible AndAlso CheckUtl.chkString(cmbItem04.Text, False, cmbItem04.MaxLength, True, False, False, enmChkErrorCode) = False Then
            Call chkDataError(cmbItem04, enmChkErrorCode)
            chkData = False
        Else
            chkData = True
        End If

    End Function

    ''' <summary>
    ''' 入力値チェックエラー処理
    ''' </summary>
    ''' <param name="objControl">入力項目コントロール</param>
    ''' <param name="enmChkErrorCode">エラー種別</param>
    ''' <remarks></remarks>
    Private Sub chkDataError(ByVal objControl As System.Windows.Forms.Control, ByVal enmChkErrorCode As Constant.FFixed.EChkErrorCode)

        ' Used only by the PROHIBITION case to append a fixed character list to the resource text.
        Dim strMessage As String

        'エラーフォーカスの設定
        objControl.Focus()

        ' Focus has already moved to the bad control; an error code not listed here shows no
        ' message.
        Select Case enmChkErrorCode

            Case Constant.FFixed.EChkErrorCode.NECESSARY
                '必須チェック
                Call MessageUtl.Warning(Me, myGetResource(30))

            Case Constant.FFixed.EChkErrorCode.MAX_LENGTH
                '桁数チェック
                Call MessageUtl.Warning(Me, myGetResource(31))

            Case Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM, Constant.FFixed.EChkErrorCode.ASCII
                '文字種チェック
                Call MessageUtl.Warning(Me, myGetResource(32))

            Case Constant.FFixed.EChkErrorCode.YEN_ZERO
                '文字種チェック
                Call MessageUtl.Warning(Me, myGetResource(33))

            Case Constant.FFixed.EChkErrorCode.PROHIBITION
                '禁止文字チェック
                strMessage = myGetResource(34) & vbCrLf & vbCrLf & "<SPC> "" +"
                Call MessageUtl.Warning(Me, strMessage)

            Case Constant.FFixed.EChkErrorCode.NUMERIC
                '数字チェック
                Call MessageUtl.Warning(Me, myGetResource(35))

        End Select

    End Sub

    ''' <summary>
    ''' Merges rows 0 and 1 (first and last name) of a row-by-column table into one row, so the
    ''' result has one row fewer. Rows from 2 onward shift up by one. The input needs at least two
    ''' rows because row 1 is read for every column.
    ''' </summary>
    Private Function joinName(ByVal strArray As String(,)) As String(,)
        'First nameとLast nameを結合
        Dim strResult(strArray.GetUpperBound(0) - 1, strArray.GetUpperBound(1)) As String
        Dim intColumn, intArray As Integer

        For intColumn = 0 To strArray.GetUpperBound(1)

            ' A space is inserted only when both parts are non-empty: "Taro" and "Yamada" give
            ' "Taro Yamada", while "Taro" and "" give "Taro".
            If Not strArray(0, intColumn) = "" And Not strArray(1, intColumn) = "" Then
                'First name、Last nameが入力されている場合
                strResult(0, intColumn) = strArray(0, intColumn) & " " & strArray(1, intColumn)
            Else
                strResult(0, intColumn) = strArray(0, intColumn) & strArray(1, intColumn)
            End If


            ' Copies the remaining rows unchanged, each moved up one index to fill the merged name
            ' row's place.
            For intArray = 2 To strArray.GetUpperBound(0)
                strResult(intArray - 1, intColumn) = strArray(intArray, intColumn)
            Next
        Next

        joinName = strResult
    End Function

    ''' <summary>
    ''' 重複をカット
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function cutDuplicat() As Boolean
        ' Any exception while rebuilding the table returns False, and the caller reports it with
        ' the delimiter-duplicate message.
        Try
            With myFileImportData.SettingData.FileData

                ' Each record (column) is flattened into one string so whole records can be sorted
                ' and compared, and aryResult starts with one empty spare column.
                Dim aryTmp() As String = New String(.CsvData.GetUpperBound(1)) {}  '重複削除用配列
                Dim aryResult(,) As String = New String(.CsvData.GetUpperBound(0), 0) {}    '結果格納用配列
                Dim strTmp As String = ""
                Dim aryData() As String
                Dim i, j As Integer


                For i = 0 To .CsvData.GetUpperBound(1)

                    aryTmp(i) = .CsvData(0, i)

                    For j = 1 To .CsvData.GetUpperBound(0)
                        ' ChrW(1) separates the fields. Columns ("A","x"), ("B","y") and ("A","x")
                        ' become "A·x", "B·y" and "A·x"; after sorting, the repeat sits next to
                        ' its twin, so only two columns remain, in sorted order rather than file
                        ' order.
                        aryTmp(i) = aryTmp(i) & ChrW(1) & .CsvData(j, i)
                    Next

                Next

                'データ配列からコピーした配列を並び替え
                System.Array.Sort(Of String)(aryTmp)

                '重複削除
                For i = 0 To .CsvData.GetUpperBound(1)

                    'ソート後のデータを1ずつ前データと比較し、同じ値でなければ処理
                    If strTmp <> aryTmp(i) Then
                        ' Each key is compared only with the previous distinct key. strTmp starts
                        ' as "", so an empty key is skipped; that can only happen with single-row
                        ' data, because multi-row keys always contain ChrW(1).
                        strTmp = aryTmp(i)

                        ' If a field itself contains ChrW(1), the split yields more parts than
                        ' rows, the row index goes out of range, and the Catch returns False.
                        aryData = aryTmp(i).Split(ChrW(1))

                        For j = 0 To aryData.GetUpperBound(0)

                            '分割したデータを最後に追加
                            aryResult(j, aryResult.GetUpperBound(1)) = aryData(j)

                        Next

                        ' The spare last column is filled and then one more is added. The ReDim
                        ' after the loop drops the final unused spare, leaving exactly one column
                        ' per distinct record.
                        ReDim Preserve aryResult(.CsvData.GetUpperBound(0), aryResult.GetUpperBound(1) + 1)

                    End If

                Next

                '最後に追加ってる配列は削除する。
                ReDim Preserve aryResult(.CsvData.GetUpperBound(0), aryResult.GetUpperBound(1) - 1)

                '作成した配列からデータ格納用の配列へコピー
                .CsvData = aryResult

            End With
            ' CsvData has been replaced by the deduplicated, sorted table before True is returned.
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' コンボボックスパスワード選択
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValuePassword() As String

        ' Returns the combo's item name only when a password is wanted and the combo source is
        ' selected; otherwise it returns "", which keeps a placeholder row for the typed password.
        If chkPassword_Acs.Checked Then
            If rdoPasswordComboBox_Acs.Checked Then
                Return getComboBoxValue(cmbPassWord)
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' コンボボックス選択取得
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValue(ByVal objComboBox As System.Windows.Forms.ComboBox) As String

        ' Returns the typed or selected text, so a value the user typed that is not in the list is
        ' passed through unchanged.
        getComboBoxValue = objComboBox.Text

    End Function

    ''' <summary>
    ''' Backボタンクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Back discards this page's item definitions and replaces StructuredTextSetting with a
        ' fresh instance, so returning to the page starts from default settings.
        myFileImportData.SettingData.ItemSetting = Nothing
        '構造化テキストインポート定義クラスの初期化
        myFileImportData.SettingData.StructuredTextSetting = Nothing
        myFileImportData.SettingData.StructuredTextSetting = New Data.Info.Parameter.CStructuredTextSetting

        myFileImportData.AppSetting.Point = Me.Location

        ' A No result tells the caller to go back, and the Closing handler skips the quit prompt
        ' for it.
        Me.DialogResult = Windows.Forms.DialogResult.No

    End Sub

    ''' <summary>
    ''' Cancelボタンクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' DialogResult is still unset here, so Closing asks the user to confirm quitting.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Form Closing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FStructuredTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' The prompt appears for any close other than Next (Yes) or Back (No), such as Cancel or
        ' the window's close button.
        If Not (Me.DialogResult = System.Windows.Forms.DialogResult.Yes) And Not (Me.DialogResult = System.Windows.Forms.DialogResult.No) Then
            If MessageUtl.Question(Me, myGetResource(29)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                ' Confirmed quits return Cancel, which the caller can tell apart from Next and
                ' Back.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                ' Declining keeps the form open and brings it back to the front.
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Nameコンボボックスアイテム設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Name(ByVal objComboBox As System.Windows.Forms.ComboBox, ByVal intSelectIndex As Integer)

        ' The blank first entry lets a name part be left out; an index of 1 selects FirstName and
        ' 2 selects LastName.
        With objComboBox
            .Items.Clear()

            .Items.Add("")
            .Items.Add("FirstName")
            .Items.Add("LastName")
            .SelectedIndex = intSelectIndex
        End With

    End Sub

    ''' <summary>
    ''' Nameコンボボックスアイテム設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Name(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' This overload, used for the password combo, has no blank entry and selects FirstName by
        ' default.
        With objComboBox
            .Items.Clear()

            .Items.Add("FirstName")
            .Items.Add("LastName")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' 部門のコンボボックスアイテム設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' Offers OU or Department and selects OU; it is used for the track name, the track
        ' password and the user department combos.
        With objComboBox
            .Items.Clear()

            .Items.Add("OU")
            .Items.Add("Department")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' 部門のコンボボックスアイテム設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_2(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' Fills a list with Department as its only item and selects it.
        With objComboBox
            .Items.Clear()

            .Items.Add("Department")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' ファックスのコンボボックスアイテム設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Fax(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' Fax item names for the address-book FAX mode; the office number is selected by default.
        With objComboBox
            .Items.Clear()

            .Items.Add("OfficeFAXPhoneNumber")
            .Items.Add("HomeFAXPhoneNumber")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' E-mailのコンボボックスアイテム設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Email(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' Email item names used for EMAIL, IFAX and user email; InternetAddress is selected by
        ' default.
        With objComboBox
            .Items.Clear()

            .Items.Add("InternetAddress")
            .Items.Add("MailAddress")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' 認証にチェック入った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPassword_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged

        ' Shared by the checkbox and both radios, so any change there re-derives which password
        ' input can be edited.
        If chkPassword_Acs.Checked Then
            rdoPasswordComboBox_Acs.Enabled = True
            cmbPassWord.Enabled = rdoPasswordComboBox_Acs.Checked
            rdoPasswordTextBox_Acs.Enabled = True
            ' The text box and its label are enabled exactly when the combo radio is not checked,
            ' so one source is active at a time.
            txtPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
            lblPasswordTextBox.Enabled = Not rdoPasswordComboBox_Acs.Checked
        Else
            ' With no password wanted, both radios and both inputs are disabled, and chkData then
            ' skips them because it tests Enabled.
            rdoPasswordComboBox_Acs.Enabled = False
            cmbPassWord.Enabled = False
            rdoPasswordTextBox_Acs.Enabled = False
            txtPassWord.Enabled = False
            lblPasswordTextBox.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Activated イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FStructuredTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Activated fires every time the form regains focus, so this flag limits layout and data
        ' restore to the first time only.
        If Not myActivate Then
            Call mySetting()
            myActivate = True
        End If

    End Sub

    ''' <summary>
    ''' 区切り文字コードテキストがフォーカスを受け取った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtDelimiter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelimiter.GotFocus

        '全選択
        With txtDelimiter
            ' Selecting all on focus lets a new value replace the old one without clearing it by
            ' hand.
            .SelectAll()
        End With

    End Sub

    ''' <summary>
    ''' Nameコンボボックスがフォーカスを受け取った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem011_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem011.GotFocus

        '全選択
        Me.cmbItem011.SelectAll()

    End Sub

    ''' <summary>
    ''' Nameコンボボックスがフォーカスを受け取った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem012_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem012.GotFocus

        '全選択
        Me.cmbItem012.SelectAll()

    End Sub

    ''' <summary>
    ''' パスワードコンボボックスがフォーカスを受け取った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassWord.GotFocus

        '全選択
        cmbPassWord.SelectAll()

    End Sub

    ''' <summary>
    ''' パスワードテキストがフォーカスを受け取った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus

        '全選択
        Me.txtPassWord.SelectAll()

    End Sub

    ''' <summary>
    ''' cmbItem03コンボボックスがフォーカスを受け取った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem03.GotFocus
        ' Selects all of the combo's text on focus, in the same way as the other input fields.
        Me.cmbItem03.SelectAll()
    End Sub

    ''' <summary>
    ''' cmbItem04コンボボックスがフォーカスを受け取った時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem04.GotFocus
        ' Selects all of the department combo's text on focus, so a typed name replaces it.
        Me.cmbItem04.SelectAll()
    End Sub

    ''' <summary>
    ''' ヘルプクリック
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        'Helpファイル呼び出し
        Call System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

End Class
End Namespace
