' Runs one page of a multi-page import wizard, where the user picks the delimiter of a
' structured-text file and maps its fields to items of kind ABBR, TRACK or USER. On first
' activation, setGUI shapes the layout for myFileImportData.Request.ImportItem and counts the
' expected item slots in myItemSettingCount, and setGUIData(True) then restores earlier entries.
' Next validates with chkData, sizes and fills SettingData.ItemSetting, and parses the file lines
' into SettingData.FileData.CsvData through Utility.StructuredText. It then reshapes that grid
' (joining names, removing duplicate rows, filling passwords) and saves the entries before
' returning Yes. Back discards the entries and returns No, while Cancel or the close box asks for
' confirmation first.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility

Namespace GUI.Structured
''' <summary>
''' Wizard page built on Base.FDialog that reports its outcome through DialogResult: Yes for forward
''' and No for back. The closing handler relies on those two values to tell a normal step from a
''' cancel.
''' </summary>
Friend Class FStructuredTextItemSetting
    Inherits Base.FDialog

#Region "　メンバー定数宣言　"
#End Region '　メンバー定数宣言　

#Region "　メンバー変数宣言　"

    ''' <summary>ファイルインポートデータ</summary>
    Private myFileImportData As DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data.CFileImportData

    ''' <summary>
    ''' Set after the first Activated event so mySetting runs only once. setGUI subtracts panel
    ''' heights each time it runs, so a second pass would shrink the layout again.
    ''' </summary>
    Private myActivate As Boolean

    ''' <summary>
    ''' Number of item slots that setGUI counts for the current import kind. btnNext_Acs_Click sizes
    ''' SettingData.ItemSetting from it and subtracts one when an optional password slot goes
    ''' unused.
    ''' </summary>
    Private myItemSettingCount As Integer

#End Region 'End メンバー変数宣言　

#Region "　コンストラクタ　"

    ''' <summary>
    ''' フォームのインスタンス作成時に、
    ''' デザイナへの影響を及ぼさない初期設定を行なう
    ''' </summary>
    Public Sub New(ByVal objFileImportData As DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data.CFileImportData)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Stored before myInit, which reads Forms, AppSetting and Request from it to build the
        ' caption, help path and Back button state.
        myFileImportData = objFileImportData

        '「フォーム」の初期化
        myInit()

    End Sub

#End Region 'End メンバー　コンストラクタ　

#Region "　メンバーメソッド　＜ファイルインポート＞　"

#Region "    「フォーム」の初期化　"

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    Private Sub myInit()

        'ToolTip1の設定
        myFormResourceSetting(ToolTip1)

        '必須性を設定
        Utility.ResourceUtl.setNecessary(lblDelimiter_Acs.Text, True)
        ' Every label from here on is passed False, so only the delimiter label set just above is
        ' flagged as required.
        Utility.ResourceUtl.setNecessary(lblAbbrName_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblTrackName_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblUserName_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(rdoPasswordComboBox_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(rdoPasswordTextBox_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrEmail_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrFax_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrIFax_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblUserEmail_Acs.Text, False)
        ' Next, the caption takes resource 47 with a page counter of Forms.Count + 1 over
        ' FormMaxPage; with one earlier form and a maximum of 3 it reads 2/3. Back is enabled only
        ' when at least one earlier form exists.
        Utility.ResourceUtl.setNecessary(lblTrackLink_Acs.Text, False)

        'キャプションを設定
        Me.Text = String.Format(myGetResource(47), _
            myFileImportData.Forms.Count + 1 & ("/") & myFileImportData.AppSetting.FormMaxPage)

        'ヘルププロバイダの設定
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        '戻るボタン有効無効
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub

#End Region 'End 「フォーム」の初期化　

#Region "　「フォーム」の再設定　"

    ''' <summary>
    ''' 「フォーム」の再設定
    ''' </summary>
    Private Sub mySetting()

        'マウスカーソル切り替え
        Cursor.Current = Cursors.WaitCursor

        'GUIの変更
        setGUI()


        ' Runs after setGUI because setGUI clears and refills the combo boxes with default
        ' selections. Loading the saved text afterwards lets earlier entries override those
        ' defaults.
        setGUIData(True)

        ' Leaves the delimiter text selected so typing replaces it at once.
        txtDelimiter.SelectAll()

        'マウスカーソル切り替え
        Cursor.Current = Cursors.Default

    End Sub

#End Region 'End 「フォーム」の再設定　

#Region "　GUIの変更　"

    ''' <summary>
    ''' Adapts the shared layout to the import kind. It fills the combo boxes with candidate field
    ''' names and moves the one visible label into the slot of lblAbbrName_Acs or lblAbbrEmail_Acs.
    ''' It hides unused panels and shrinks grpItemSetting and Panel31 by the hidden heights, and it
    ''' sets myItemSettingCount. Because the height changes are subtractive, it must run only once
    ''' per form.
    ''' </summary>
    Private Sub setGUI()

        With myFileImportData
            Select Case .Request.ImportItem
                ' ABBR: two name combos, one address combo whose candidates follow the send mode,
                ' and no password or account-link panels.
                Case Fixed.EImportItem.ABBR

                    ''宛先名１
                    updateDisplay_Name(cmbItem011, 1)
                    ToolTip1.SetToolTip(cmbItem011, myGetResource(37))
                    ''宛先名２
                    updateDisplay_Name(cmbItem012, 2)
                    ToolTip1.SetToolTip(cmbItem012, myGetResource(38))
                    '宛先名
                    lblAbbrName_Acs.Width = 280

                    '部門仕様も契約仕様も非表示
                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    ' The send mode chooses the group caption, the address label that stays
                    ' visible and the candidate list for cmbItem03. FAX and IFAX move their label
                    ' into the email label's position.
                    Select Case .SettingData.AbbrSendModeSelected
                        Case FFixed.EAbbrSendMode.EMAIL
                            grpItemSetting.Text = myGetResource(2)
                            'email設定
                            lblAbbrEmail_Acs.Width = 280
                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(39))
                        Case FFixed.EAbbrSendMode.FAX
                            grpItemSetting.Text = myGetResource(3)
                            'FAX設定
                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 280
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Fax(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(40))
                        Case FFixed.EAbbrSendMode.IFAX
                            grpItemSetting.Text = myGetResource(4)
                            'iFAX設定
                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 280
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            ' IFAX reuses the email candidate list, with its own tooltip.
                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(41))
                    End Select

                    'パスワードグループ非表示　アカウント紐付き非表示
                    Panel312.Visible = False
                    Panel314.Visible = False

                    'パスワードグループ高さ分△
                    grpItemSetting.Height -= Panel312.Height
                    'アカウント紐付き高さ分△
                    grpItemSetting.Height -= Panel314.Height

                    'パスワードグループ高さ分△
                    Panel31.Height -= Panel312.Height
                    'アカウント紐付き分△
                    Panel31.Height -= Panel314.Height

                    ' Two slots, the name and the address. The two name combos become one column
                    ' later through joinName.
                    myItemSettingCount = 2

                ' TRACK: one department combo and an optional password, with cmbItem012, the email
                ' panel and the account-link panel hidden.
                Case Fixed.EImportItem.TRACK
                    grpItemSetting.Text = myGetResource(1)

                    '部門名
                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = 280
                    '宛先名１
                    lblAbbrName_Acs.Visible = False
                    '宛先名２
                    lblUserName_Acs.Visible = False

                    updateDisplay_Track_1(cmbItem011)
                    ToolTip1.SetToolTip(cmbItem011, myGetResource(42))
                    cmbItem012.Visible = False

                    'パスワードグループサイズ変更
                    Panel311.Height = 30

                    ' The password combo offers the same department candidates, and a typed
                    ' password is limited to 8 characters.
                    updateDisplay_Track_1(cmbPassWord)
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98

                    'E-mail設定非表示　アカウント紐付き非表示
                    Panel313.Visible = False
                    Panel314.Visible = False

                    'E-mail設定高さ分△
                    grpItemSetting.Height -= Panel313.Height
                    'アカウント紐付き分△
                    grpItemSetting.Height -= Panel314.Height
                    'パスワードグループサイズ分△
                    grpItemSetting.Height -= 30

                    'E-mail設定高さ分△
                    Panel31.Height -= Panel313.Height
                    'アカウント紐付き分△
                    Panel31.Height -= Panel314.Height
                    'パスワードグループサイズ分△
                    Panel31.Height -= 30

                    ' Two slots, department and password; btnNext_Acs_Click drops the second when
                    ' the password box is unchecked.
                    myItemSettingCount = 2

                ' USER: counting starts from the field's initial zero. The name, the optional
                ' password, the email and the optional department each add one, so the total ends
                ' between 2 and 4.
                Case Fixed.EImportItem.USER

                    grpItemSetting.Text = myGetResource(1)

                    'ユーザー名
                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 280
                    '宛先名１
                    lblAbbrName_Acs.Visible = False
                    '部門名
                    lblTrackName_Acs.Visible = False

                    updateDisplay_Name(cmbItem011, 1)
                    ToolTip1.SetToolTip(cmbItem011, myGetResource(43))
                    updateDisplay_Name(cmbItem012, 2)
                    ToolTip1.SetToolTip(cmbItem012, myGetResource(44))

                    ' One slot for the user name, which joinName later builds from both name
                    ' combos.
                    myItemSettingCount += 1

                    ' Without server authentication a password column is offered. Its candidate
                    ' list has no blank entry, so the first name is preselected, and up to 64
                    ' characters are allowed.
                    If myFileImportData.Request.UserRequestItems.AuthTypeServer = False Then
                        updateDisplay_Name(cmbPassWord)
                        cmbPassWord.MaxLength = 64

                        ' Counted even if the password box is later left unchecked;
                        ' btnNext_Acs_Click subtracts it back in that case.
                        myItemSettingCount += 1

                        lblPasswordTextBox.Visible = False
                    Else
                        'パスワードグループ非表示
                        Panel312.Visible = False
                        'パスワードグループの高さ分△
                        grpItemSetting.Height -= Panel312.Height
                        'パスワードグループ高さ分△
                        Panel31.Height -= Panel312.Height
                    End If

                    ' The user email label takes the email label's place, and the other address
                    ' labels are hidden.
                    lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                    lblUserEmail_Acs.Width = 286
                    lblAbbrEmail_Acs.Visible = False
                    '宛先名２
                    lblAbbrFax_Acs.Visible = False
                    lblAbbrIFax_Acs.Visible = False
                    updateDisplay_Email(cmbItem03)
                    ToolTip1.SetToolTip(cmbItem03, myGetResource(45))

                    myItemSettingCount += 1

                    ' The department column appears only when TrackOnWith is True; otherwise its
                    ' panel is hidden and its height is removed from the layout.
                    If myFileImportData.Request.UserRequestItems.TrackOnWith = True Then
                        updateDisplay_Track_1(cmbItem04)
                        ToolTip1.SetToolTip(cmbItem04, myGetResource(46))

                        myItemSettingCount += 1
                    Else
                        'アカウント紐付き非表示
                        Panel314.Visible = False
                        'アカウント紐付き高さ分△
                        grpItemSetting.Height -= Panel314.Height
                        'アカウント紐付き高さ分△
                        Panel31.Height -= Panel314.Height
                    End If

            End Select
        End With

    End Sub

#End Region 'End GUIの変更　

#Region "　GUIデータ設定　"

    ''' <summary>
    ''' GUIデータ設定
    ''' </summary>
    ''' <param name="blnToGUI">True:メモリ→GUI   False:GUI→メモリ</param>
    ''' <remarks></remarks>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        ' Copies the ten entries between the controls and StructuredTextSetting in the direction
        ' chosen by blnToGUI. Both branches list the same fields, so values saved by Next reappear
        ' when the setting is shown again.
        With myFileImportData.SettingData.StructuredTextSetting

            If blnToGUI = True Then
                'メモリ→GUI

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
                'GUI→メモリ

                .Edit = True

                ' The copy back mirrors the load above field for field; Edit, set just before,
                ' marks the setting as holding saved entries.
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

#End Region 'End GUIデータ設定　

#Region "　評価処理　"

    ''' <summary>
    ''' Next: validates input, sizes and fills SettingData.ItemSetting, parses the file into CsvData
    ''' and reshapes it, then saves the entries and returns Yes. A failure after validation restores
    ''' the cursor, focuses the delimiter box and warns without closing. Changes already made to
    ''' SettingData stay in place.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
                                   Handles btnNext_Acs.Click
        'マウスカーソル切り替え
        Cursor.Current = Cursors.WaitCursor

        If chkData() = False Then
            '入力チェックエラー

            'マウスカーソル切り替え
            Cursor.Current = Cursors.Default

            Exit Sub

        Else
            ''構造化データのアイテム数＝設定画面のアイテム数を設定

            Dim intAbbr As Integer

            ' objSearchItemDataCollection lists the field names to extract, objStructuredtext does
            ' the splitting, and intChkErrorCode holds its result.
            Dim objSearchItemDataCollection As New Utility.SearchItem.CSearchItemDataCollection
            Dim objStructuredtext As New Utility.StructuredText
            Dim intChkErrorCode As Integer
            With myFileImportData

                Select Case .Request.ImportItem
                    Case Fixed.EImportItem.ABBR
                        ' ABBR always counts two slots, so this is ReDim(1).
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Case Fixed.EImportItem.TRACK
                        ' TRACK with the password unchecked drops the second slot: a count of 2
                        ' gives ReDim(0), a single department slot.
                        If chkPassword_Acs.Checked = True Then
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                        Else
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                        End If
                    Case Fixed.EImportItem.USER
                        ' USER without server authentication counted a password slot in setGUI,
                        ' and an unchecked box removes it. For example, with TrackOnWith True the
                        ' count is 4, so ReDim(2) holds name, email and department.
                        If .Request.UserRequestItems.AuthTypeServer = False And chkPassword_Acs.Checked = False Then
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                        Else
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                        End If
                End Select

                ' Fills the slots in column order. Each CItemSetting gets a caption resource, its
                ' item kind and the column index it maps to.
                Select Case .Request.ImportItem
                    Case Fixed.EImportItem.ABBR
                        ''宛先名１　処理①
                        .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(myGetResource(12), FFixed.EItems.ABBR_NAME, 0)

                        Select Case .SettingData.AbbrSendModeSelected
                            '送信モードによって処理変更
                            Case FFixed.EAbbrSendMode.EMAIL
                                '宛先名２　処理①
                                .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(13), FFixed.EItems.ABBR_EMAIL, 1)
                            Case FFixed.EAbbrSendMode.FAX
                                '宛先名２　処理②
                                .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(14), FFixed.EItems.ABBR_FAX, 1)
                            Case FFixed.EAbbrSendMode.IFAX
                                '宛先名２　処理③
                                .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(15), FFixed.EItems.ABBR_IFAX, 1)
                        End Select

                    Case Fixed.EImportItem.TRACK
                        '部門名
                        .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(myGetResource(16), FFixed.EItems.TRACK_NAME, 0)

                        If chkPassword_Acs.Checked = True Then
                            'パスワード
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(17), FFixed.EItems.TRACK_PASSWORD, 1)
                        End If

                    ' intAbbr starts at 0 and advances only for slots actually filled, so the
                    ' indices stay contiguous and match the array sized above.
                    Case Fixed.EImportItem.USER

                        'ユーザー名
                        .SettingData.ItemSetting(intAbbr) = New Data.Info.Parameter.CItemSetting(myGetResource(18), FFixed.EItems.USER_NAME, intAbbr)
                        intAbbr += 1

                        If .Request.UserRequestItems.AuthTypeServer = False Then
                            If chkPassword_Acs.Checked = True Then
                                'パスワード
                                .SettingData.ItemSetting(intAbbr) = New Data.Info.Parameter.CItemSetting(myGetResource(19), FFixed.EItems.USER_PASSWORD, intAbbr)
                                intAbbr += 1
                            End If
                        End If

                        'E-mail
                        .SettingData.ItemSetting(intAbbr) = New Data.Info.Parameter.CItemSetting(myGetResource(20), FFixed.EItems.USER_EMAIL, intAbbr)
                        intAbbr += 1

                        '部門名
                        If .Request.UserRequestItems.TrackOnWith = True Then
                            .SettingData.ItemSetting(intAbbr) = New Data.Info.Parameter.CItemSetting(myGetResource(21), FFixed.EItems.USER_TRACK, intAbbr)
                            intAbbr += 1
                        End If

                End Select
            End With

            ' Lists the file fields to extract, in output column order. For ABBR the three names
            ' (two name parts and the address) are later reduced by joinName to the two slots set
            ' above.
            With objSearchItemDataCollection
                Select Case myFileImportData.Request.ImportItem
                    Case Fixed.EImportItem.ABBR

                        .AddItemName(getComboBoxValue(cmbItem011), True)
                        .AddItemName(getComboBoxValue(cmbItem012), True)
                        .AddItemName(getComboBoxValue(cmbItem03), False)

                    Case Fixed.EImportItem.TRACK

                        .AddItemName(getComboBoxValue(cmbItem011), False)

                        If chkPassword_Acs.Checked = True Then
                            ' With the text-box option chosen, getComboBoxValuePassword returns an
                            ' empty name, and the column is filled later from txtPassWord.
                            .AddItemName(getComboBoxValuePassword, True)
                        End If

                    Case Fixed.EImportItem.USER
                        ' USER lists both name parts, then the optional password, the email and
                        ' the optional department, in the same order as ItemSetting apart from the
                        ' name join.
                        .AddItemName(getComboBoxValue(cmbItem011), True)
                        .AddItemName(getComboBoxValue(cmbItem012), True)
                        If myFileImportData.Request.UserRequestItems.AuthTypeServer = False Then
                            If chkPassword_Acs.Checked = True Then
                                .AddItemName(getComboBoxValuePassword, True)
                            End If
                        End If
                        .AddItemName(getComboBoxValue(cmbItem03), True)
                        If myFileImportData.Request.UserRequestItems.TrackOnWith = True Then
                            .AddItemName(getComboBoxValue(cmbItem04), True)
                        End If


                End Select
            End With

            With objStructuredtext
                .Delimiter = txtDelimiter.Text
                ' ToArray reads the raw lines and writes the parsed grid into CsvData, indexed
                ' (column, row). Only return codes 1 and 9 are treated as errors here.
                intChkErrorCode = .ToArray(myFileImportData.SettingData.FileData.LineData, objSearchItemDataCollection, myFileImportData.SettingData.FileData.CsvData)
                Select Case intChkErrorCode
                    Case 1 '項目数不足
                        Cursor.Current = Cursors.Default
                        txtDelimiter.Focus()
                        MessageUtl.Warning(Me, myGetResource(25))
                        Exit Sub
                    Case 9 '区切り文字なし
                        Cursor.Current = Cursors.Default
                        txtDelimiter.Focus()
                        MessageUtl.Warning(Me, myGetResource(26))
                        Exit Sub
                End Select

                ' For ABBR and USER the first two columns are the two name parts; joinName folds
                ' them into one so the grid width matches ItemSetting.
                If myFileImportData.Request.ImportItem <> Fixed.EImportItem.TRACK Then
                    '部門名以外なら２列以降の文字列を１列目の後に連結する

                    myFileImportData.SettingData.FileData.CsvData = joinName(myFileImportData.SettingData.FileData.CsvData)

                End If

                If myFileImportData.Request.ImportItem = Fixed.EImportItem.USER Then
                    ''／／ユーザー一覧で形式が間違っていたら追記
                    Dim uTime As Integer
                    ' Scans the first column for a non-empty row. If none is found, the For loop
                    ' leaves uTime one past the last row index (5 for rows 0 to 4), which the test
                    ' below catches.
                    For uTime = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                        '一行目が空でなければ抜ける
                        If myFileImportData.SettingData.FileData.CsvData(0, uTime) <> "" Then
                            Exit For
                        End If

                    Next

                    '最後まで循環してしまっていたら
                    If uTime > myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1) Then

                        Cursor.Current = Cursors.Default
                        txtDelimiter.Focus()

                        MessageUtl.Warning(Me, myGetResource(25))
                        Exit Sub

                    End If

                End If

                ' Duplicate removal is skipped for ABBR; a False result from cutDuplicat is
                ' reported with the same message as a missing delimiter.
                If myFileImportData.Request.ImportItem <> Fixed.EImportItem.ABBR AndAlso _
                    cutDuplicat() = False Then

                    Cursor.Current = Cursors.Default
                    txtDelimiter.Focus()

                    MessageUtl.Warning(Me, myGetResource(26))

                    Exit Sub

                End If

                ' Applies only when a password column exists (TRACK, or USER without server
                ' authentication) and the user chose to type a single password. Column 1 of every
                ' row is then overwritten with that text.
                If (myFileImportData.Request.ImportItem = Fixed.EImportItem.TRACK Or _
                    (myFileImportData.Request.ImportItem = Fixed.EImportItem.USER And _
                     myFileImportData.Request.UserRequestItems.AuthTypeServer = False)) And _
                    (chkPassword_Acs.Checked = True And rdoPasswordTextBox_Acs.Checked = True) Then
                    '入力値を使用する場合、すべての行にパスワードを入力する。
                    Dim uTime As Integer
                    For uTime = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                        '２列目に指定された数値をすべてパスワードにセット（部門設定、パスワード認証の場合）
                        myFileImportData.SettingData.FileData.CsvData(1, uTime) = txtPassWord.Text
                    Next
                End If

            End With


            ' Entries are saved to memory only after every check above has passed.
            setGUIData(False)
            '画面位置を保持
            myFileImportData.AppSetting.Point = Me.Location()

            ''OKを返す
            Me.DialogResult = DialogResult.Yes

        End If

    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns>true:OK　false:エラー</returns>
    ''' <remarks></remarks>
    Private Function chkData() As Boolean

        ' Checks run in screen order and stop at the first failure, which chkDataError reports.
        ' olderrorCode receives the failure code from each CheckUtl call.
        Dim olderrorCode As FFixed.EChkErrorCode
        '区切り文字コード
        If Utility.CheckUtl.chkNumeric(txtDelimiter.Text, True, txtDelimiter.MaxLength, olderrorCode) = True Then

            ' After chkNumeric accepts the text, its value must lie between 1 and 127: 44 passes,
            ' while 0 or 200 is rejected with resource 36.
            If CInt(txtDelimiter.Text) < 1 Or _
            CInt(txtDelimiter.Text) > 127 Then
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(36))
                Return False

            End If

        Else
            chkDataError(txtDelimiter, olderrorCode)
            Return False

        End If

        ' Both name combos are checked whenever Panel311 shows, with the same chkString arguments
        ' used for every text field here.
        If Panel311.Visible = True Then

            '宛先名
            If Utility.CheckUtl.chkString(cmbItem011.Text, False, cmbItem011.MaxLength, True, False, False, olderrorCode) = False Then

                chkDataError(cmbItem011, olderrorCode)
                Return False

            End If

            '部門名
            If Utility.CheckUtl.chkString(cmbItem012.Text, False, cmbItem012.MaxLength, True, False, False, olderrorCode) = False Then

                chkDataError(cmbItem012, olderrorCode)
                Return False

            End If

        End If

        ' Password fields are checked only when the panel shows and the box is ticked. Only the
        ' enabled one of the pair is checked, which chkPassword_CheckedChanged keeps in step with
        ' the radio buttons.
        If Panel312.Visible = True Then
            If chkPassword_Acs.Checked = True Then

                'パスワード選択
                If cmbPassWord.Enabled = True Then

                    If Utility.CheckUtl.chkString(cmbPassWord.Text, False, cmbPassWord.MaxLength, True, False, False, olderrorCode) = False Then

                        chkDataError(cmbPassWord, olderrorCode)
                        Return False

                    End If

                End If

                If txtPassWord.Enabled = True Then

                    If Utility.CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, olderrorCode) = False Then

                        chkDataError(txtPassWord, olderrorCode)
                        Return False

                    End If

                    ' A typed password must also pass chkPassword after the length and character
                    ' checks.
                    If Utility.CheckUtl.chkPassword(txtPassWord.Text, olderrorCode) = False Then

                        chkDataError(txtPassWord, olderrorCode)
                        Return False

                    End If

                End If

            End If
        End If

        ' Because of ElseIf, cmbItem04 is checked only when the email check does not fail.
        If Panel313.Visible = True AndAlso _
            Utility.CheckUtl.chkString(cmbItem03.Text, False, cmbItem03.MaxLength, True, False, False, olderrorCode) = False Then
            'E-mail

            chkDataError(cmbItem03, olderrorCode)
            Return False

        ElseIf Panel314.Visible = True AndAlso _
            Utility.CheckUtl.chkString(cmbItem04.Text, False, cmbItem04.MaxLength, True, False, False, olderrorCode) = False Then

            chkDataError(cmbItem04, olderrorCode)
            Return False

        End If


        Return True

    End Function

    ''' <summary>
    ''' 入力エラー時の処理
    ''' </summary>
    ''' <param name="objControl">エラーフォーカス変更対象</param>
    ''' <param name="enmChkErrorCode">エラーコード</param>
    ''' <remarks></remarks>
    Private Sub chkDataError(ByVal objControl As Control, _
                             ByVal enmChkErrorCode As FFixed.EChkErrorCode)

        ' Focuses the failing control first so it is active when the warning closes. Error codes
        ' not listed below show no message.
        objControl.Focus()

        Select Case enmChkErrorCode
            Case FFixed.EChkErrorCode.NECESSARY '必須入力エラー
                MessageUtl.Warning(Me, myGetResource(30))
            Case FFixed.EChkErrorCode.MAX_LENGTH '最大長チェックエラー
                MessageUtl.Warning(Me, myGetResource(31))
            Case FFixed.EChkErrorCode.ALPHABET_OR_NUM, FFixed.EChkErrorCode.ASCII '英数文字チェックエラー
                MessageUtl.Warning(Me, myGetResource(32))
            Case FFixed.EChkErrorCode.YEN_ZERO '文字コード１５・１７対応
                MessageUtl.Warning(Me, myGetResource(33))
            Case FFixed.EChkErrorCode.PROHIBITION '文字コード１５・１７対応
                ' The prohibited-character message has a blank line and the symbols shown in the
                ' literal appended to it.
                MessageUtl.Warning(Me, myGetResource(34) & vbCrLf & vbCrLf & "<SPC> "" " & "+")
            Case FFixed.EChkErrorCode.NUMERIC
                MessageUtl.Warning(Me, myGetResource(35))
        End Select

    End Sub

    ''' <summary>
    ''' 一列目と二列目を連結
    ''' </summary>
    ''' <param name="strArray">文字配列</param>
    ''' <returns>文字配列</returns>
    ''' <remarks></remarks>
    Private Function joinName(ByVal strArray As String(,)) As String(,)

        ' The result has one column fewer: columns 0 and 1 merge and later columns shift left. For
        ' example, row (A, B, x) becomes (A B, x) and (empty, B, x) becomes (B, x); the space is
        ' added only when both parts are non-empty.
        Dim strTemp(strArray.GetUpperBound(0) - 1, strArray.GetUpperBound(1)) As String

        For uComCnt = 0 To strArray.GetUpperBound(1)
            '名称を統合

            If strArray(0, uComCnt) <> "" And strArray(1, uComCnt) <> "" Then

                strTemp(0, uComCnt) = strArray(0, uComCnt) & " " & strArray(1, uComCnt)

            Else

                strTemp(0, uComCnt) = strArray(0, uComCnt) & strArray(1, uComCnt)

            End If

            ' Copies column 2 onward into the index one lower.
            For unixCnt = 2 To strArray.GetUpperBound(0)
                strTemp(unixCnt - 1, uComCnt) = strArray(unixCnt, uComCnt)
            Next

        Next

        Return strTemp

    End Function
    ''' <summary>
    ''' 重複行はカット
    ''' </summary>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Private Function cutDuplicat() As Boolean

        ' Removes repeated rows by joining each row into one string with Chr(1), sorting, and
        ' keeping each string that differs from the one before. The kept rows come out in sort
        ' order, not file order, and any exception returns False.
        Try
            With myFileImportData.SettingData.FileData

                Dim resultstrLine(.CsvData.GetUpperBound(1)) As String
                Dim strArray(.CsvData.GetUpperBound(0), 0) As String

                Dim beStr As String = ""

                'まず比較対照の配列を作る
                'Split区切り文字で使われてた半角スペースをChr(1)に変更
                For indexLine = 0 To .CsvData.GetUpperBound(1)
                    resultstrLine(indexLine) = .CsvData(0, indexLine)
                    For indexColumn = 1 To .CsvData.GetUpperBound(0)
                        resultstrLine(indexLine) &= Chr(1) & .CsvData(indexColumn, indexLine)
                    Next
                Next
                ' Sorting places identical rows next to each other, so comparing each row only
                ' with the previous one is enough.
                Array.Sort(resultstrLine)


                Dim spstr() As String
                For indexLine = 0 To .CsvData.GetUpperBound(1)
                    If beStr <> resultstrLine(indexLine) Then
                        'スプリットしながら再代入
                        beStr = resultstrLine(indexLine)

                        spstr = beStr.Split(Chr(1))

                        For foorcnt = 0 To spstr.GetUpperBound(0)
                            ' Each kept row fills the last row slot of strArray, and a new empty
                            ' slot is then appended. For example, rows X, Y, X sort to X, X, Y and
                            ' yield two rows plus one spare slot.
                            strArray(foorcnt, strArray.GetUpperBound(1)) = spstr(foorcnt)
                        Next
                        ReDim Preserve strArray(.CsvData.GetUpperBound(0), strArray.GetUpperBound(1) + 1)
                    End If

                Next

                '後ろに余分な行を切り捨て
                ReDim Preserve strArray(.CsvData.GetUpperBound(0), strArray.GetUpperBound(1) - 1)

                ' The deduplicated grid, with the trailing spare slot already trimmed, replaces
                ' CsvData.
                .CsvData = strArray

            End With

            Return True

        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' パスワードのアイテム名称を取得
    ''' </summary>
    ''' <returns>アイテム名称</returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValuePassword() As String

        ' The password field name is empty unless the box is ticked and the combo-box option is
        ' chosen.
        If chkPassword_Acs.Checked = True Then
            If rdoPasswordComboBox_Acs.Checked = True Then
                Return getComboBoxValue(cmbPassWord)
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' コンボボックスのアイテム名称を取得
    ''' </summary>
    ''' <param name="objComboBox">アイテム</param>
    ''' <returns>アイテム名称</returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String

        ' Returns Text rather than the selected item, so a field name typed into the combo is used
        ' as well.
        Return objComboBox.Text

    End Function

#End Region 'End 評価処理　

#Region "　前の画面に戻る　"

    ''戻るボタン
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                  Handles btnBack_Acs.Click

        'マウスカーソル切り替え
        Cursor.Current = Cursors.WaitCursor

        'ウィンドウに入力した値をすべてメモリから消す　
        myFileImportData.SettingData.ItemSetting = Nothing
        ' A fresh CStructuredTextSetting replaces the old one, so the next visit loads blank
        ' entries through setGUIData(True).
        myFileImportData.SettingData.StructuredTextSetting = Nothing
        myFileImportData.SettingData.StructuredTextSetting = _
            New Data.Info.Parameter.CStructuredTextSetting()

        '画面位置を保持
        myFileImportData.AppSetting.Point = Me.Location()

        '前のフォームへ
        Me.DialogResult = DialogResult.No

    End Sub

#End Region 'End 前の画面に戻る　

#Region "　終了　"

    ''終了ボタン
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                Handles btnCancel.Click

        '終了
        Me.Close()

    End Sub

    ''windowの×で終了
    Private Sub FStructuredTextItemSetting_Closing(ByVal sender As Object, _
                                                  ByVal e As System.ComponentModel.CancelEventArgs) _
                                                  Handles Me.Closing

        ' Next (Yes) and Back (No) close without asking. Any other close, including the Cancel
        ' button, prompts with resource 29.
        If Me.DialogResult <> DialogResult.Yes And _
            Me.DialogResult <> DialogResult.No Then

            If Utility.MessageUtl.Question(Me, myGetResource(29)) = Windows.Forms.DialogResult.Yes Then
                '終了

                'EventからのClose時にはf_MainformからのCloseを待たないといけないので。
                '確認メッセージを出さないでいきなり閉じると新たなMain画面が立ち上がってしまう
                e.Cancel = False

                '画面を閉じる
                Me.DialogResult = Windows.Forms.DialogResult.Cancel


            Else
                '閉じない
                e.Cancel = True


                ' Declining keeps the form open and brings it back to the front.
                Me.Activate()
            End If

        End If

    End Sub

#End Region 'End 終了　

#End Region 'End メンバーメソッド　＜ファイルインポート＞　

#Region "　メンバーメソッド　＜イベント＞　"


#Region "    コンボボックスに値をセット　"

    ''' <summary>
    ''' コンボボックスに値をセット
    ''' </summary>
    ''' <param name="objComboBox">コンボボックス</param>
    ''' <param name="intSelectIndex">選択するインデックス</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox, ByVal intSelectIndex As Integer)

        ' The leading blank item shifts the indices: 1 selects FirstName and 2 selects LastName,
        ' which is how the two name combos get different defaults.
        With objComboBox

            .Items.Clear()
            .Items.Add("")
            .Items.Add("FirstName")
            .Items.Add("LastName")
            .SelectedIndex = intSelectIndex

        End With

    End Sub

    ''' <summary>
    ''' Overload without the blank entry, so a choice is always selected; setGUI uses it for the
    ''' password combo.
    ''' </summary>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox)

        With objComboBox

            .Items.Clear()
            .Items.Add("FirstName")
            .Items.Add("LastName")
            .SelectedIndex = 0

        End With

    End Sub

#End Region 'End コンボボックスに値をセット

#Region "    部門名のコンボボックス値をセット　"

    ''' <summary>
    ''' 部門名のコンボボックス値をセット
    ''' </summary>
    ''' <param name="objComboBox">コンボボックス</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)

        ' Selecting index 0 makes OU the default department field.
        With objComboBox

            .Items.Clear()
            .Items.Add("OU")
            .Items.Add("Department")
            .SelectedIndex = 0

        End With

    End Sub

    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)

        With objComboBox

            .Items.Clear()
            .Items.Add("Department")
            .SelectedIndex = 0

        End With

    End Sub

#End Region 'End 部門名のコンボボックス値をセット

#Region "    Faxタブのコンボボックス値をセット　"

    ''' <summary>
    ''' Faxタブのコンボボックス値をセット
    ''' </summary>
    ''' <param name="objComboBox">コンボボックス</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)

        ' Selecting index 0 makes the office fax number the default.
        With objComboBox

            .Items.Clear()
            .Items.Add("OfficeFAXPhoneNumber")
            .Items.Add("HomeFAXPhoneNumber")
            .SelectedIndex = 0

        End With

    End Sub

#End Region 'End Faxタブのコンボボックス値をセット

#Region "    メールタブのコンボボックス値をセット　"

    ''' <summary>
    ''' メールタブのコンボボックス値をセット
    ''' </summary>
    ''' <param name="objComboBox">コンボボックス</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)

        ' Selecting index 0 makes InternetAddress the default.
        With objComboBox

            .Items.Clear()
            .Items.Add("InternetAddress")
            .Items.Add("MailAddress")
            .SelectedIndex = 0

        End With

    End Sub

#End Region 'End メールタブのコンボボックス値をセット

#Region "    パスワードグループの有効無効　"

    ''' <summary>
    ''' パスワードグループの有効無効
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPasswordTextBox_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged, chkPassword_Acs.CheckedChanged

        ' Handles changes from all three password controls. With the box ticked, the radio buttons
        ' enable either the combo or the text box with its label; unticked, the whole password
        ' group is disabled.
        If chkPassword_Acs.Checked = True Then
            rdoPasswordComboBox_Acs.Enabled = True
            cmbPassWord.Enabled = rdoPasswordComboBox_Acs.Checked
            rdoPasswordTextBox_Acs.Enabled = True
            txtPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
            lblPasswordTextBox.Enabled = Not rdoPasswordComboBox_Acs.Checked
        Else
            rdoPasswordComboBox_Acs.Enabled = False
            cmbPassWord.Enabled = False
            rdoPasswordTextBox_Acs.Enabled = False
            txtPassWord.Enabled = False
            lblPasswordTextBox.Enabled = False
        End If
    End Sub

#End Region 'End パスワードグループの有効無効　

#Region "    アクティブになる時"

    Private Sub FStructuredTextItemSetting_Activated(ByVal sender As Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles MyBase.Activated

        ' The one-time layout runs on first activation rather than in the constructor, and
        ' myActivate blocks later activations from repeating it.
        If myActivate = False Then
            mySetting()
            myActivate = True
        End If
    End Sub

#End Region '

#Region "    フォーカスを得る"

    ''' <summary>
    ''' Each focus handler selects the whole text so typing replaces the current value.
    ''' </summary>
    Private Sub txtDelimiter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelimiter.GotFocus
        txtDelimiter.SelectAll()
    End Sub

    Private Sub cmbItem011_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem011.GotFocus
        cmbItem011.SelectAll()
    End Sub

    Private Sub cmbItem012_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem012.GotFocus
        cmbItem012.SelectAll()
    End Sub

    Private Sub cmbPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassWord.GotFocus
        cmbPassWord.SelectAll()
    End Sub

    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus
        txtPassWord.SelectAll()
    End Sub

    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem03.GotFocus
        cmbItem03.SelectAll()
    End Sub

    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem04.GotFocus
        cmbItem04.SelectAll()
    End Sub

#End Region '

#Region "    helpリンク"

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help from the path set in myInit, using the keyword the provider holds for this
        ' form.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))

    End Sub

#End Region '

#End Region 'End メンバーメソッド　＜イベント＞

#Region "　メンバープロパティ　"
#End Region 'End メンバープロパティ　

End Class
End Namespace
