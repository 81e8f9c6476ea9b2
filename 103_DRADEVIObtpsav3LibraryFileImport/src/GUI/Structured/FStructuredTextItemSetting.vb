' Lets the user pick a numeric delimiter and the tag names that feed each import column, then
' turns the loaded file lines into a column-by-record table for the next wizard page. On first
' activation, setGUI lays out the panels for the import kind (ABBR, TRACK or USER) and sets
' myItemSettingCount, and then setGUIData(True) restores the stored choices. Next validates with
' chkData, rebuilds SettingData.ItemSetting from myItemSettingCount and splits the data with
' StructuredText.ToArray. It then merges the name pair, removes duplicate records and saves the
' GUI back. Back discards this page's settings, and any other close asks for confirmation.
#Region "Imports"

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Utility

#End Region

Namespace GUI.Structured
Friend Class FStructuredTextItemSetting
    Inherits FDialog

#Region "フィールド"

    '--[宣言]----------------------------------------------------------------------
    Private myFileImportData As Data.CFileImportData
    ''' <summary>
    ''' Set after the first Activated event so that mySetting, and with it the height arithmetic in
    ''' setGUI, runs only once, even though Activated fires every time the dialog regains focus.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' Number of item columns the current layout offers; setGUI counts it and the Next handler uses
    ''' it to size SettingData.ItemSetting. ABBR and TRACK set it to 2. USER adds one each for the
    ''' name, for the password unless the server authenticates, for email, and for tracking when it
    ''' is enabled, giving 2 to 4. It starts at 0 and setGUI runs once per instance, so the
    ''' increments do not accumulate.
    ''' </summary>
    Private myItemSettingCount As Integer

#End Region

#Region "通常処理"

#Region "コンストラクタ"

    '--[プロシージャ]---------------------------------------------------------------
    '機能：インスタンスを初期化する
    '戻値：なし
    '引数：objFileImportData：インポートデータ
    '------------------------------------------------------------------------------
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        myFileImportData = objFileImportData
        ' Runs before the form is shown, so the title, help path and Back button state are ready;
        ' the panel layout waits for the first Activated event instead.
        myInit()

    End Sub

#End Region

#Region "初期化処理"

    '--[プロシージャ]---------------------------------------------------------------
    '機能：画面の初期化処理を行う
    '戻値：なし
    '引数：なし
    '------------------------------------------------------------------------------
    Private Sub myInit()

        ' Of the labels passed to ResourceUtl.setNecessary below, only the delimiter label gets
        ' True. These constants give False for every other label, and both password radio buttons
        ' share one constant.
        Const ABBR_NAME_NECESSARY_CHARACTER As Boolean = False
        Const ID_NAME_NECESSARY_CHARACTER As Boolean = False
        Const USER_NAME_NECESSARY_CHARACTER As Boolean = False
        Const PASSWOED_NECESSARY_CHARACTER As Boolean = False
        Const ABBR_EMAIL_NECESSARY_CHARACTER As Boolean = False
        Const ABBR_FAX_NECESSARY_CHARACTER As Boolean = False
        Const ABBR_IFAX_NECESSARY_CHARACTER As Boolean = False
        Const USER_EMAIL_NECESSARY_CHARACTER As Boolean = False
        Const TRACKON_NECESSARY_CHARACTER As Boolean = False

        ''画面リソースの設定
        Me.myFormResourceSetting(ToolTip1)

        ''必須文字の設定
        ResourceUtl.setNecessary(lblDelimiter_Acs.Text, True)
        ResourceUtl.setNecessary(lblAbbrName_Acs.Text, ABBR_NAME_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(lblTrackName_Acs.Text, ID_NAME_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(lblUserName_Acs.Text, USER_NAME_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(rdoPasswordComboBox_Acs.Text, PASSWOED_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(rdoPasswordTextBox_Acs.Text, PASSWOED_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(lblAbbrEmail_Acs.Text, ABBR_EMAIL_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(lblAbbrFax_Acs.Text, ABBR_FAX_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(lblAbbrIFax_Acs.Text, ABBR_IFAX_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(lblUserEmail_Acs.Text, USER_EMAIL_NECESSARY_CHARACTER)
        ResourceUtl.setNecessary(lblTrackLink_Acs.Text, TRACKON_NECESSARY_CHARACTER)

        ''フォームの表示タイトルを設定
        Me.Text = String.Format(Me.myGetResource(47), CStr(myFileImportData.Forms.Count + 1) & "/" & myFileImportData.AppSetting.FormMaxPage)

        ''ヘルプパスを設定
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        ''バック実行可能か設定
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub

#End Region

#Region "画面表示処理"

    '--[プロシージャ]---------------------------------------------------------------
    '機能：画面を表示する
    '戻値：なし
    '引数：なし
    '------------------------------------------------------------------------------
    Private Sub mySetting()

        '起動中カーソルを表示
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ''画面の設定をする
        setGUI()

        ''GUI←→データクラス
        setGUIData(True)

        '区切り文字選択
        txtDelimiter.SelectAll()

        '起動中カーソルを解除
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：画面の設定をする
    '戻値：なし
    '引数：なし
    '------------------------------------------------------------------------------
    Private Sub setGUI()

        ' Extra height that only the TRACK layout takes off grpItemSetting and Panel31, on top of
        ' the heights of the panels it hides.
        Const ITEM_SETTING_PANEL_HEIGHT_3 As Integer = 30

        ''項目ごとに画面コントロールのサイズや表示制御を行う
        With myFileImportData
            ' Each branch shows only the labels and combo boxes its import kind uses, and moves
            ' the chosen label to the position of the hidden one. It shrinks grpItemSetting and
            ' Panel31 by the height of every panel it hides, so no gap remains.
            Select Case .Request.ImportItem
                ''宛先表
                Case EImportItem.ABBR
                    ''タグ出力対象項目を選択
                    updateDisplay_Name(cmbItem011, 1)
                    Me.ToolTip1.SetToolTip(cmbItem011, Me.myGetResource(37))

                    ' Indexes 1 and 2 select FirstName and LastName, because the list built by
                    ' this overload starts with a blank entry at index 0.
                    updateDisplay_Name(cmbItem012, 2)
                    Me.ToolTip1.SetToolTip(cmbItem012, Me.myGetResource(38))

                    ''宛先名
                    lblAbbrName_Acs.Width = 280
                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    ''宛先送信モードの値により、ファクス番号などの表示を行う
                    Select Case .SettingData.AbbrSendModeSelected
                        ' The second column depends on the send mode: EMAIL and IFAX both offer
                        ' the address tag names, and FAX offers the fax-number tag names. FAX and
                        ' IFAX move their label onto the email label's position so it fills the
                        ' same row.
                        Case FFixed.EAbbrSendMode.EMAIL
                            grpItemSetting.Text = Me.myGetResource(2)
                            lblAbbrEmail_Acs.Width = 280
                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Email(cmbItem03)
                            Me.ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(39))

                        Case FFixed.EAbbrSendMode.FAX
                            grpItemSetting.Text = Me.myGetResource(3)
                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 280
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Fax(cmbItem03)
                            Me.ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(40))

                        Case FFixed.EAbbrSendMode.IFAX
                            grpItemSetting.Text = Me.myGetResource(4)
                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 280
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Email(cmbItem03)
                            Me.ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(41))

                    End Select

                    ''パスワード項目とトラッキング項目を非表示にする
                    Me.Panel312.Visible = False
                    ' With the password and tracking panels hidden, chkData skips both of them,
                    ' and the group box and Panel31 each lose both panel heights.
                    Me.Panel314.Visible = False
                    grpItemSetting.Height -= Me.Panel312.Height
                    grpItemSetting.Height -= Me.Panel314.Height
                    Panel31.Height -= Me.Panel312.Height
                    Panel31.Height -= Me.Panel314.Height

                    ''選択可能数の設定
                    myItemSettingCount = 2

                    ''トラック選択
                Case EImportItem.TRACK
                    ''ラベル
                    grpItemSetting.Text = Me.myGetResource(1)
                    ' Places the track label where the addressee name label sits, then hides the
                    ' two name labels that TRACK does not use.
                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = 280
                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    ''トラック
                    updateDisplay_Track_1(cmbItem011)
                    Me.ToolTip1.SetToolTip(cmbItem011, Me.myGetResource(42))

                    ''要素4非表示
                    cmbItem012.Visible = False
                    ' With cmbItem012 hidden, Panel311 is cut to 30 so that only the row holding
                    ' cmbItem011 remains.
                    Panel311.Height = 30

                    ''要素2表示
                    updateDisplay_Track_1(cmbPassWord)
                    ' In TRACK the password combo gets the same OU and Department choices as the
                    ' track combo, and the fixed-password box accepts at most 8 characters.
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98

                    ''宛先送信モード、トラッキング項目を非表示にする
                    Me.Panel313.Visible = False
                    Me.Panel314.Visible = False
                    ' Takes the hidden panels' heights plus ITEM_SETTING_PANEL_HEIGHT_3 off both
                    ' containers, so the group box closes up around the remaining rows.
                    grpItemSetting.Height -= Me.Panel313.Height
                    grpItemSetting.Height -= Me.Panel314.Height
                    ''宛先名を非表示にしたため追加された分を戻す
                    grpItemSetting.Height -= ITEM_SETTING_PANEL_HEIGHT_3
                    Panel31.Height -= Me.Panel313.Height
                    Panel31.Height -= Me.Panel314.Height
                    Panel31.Height -= ITEM_SETTING_PANEL_HEIGHT_3

                    ''選択可能数の設定
                    myItemSettingCount = 2

                    ''ユーザー選択
                Case EImportItem.USER
                    ''ラベル名
                    grpItemSetting.Text = Me.myGetResource(1)
                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 280
                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False

                    ''ユーザー名
                    updateDisplay_Name(cmbItem011, 1)
                    Me.ToolTip1.SetToolTip(cmbItem011, Me.myGetResource(43))
                    updateDisplay_Name(cmbItem012, 2)
                    Me.ToolTip1.SetToolTip(cmbItem012, Me.myGetResource(44))
                    ' Counts one name column, because joinName later merges the two name combos
                    ' into a single column.
                    myItemSettingCount += 1

                    ''パスワードあり
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        ''パスワードの設定
                        updateDisplay_Name(cmbPassWord)
                        ' Reached only when the server does not authenticate: the password combo
                        ' lists the two name tags without a blank entry and allows up to 64
                        ' characters. Otherwise the whole password panel is removed and not
                        ' counted.
                        cmbPassWord.MaxLength = 64
                        myItemSettingCount += 1
                        lblPasswordTextBox.Visible = False
                    Else
                        Me.Panel312.Visible = False
                        grpItemSetting.Height -= Me.Panel312.Height
                        Panel31.Height -= Me.Panel312.Height
                    End If

                    ''メールアドレス
                    lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                    lblUserEmail_Acs.Width = 286
                    lblAbbrEmail_Acs.Visible = False
                    lblAbbrFax_Acs.Visible = False
                    lblAbbrIFax_Acs.Visible = False
                    updateDisplay_Email(cmbItem03)
                    Me.ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(45))
                    ' USER always has an email column, so this count is unconditional, unlike the
                    ' password and track columns.
                    myItemSettingCount += 1

                    ''トラック使用可能
                    If .Request.UserRequestItems.TrackOnWith Then
                        ' The tracking column is offered and counted only when TrackOnWith is set;
                        ' otherwise Panel314 is hidden and its height taken off both containers.
                        updateDisplay_Track_1(cmbItem04)
                        Me.ToolTip1.SetToolTip(cmbItem04, Me.myGetResource(46))
                        myItemSettingCount += 1
                    Else
                        Me.Panel314.Visible = False
                        grpItemSetting.Height -= Me.Panel314.Height
                        Panel31.Height -= Me.Panel314.Height
                    End If

            End Select
        End With
    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：インポートパラメータとGUIコントロールのデータ設定をする
    '戻値：なし
    '引数：blnToGUI：格納先（True＝→GUI、False＝→インポートパラメータ）
    '------------------------------------------------------------------------------
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        ' Copies every field in one direction only. When called with True after setGUI, the stored
        ' texts are assigned after the defaults the updateDisplay methods selected, so the stored
        ' values take precedence on screen.
        With myFileImportData.SettingData.StructuredTextSetting

            If blnToGUI Then
                ''インポートパラメータ値→GUI項目へ値をセットする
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
                ''GUI項目→インポートパラメータ値へ値をセットする
                .Edit = True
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

#Region "画面操作処理"

    '--[プロシージャ]---------------------------------------------------------------
    '機能: [次へ]ボタンをクリックされた場合インポート項目テーブルを作成し
    '      [お知らせ]画面を閉じる
    '戻値：なし
    '引数：sender：イベント発生元のオブジェクト
    '      e：イベント
    '注意：この機能は[次へ]ボタンをクリックされた時にマッピングを行い、
    'お知らせ]画面に遷移するための機能です
    '------------------------------------------------------------------------------
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        '起動中カーソルを表示
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ''データのチェックをする
        If Not chkData() Then
            'データエラー
            '起動中カーソルを解除
            Windows.Forms.Cursor.Current = Cursors.Default
            ' Each early exit in this handler resets the cursor and returns without setting
            ' DialogResult, so the dialog stays on this page for correction.
            Exit Sub
        End If

        ''タグを取得（[区切り文字]に設定された文字で検索）
        Dim objSearchItemDataCol As Utility.SearchItem.CSearchItemDataCollection = New Utility.SearchItem.CSearchItemDataCollection
        Dim objStructuredText As Utility.StructuredText = New Utility.StructuredText
        Dim intI As Integer
        Dim intJ As Integer

        ''アイテム設定を再設定
        With myFileImportData
            ' Sizes ItemSetting from myItemSettingCount. ReDim takes the last index, so count - 1
            ' keeps every counted column and count - 2 drops the password slot when its check box
            ' is off. Example: USER with password allowed but unchecked and tracking on gives a
            ' count of 4 and indexes 0 to 2, for name, email and track.
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                Case EImportItem.TRACK
                    If Me.chkPassword_Acs.Checked Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    End If
                Case EImportItem.USER
                    If Not .Request.UserRequestItems.AuthTypeServer And Not Me.chkPassword_Acs.Checked Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    End If
            End Select
            ' Fills the slots in the same order as the columns. Each CItemSetting receives a
            ' resource label, an EItems value and its own index.
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    ' ABBR item 0 is the merged name, and item 1 is the email, fax or IFAX column
                    ' chosen by the send mode.
                    .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(12), EItems.ABBR_NAME, 0)
                    Select Case .SettingData.AbbrSendModeSelected
                        Case EAbbrSendMode.EMAIL
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(13), EItems.ABBR_EMAIL, 1)
                        Case EAbbrSendMode.FAX
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(14), EItems.ABBR_FAX, 1)
                        Case EAbbrSendMode.IFAX
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(15), EItems.ABBR_IFAX, 1)
                    End Select
                Case EImportItem.TRACK
                    .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(16), EItems.TRACK_NAME, 0)
                    If Me.chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(17), EItems.TRACK_PASSWORD, 1)
                    End If
                Case EImportItem.USER
                    ' intJ starts at 0 and advances only for columns that exist, so the optional
                    ' password and track entries never leave an empty slot in the array.
                    .SettingData.ItemSetting(intJ) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(18), EItems.USER_NAME, intJ)
                    intJ += 1
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        If Me.chkPassword_Acs.Checked Then
                            .SettingData.ItemSetting(intJ) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(19), EItems.USER_PASSWORD, intJ)
                            intJ += 1
                        End If
                    End If
                    .SettingData.ItemSetting(intJ) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(20), EItems.USER_EMAIL, intJ)
                    intJ += 1
                    If .Request.UserRequestItems.TrackOnWith Then
                        .SettingData.ItemSetting(intJ) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(21), EItems.USER_TRACK, intJ)
                        intJ += 1
                    End If
            End Select
        End With

        ''タグを取得（区切り文字）
        With objSearchItemDataCol
            Select Case myFileImportData.Request.ImportItem
                Case EImportItem.ABBR
                    ' ABBR lists both name tags and then the email or fax tag; columns 0 and 1 are
                    ' the two name parts that joinName merges later.
                    .AddItemName(getComboBoxValue(cmbItem011), True)
                    .AddItemName(getComboBoxValue(cmbItem012), True)
                    .AddItemName(getComboBoxValue(cmbItem03), False)
                Case EImportItem.TRACK
                    .AddItemName(getComboBoxValue(cmbItem011), False)
                    If Me.chkPassword_Acs.Checked Then
                        ' getComboBoxValuePassword returns an empty name when the fixed-text
                        ' option is chosen, but the entry is still added in the password's
                        ' position. That is the column later overwritten from txtPassWord.
                        .AddItemName(getComboBoxValuePassword(), True)
                    End If
                Case EImportItem.USER
                    ' USER order is first name, last name, optional password, email, optional
                    ' track. This matches the ItemSetting order once the name pair is merged into
                    ' one column.
                    .AddItemName(getComboBoxValue(cmbItem011), True)
                    .AddItemName(getComboBoxValue(cmbItem012), True)
                    If Not myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                        If Me.chkPassword_Acs.Checked Then
                            .AddItemName(getComboBoxValuePassword(), True)
                        End If
                    End If
                    .AddItemName(getComboBoxValue(cmbItem03), True)
                    If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                        .AddItemName(getComboBoxValue(cmbItem04), True)
                    End If
            End Select
        End With

        ''アイテム設定→区切り文字設定
        objStructuredText.Delimiter = CInt(txtDelimiter.Text)

        ''データから区切り文字による置換を行う
        Select Case objStructuredText.ToArray(myFileImportData.SettingData.FileData.LineData, objSearchItemDataCol, myFileImportData.SettingData.FileData.CsvData)

            ' ToArray fills CsvData from LineData using the delimiter and the tag names. A result
            ' of 1 shows resource message 25 and a result of 9 shows message 26, and both return
            ' focus to the delimiter box and keep the page open. Any other result continues.
            Case 1
                '起動中カーソルを解除
                Windows.Forms.Cursor.Current = Cursors.Default
                'カーソルを戻す
                txtDelimiter.Focus()
                'エラーメッセージ
                MessageUtl.Warning(Me, myGetResource(25))
                '戻る
                Exit Sub

            Case 9
                '起動中カーソルを解除
                Windows.Forms.Cursor.Current = Cursors.Default
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(26))
                '戻る
                Exit Sub

        End Select

        ' Merges columns 0 and 1 into one name column for ABBR and USER; TRACK has no name pair
        ' and keeps its columns as they are.
        If myFileImportData.Request.ImportItem <> EImportItem.TRACK Then
            myFileImportData.SettingData.FileData.CsvData = joinName(myFileImportData.SettingData.FileData.CsvData)
        End If

        If myFileImportData.Request.ImportItem = EImportItem.USER Then
            ''1行目に宛先名があるか確認
            With myFileImportData.SettingData.FileData
                ' Scans the merged name column of every record. intI ends past the upper bound
                ' only when no record has a non-empty name.
                For intI = 0 To .CsvData.GetUpperBound(1)
                    If .CsvData(0, intI) <> "" Then
                        Exit For
                    End If
                Next
                ' Warns and stops when no record has a joined name.
                If intI > .CsvData.GetUpperBound(1) Then
                    '起動中カーソルを解除
                    Windows.Forms.Cursor.Current = Cursors.Default
                    txtDelimiter.Focus()
                    MessageUtl.Warning(Me, myGetResource(25))
                    '戻る
                    Exit Sub
                End If
            End With
        End If

        ''G3201/宛先一括取込で姓名を連結した場合に発生する重複を解決
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
            ' Duplicates are removed for TRACK and USER only. A False result means cutDuplicat
            ' caught an exception, and message 26 is shown.
            If Not cutDuplicat() Then
                '起動中カーソルを解除
                Windows.Forms.Cursor.Current = Cursors.Default
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(26))
                '戻る
                Exit Sub
            End If
        End If

        ''パスワードを固定値で設定する場合
        If (myFileImportData.Request.ImportItem = EImportItem.TRACK _
        Or (myFileImportData.Request.ImportItem = EImportItem.USER _
        And Not myFileImportData.Request.UserRequestItems.AuthTypeServer)) _
        And Me.chkPassword_Acs.Checked _
        And Me.rdoPasswordTextBox_Acs.Checked Then
            ' In fixed-password mode, column 1 holds the password for TRACK, and also for USER
            ' once the name merge has run. Every record's column 1 is replaced with the typed
            ' text, so three records would all receive the same txtPassWord value.
            For intI = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                myFileImportData.SettingData.FileData.CsvData(1, intI) = Me.txtPassWord.Text
            Next
        End If

        ''GUI→データクラス
        setGUIData(False)

        ''Windowsの位置情報を保持する
        myFileImportData.AppSetting.Point = Me.Location

        '次へ
        Me.DialogResult = DialogResult.Yes

    End Sub

    '--[プロシージャ]-------------------------------------------------------------
    '機能:データの妥当性チェック
    '戻値:チェック結果
    '引数:なし
    '----------------------------------------------------------------------------
    Private Function chkData() As Boolean
        ' Shared by every check below: each CheckUtl call reports why it failed through this
        ' variable, and chkDataError turns it into a message.
        Dim enmErrorCode As Constant.FFixed.EChkErrorCode

        ' The delimiter must pass the numeric check within the box's MaxLength before any CInt
        ' conversion, so a non-numeric entry is reported here instead of throwing below.
        If Not Utility.CheckUtl.chkNumeric(txtDelimiter.Text, True, txtDelimiter.MaxLength, enmErrorCode) Then
            chkDataError(txtDelimiter, enmErrorCode)
            Return False
        Else
            ''G3201/特定文字は区切り文字として設定できないたため追加
            If CInt(txtDelimiter.Text) < 1 Or CInt(txtDelimiter.Text) > 127 Then
                ' The delimiter must lie between 1 and 127 inclusive. For example, 44 passes,
                ' while 0 or 128 shows message 36 and the check fails.
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(36))
                Return False
            End If
        End If
        ' Only fields on visible panels are checked, so the panels setGUI hid for this import kind
        ' never block Next. The first failure focuses its control, shows a message and returns
        ' False.
        If Panel311.Visible Then
            If Not Utility.CheckUtl.chkString(cmbItem011.Text, False, cmbItem011.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem011, enmErrorCode)
                Return False
            End If

            If Not Utility.CheckUtl.chkString(cmbItem012.Text, False, cmbItem012.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem012, enmErrorCode)
                Return False
            End If
        End If
        If Panel312.Visible Then
            If chkPassword_Acs.Checked Then
                ' Only the enabled password input is checked; chkPassword_CheckedChanged enables
                ' just one of the combo and the text box, to match the chosen radio button. A
                ' typed password must also pass CheckUtl.chkPassword.
                If cmbPassWord.Enabled Then
                    If Not Utility.CheckUtl.chkString(cmbPassWord.Text, False, cmbPassWord.MaxLength, True, False, False, enmErrorCode) Then
                        chkDataError(cmbPassWord, enmErrorCode)
                        Return False
                    End If
                End If
                If txtPassWord.Enabled Then
                    If Not Utility.CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmErrorCode) Then
                        chkDataError(txtPassWord, enmErrorCode)
                        Return False
                    End If
                    If Not CheckUtl.chkPassword(txtPassWord.Text, enmErrorCode) Then
                        chkDataError(txtPassWord, enmErrorCode)
                        Return False
                    End If
                End If
            End If
        End If
        If Panel313.Visible Then
            If Not Utility.CheckUtl.chkString(cmbItem03.Text, False, cmbItem03.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem03, enmErrorCode)
                Return False
            End If
        End If
        If Panel314.Visible Then
            If Not Utility.CheckUtl.chkString(cmbItem04.Text, False, cmbItem04.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem04, enmErrorCode)
                Return False
            End If
        End If
        Return True
    End Function

    '--[プロシージャ]-------------------------------------------------------------
    '機能:データ入力エラー時の処理
    '戻値:なし
    '引数:objControl：フォーカスを移すコントロール、enmChkErrorCode：エラーコード
    '----------------------------------------------------------------------------
    Private Sub chkDataError(ByVal objControl As System.Windows.Forms.Control, ByVal enmChkErrorCode As Constant.FFixed.EChkErrorCode)

        ' Focus moves first, so the offending field is ready for correction once the warning
        ' closes.
        objControl.Focus()

        ' Maps the check result to a resource message. ALPHABET_OR_NUM and ASCII share one
        ' message, and a code not listed here moves focus but shows no message.
        Select Case enmChkErrorCode
            Case Constant.FFixed.EChkErrorCode.NECESSARY
                Utility.MessageUtl.Warning(Me, Me.myGetResource(30))

            Case Constant.FFixed.EChkErrorCode.MAX_LENGTH
                Utility.MessageUtl.Warning(Me, Me.myGetResource(31))

            Case Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM, Constant.FFixed.EChkErrorCode.ASCII
                Utility.MessageUtl.Warning(Me, Me.myGetResource(32))

            Case Constant.FFixed.EChkErrorCode.YEN_ZERO
                Utility.MessageUtl.Warning(Me, Me.myGetResource(33))

            Case Constant.FFixed.EChkErrorCode.PROHIBITION
                ' The prohibited-character warning appends a literal list of those characters
                ' after a blank line.
                Utility.MessageUtl.Warning(Me, Me.myGetResource(34) + ControlChars.NewLine + ControlChars.NewLine + "<SPC> "" +")

            Case Constant.FFixed.EChkErrorCode.NUMERIC
                Utility.MessageUtl.Warning(Me, Me.myGetResource(35))

        End Select
    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：姓と名のデータをマージする
    '戻値：マージ済みの配列データを返す
    '引数：配列データ
    '------------------------------------------------------------------------------
    Private Function joinName(ByVal strArray(,) As String) As String(,)

        'データ格納用
        Dim strRet(strArray.GetUpperBound(0) - 1, strArray.GetUpperBound(1)) As String
        Dim intRow As Integer
        Dim intCol As Integer

        ' The result has one column fewer: column 0 joins the two name parts with a space, and
        ' columns 2 onward shift left by one. Example: ("First", "Last", "a@b") becomes ("First
        ' Last", "a@b"). If either part is empty no space is added, so ("", "Last") gives "Last".
        For intRow = 0 To strArray.GetUpperBound(1)
            If strArray(0, intRow) <> "" And strArray(1, intRow) <> "" Then
                strRet(0, intRow) = strArray(0, intRow) + " " + strArray(1, intRow)
            Else
                strRet(0, intRow) = strArray(0, intRow) + strArray(1, intRow)
            End If
            For intCol = 2 To strArray.GetUpperBound(0)
                strRet(intCol - 1, intRow) = strArray(intCol, intRow)
            Next
        Next

        Return strRet

    End Function

    '--[プロシージャ]---------------------------------------------------------------
    '機能：データの重複を解消する
    '引数：なし
    '------------------------------------------------------------------------------
    Private Function cutDuplicat() As Boolean
        ' Any exception is caught and reported as False. This includes a field that itself
        ' contains ChrW(1), which then splits into more pieces than strData has columns.
        Try
            With myFileImportData.SettingData.FileData
                ' Each record becomes one key by joining its columns with ChrW(1). Sorting the
                ' keys places identical records next to each other, so comparing each key with the
                ' previous one finds every duplicate.
                Dim strBuf(.CsvData.GetUpperBound(1)) As String
                Dim strData(.CsvData.GetUpperBound(0), 0) As String
                Dim strWork As String = ""
                Dim strSplit() As String
                Dim intRow As Integer = 0
                Dim intCol As Integer = 0

                '新たなデータテーブルを生成
                For intRow = 0 To .CsvData.GetUpperBound(1)

                    '列名結合
                    strBuf(intRow) = .CsvData(0, intRow)

                    '列データを結合
                    For intCol = 1 To .CsvData.GetUpperBound(0)
                        '一意のキーを生成
                        strBuf(intRow) &= ChrW(1) & .CsvData(intCol, intRow)
                    Next intCol
                Next intRow

                'バッファを昇順ソート
                Array.Sort(strBuf)

                '重複行のカット
                For intRow = 0 To .CsvData.GetUpperBound(1)
                    '重複がないか確認
                    If strWork <> strBuf(intRow) Then
                        '過去データを提示
                        strWork = strBuf(intRow)

                        strSplit = strWork.Split(ChrW(1))
                        For intCol = 0 To strSplit.GetUpperBound(0)
                            ' Each new key is split back into its columns and written into the
                            ' last row of strData, which then grows by one, so one spare empty row
                            ' is always left and is trimmed after the loop. Example: keys A|x,
                            ' B|y, A|x sort to A|x, A|x, B|y and yield two records. Records come
                            ' out in key order, not file order.
                            strData(intCol, strData.GetUpperBound(1)) = strSplit(intCol)
                        Next intCol
                        'データテーブルの拡張
                        ReDim Preserve strData(.CsvData.GetUpperBound(0), strData.GetUpperBound(1) + 1)
                    End If
                Next intRow

                '1行多く生成されているため、元に戻す
                ReDim Preserve strData(.CsvData.GetUpperBound(0), strData.GetUpperBound(1) - 1)

                '全てのデータを格納しなおす
                .CsvData = strData
            End With

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの値を取得する
    '戻値：コンボボックスの値を返す
    '引数：なし
    '------------------------------------------------------------------------------
    Private Function getComboBoxValuePassword() As String

        ' Returns the combo text only when the password check box is on and the combo option is
        ' chosen; every other case gives an empty tag name.
        If Me.chkPassword_Acs.Checked Then
            If Me.rdoPasswordComboBox_Acs.Checked Then
                Return getComboBoxValue(Me.cmbPassWord)
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function

    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの値を取得する
    '戻値：コンボボックスの値を返す
    '引数：objComboBox：対象のコントロールオブジェクト
    '------------------------------------------------------------------------------
    Private Function getComboBoxValue(ByVal objComboBox As System.Windows.Forms.ComboBox) As String

        ' Uses Text rather than the selected item, so a tag name the user types that is not in the
        ' list is passed on as typed.
        Return objComboBox.Text

    End Function

    '--[プロシージャ]---------------------------------------------------------------
    '機能：戻るボタンをクリックされた場合前の画面へ
    '戻値：なし
    '引数：sender：イベント発生元のオブジェクト
    '      e：イベント
    '------------------------------------------------------------------------------
    Private Sub btnBack_Acs_Click(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles btnBack_Acs.Click

        '起動中カーソルを表示
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ''設定クリア
        myFileImportData.SettingData.ItemSetting = Nothing
        ' Replaces the page's stored settings with a fresh object and clears ItemSetting. Coming
        ' back to this page later then starts from the new object's values rather than from this
        ' visit's choices.
        myFileImportData.SettingData.StructuredTextSetting = Nothing
        myFileImportData.SettingData.StructuredTextSetting = New Data.Info.Parameter.CStructuredTextSetting

        ''Windowsの位置情報を保持する
        myFileImportData.AppSetting.Point = Me.Location

        ' 戻る
        Me.DialogResult = DialogResult.No

    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：[キャンセル]ボタンや[閉じるる]ボタン等でフォームを閉じる時に起動し
    '      [キャンセル]が選ばれたかどうかを確認する（通常Closingイベント）
    '戻値：なし
    '引数：sender：イベント発生元のオブジェクト
    '      e：イベント
    '------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ''Windows閉じる
        Me.Close()

    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：[キャンセル]ボタンや[閉じるる]ボタン等でフォームを閉じる時に起動し
    '      [キャンセル]が選ばれたかどうかを確認する（通常Closingイベント）
    '戻値：なし
    '引数：sender：イベント発生元のオブジェクト
    '      e：イベント
    '------------------------------------------------------------------------------
    Private Sub FStructuredTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ''ダイアログの戻り値が変更されているか調べる
        If Not (Me.DialogResult = DialogResult.Yes) And Not (Me.DialogResult = DialogResult.No) Then
            ''される場合
            If (MessageUtl.Question(Me, Me.myGetResource(29)) = DialogResult.Yes) Then
                ''はい
                e.Cancel = False
                ' Reached only when neither Next (Yes) nor Back (No) set the result and the user
                ' confirms. Setting Cancel lets the caller tell this close apart from the other
                ' two; answering no cancels the close and reactivates the form.
                Me.DialogResult = DialogResult.Cancel

            Else
                ''いいえ
                ' キャンセル
                e.Cancel = True
                ' アクティブ
                Me.Activate()

            End If
        End If

    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの項目を更新する（ユーザー名一覧）
    '戻値：なし
    '引数：objComboBox：対象のコントロールオブジェクト
    '------------------------------------------------------------------------------
    Private Sub updateDisplay_Name(ByVal objComboBox As System.Windows.Forms.ComboBox, ByVal intSelectIndex As Integer)

        ' Rebuilds the list as a blank entry, FirstName and LastName, then selects intSelectIndex;
        ' callers pass 1 or 2 to pick one of the two names.
        With objComboBox
            ''項目を一度全て削除する
            .Items.Clear()

            .Items.Add("")
            .Items.Add("FirstName")
            .Items.Add("LastName")

            .SelectedIndex = intSelectIndex
        End With

    End Sub
    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの項目を更新する（ユーザー名一覧）
    '戻値：なし
    '引数：objComboBox：対象のコントロールオブジェクト
    '------------------------------------------------------------------------------
    Private Sub updateDisplay_Name(ByVal objComboBox As System.Windows.Forms.ComboBox)

        ' This overload has no blank entry and selects FirstName; setGUI uses it for the USER
        ' password combo.
        With objComboBox
            ''項目を一度全て削除する
            .Items.Clear()

            .Items.Add("FirstName")
            .Items.Add("LastName")

            .SelectedIndex = 0
        End With

    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの項目を更新する（トラック選択）
    '戻値：なし
    '引数：objComboBox：対象のコントロールオブジェクト
    '------------------------------------------------------------------------------
    Private Sub updateDisplay_Track_1(ByVal objComboBox As System.Windows.Forms.ComboBox)

        ' Offers OU and Department and selects OU. setGUI uses it for the track combos and for the
        ' TRACK password combo.
        With objComboBox
            ''項目を一度全て削除する
            .Items.Clear()

            .Items.Add("OU")
            .Items.Add("Department")

            .SelectedIndex = 0
        End With

    End Sub
    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの項目を更新する（トラック選択）
    '戻値：なし
    '引数：objComboBox：対象のコントロールオブジェクト
    '------------------------------------------------------------------------------
    Private Sub updateDisplay_Track_2(ByVal objComboBox As System.Windows.Forms.ComboBox)

        ' Variant that lists only Department and selects it at once.
        With objComboBox
            ''項目を一度全て削除する
            .Items.Clear()

            .Items.Add("Department")

            .SelectedIndex = 0
        End With

    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの項目を更新する（ファクス番号）
    '戻値：なし
    '引数：objComboBox：対象のコントロールオブジェクト
    '------------------------------------------------------------------------------
    Private Sub updateDisplay_Fax(ByVal objComboBox As System.Windows.Forms.ComboBox)

        ' Lists the office and home fax tag names and selects the office one; only the ABBR FAX
        ' mode uses it.
        With objComboBox
            ''項目を一度全て削除する
            .Items.Clear()

            .Items.Add("OfficeFAXPhoneNumber")       'OfficeFAX
            .Items.Add("HomeFAXPhoneNumber")         'HomeFAX

            .SelectedIndex = 0
        End With

    End Sub

    '--[プロシージャ]---------------------------------------------------------------
    '機能：コンボボックスの項目を更新する（メールアドレス番号）
    '戻値：なし
    '引数：objComboBox：対象のコントロールオブジェクト
    '------------------------------------------------------------------------------
    Private Sub updateDisplay_Email(ByVal objComboBox As System.Windows.Forms.ComboBox)

        ' Lists the two address tag names and selects InternetAddress; used for ABBR email, ABBR
        ' IFAX and USER email.
        With objComboBox
            ''項目を一度全て削除する
            .Items.Clear()

            .Items.Add("InternetAddress") 'InternetAddress
            .Items.Add("MailAddress")     'MailAddress

            .SelectedIndex = 0
        End With

    End Sub

    '--[プロシージャ]-------------------------------------------------------------
    '機能: パスワードが選択された場合に画面コントロールを変更する
    '戻値:なし
    '引数: sender：イベント発生元のオブジェクト
    '      e：イベント
    '----------------------------------------------------------------------------
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkPassword_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged
        ' One handler serves the check box and both radio buttons. With the box on, both radios
        ' are enabled and exactly one of cmbPassWord or txtPassWord (with its label) follows the
        ' combo radio. With it off, all five controls are disabled, which also makes chkData skip
        ' both inputs.
        If Me.chkPassword_Acs.Checked Then
            Me.rdoPasswordComboBox_Acs.Enabled = True
            Me.cmbPassWord.Enabled = Me.rdoPasswordComboBox_Acs.Checked
            Me.rdoPasswordTextBox_Acs.Enabled = True
            Me.txtPassWord.Enabled = Not Me.rdoPasswordComboBox_Acs.Checked
            Me.lblPasswordTextBox.Enabled = Not Me.rdoPasswordComboBox_Acs.Checked
        Else
            Me.rdoPasswordComboBox_Acs.Enabled = False
            Me.cmbPassWord.Enabled = False
            Me.rdoPasswordTextBox_Acs.Enabled = False
            Me.txtPassWord.Enabled = False
            Me.lblPasswordTextBox.Enabled = False
        End If
    End Sub

#Region "ダイアログ起動時の処理"

    '-------------------------------------------------------------------------------
    '	機能: ダイアログが起動時に初めて表示された時に発生するイベント
    '	戻値:	なし
    '	引数:	sender：イベント発生元のオブジェクト
    ' 以下の2つは固定です
    '-------------------------------------------------------------------------------
    Private Sub FStructuredTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' mySetting runs only on the first activation. Later activations, including the one the
        ' Closing handler triggers through Activate, leave the layout alone.
        If Not Me.myActivate Then
            ''画面を表示する
            Me.mySetting()

            ''一度アクティベートされたらメソッドスルーされるようにする
            Me.myActivate = True
        End If

    End Sub

#End Region

#End Region

#End Region

#Region "イベントハンドラ"

    '{{AFX_CODEJOCKEY_GOTFOCUS
    Private Sub txtDelimiter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelimiter.GotFocus
        ' Each GotFocus handler selects the whole text, so typing replaces the current value
        ' instead of inserting into it.
        Me.txtDelimiter.SelectAll()
    End Sub

    Private Sub cmbItem011_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem011.GotFocus
        Me.cmbItem011.SelectAll()
    End Sub

    Private Sub cmbItem012_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem012.GotFocus
        Me.cmbItem012.SelectAll()
    End Sub

    Private Sub cmbPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassWord.GotFocus
        Me.cmbPassWord.SelectAll()
    End Sub
    '}}AFX_CODEJOCKEY_GOTFOCUS

    '{{AFX_CODEJOCKEY_GOTFOCUS_V21/WIZARD_TYPE_ONE
    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus
        Me.txtPassWord.SelectAll()
    End Sub
    '}}AFX_CODEJOCKEY_GOTFOCUS_V21/WIZARD_TYPE_ONE

    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem03.GotFocus
        Me.cmbItem03.SelectAll()
    End Sub

    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem04.GotFocus
        Me.cmbItem04.SelectAll()
    End Sub

#Region "画面挙動"

    '--[プロシージャ]-------------------------------------------------------------
    '機能: ヘルプの処理
    '戻値:なし
    '引数: sender：イベント発生元のオブジェクト
    '      e：イベント
    '----------------------------------------------------------------------------
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file that myInit stored in HelpNamespace, at the keyword HelpProvider1
        ' holds for this form.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

#End Region

End Class
End Namespace
