' Runs one page in a sequence of import forms: the user enters a numeric delimiter and maps
' structured-text attribute names to the fields of the chosen import target (ABBR, TRACK or USER).
' The CFileImportData passed to the constructor carries the request, the saved settings and the
' file data. On first activation, setGUI lays out the panels for the target and counts its fields,
' then setGUIData(True) restores the saved values. Next validates with chkData, builds
' SettingData.ItemSetting and a search-item list, and has StructuredText.ToArray turn the file
' lines into CsvData. It then merges the name rows, removes duplicate records, fills typed
' passwords, saves the controls back and sets DialogResult to Yes; Back resets the structured-text
' settings and sets No, while any other close asks for confirmation first.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant.FFixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data.Info.Parameter

Namespace GUI.Structured
''' <summary>
''' The page number in the title comes from myFileImportData.Forms.Count plus one; this form reads
''' Forms but never adds to or removes from it.
''' </summary>
Friend Class FStructuredTextItemSetting
    Inherits GUI.Base.FDialog

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' InitializeComponent runs first so that myInit can read the labels' Text and change the
    ''' designer-created controls.
    ''' </summary>
    Public Sub New( _
        ByVal objFileImportData As CFileImportData _
        )
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Must be assigned before myInit, which reads Forms, AppSetting, Request and the help path
        ' from it.
        myFileImportData = objFileImportData
        Call myInit()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

#Region " プライベート変数 "
    ''' <summary>
    ''' Import state received from the caller; this form reads Request, AppSetting and Forms, and
    ''' writes ItemSetting, FileData.CsvData, StructuredTextSetting and AppSetting.Point under
    ''' SettingData and AppSetting.
    ''' </summary>
    Private myFileImportData As CFileImportData                     'ファイルインポートデータ
#End Region

#Region " 初期化 "
    '初期化
    Private Sub myInit()

        'リソース設定
        myFormResourceSetting(ToolTip1)

        '必須入力表示設定
        ResourceUtl.setNecessary(lblDelimiter_Acs.Text, True)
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

        'タイトル設定
        Me.Text = String.Format(myGetResource(47), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))

        'ヘルプパス設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        '戻るボタン設定
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub
#End Region

#Region " イベント "

#Region " フォーム "
    ''' <summary>
    ''' Guards mySetting so the layout is built only on the first Activated event. setGUI shrinks
    ''' heights with -= and raises myItemSettingCount with +=, so running it again, for example
    ''' after the Closing handler calls Activate, would shrink the panels twice and double the
    ''' count.
    ''' </summary>
    Private myActivate As Boolean
    'フォームアクティベート
    Private Sub FStructuredTextItemSetting_Activated( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles MyBase.Activated

        If myActivate = False Then

            mySetting()

            myActivate = True

        End If

    End Sub


#End Region

#Region " 属性データゲット・セット "
    ''' <summary>
    ''' Number of item slots the layout offers; setGUI sets it and btnNext_Acs_Click uses it to size
    ''' SettingData.ItemSetting. The first and last name count as one slot because joinName merges
    ''' them. For USER with local authentication and tracking on, it ends at 4: name, password,
    ''' e-mail and track.
    ''' </summary>
    Private myItemSettingCount As Integer = 0
    'GUIデータセット
    Private Sub mySetting()

        'ウェイト開始
        Cursor.Current = Cursors.WaitCursor

        '# GUIデータセット #
        Call setGUI()

        '# GUIセット #
        Call setGUIData(True)

        'テキストボックスをフォーカス
        txtDelimiter.SelectAll()

        'ウェイト終了
        Cursor.Current = Cursors.Default

    End Sub

    'GUI表示設定
    Private Sub setGUI()

        ' Each branch shows the controls for one import target, hides the unused panels and
        ' subtracts their heights from both grpItemSetting and Panel31 so the remaining panels
        ' close up. chkData later tests these same panels' Visible flags to decide which fields to
        ' validate.
        Select Case myFileImportData.Request.ImportItem
            Case EImportItem.ABBR

                ' cmbItem011 defaults to FirstName and cmbItem012 to LastName.
                updateDisplay_Name(cmbItem011, 1)
                ToolTip1.SetToolTip(cmbItem011, myGetResource(37))
                updateDisplay_Name(cmbItem012, 2)
                ToolTip1.SetToolTip(cmbItem012, myGetResource(38))
                lblAbbrName_Acs.Width = 280

                lblTrackName_Acs.Visible = False
                lblUserName_Acs.Visible = False

                ' The second ABBR field follows the send mode. The FAX and IFAX labels are moved
                ' onto the e-mail label's position, and IFAX reuses the e-mail attribute list
                ' rather than the fax list.
                Select Case myFileImportData.SettingData.AbbrSendModeSelected

                    Case EAbbrSendMode.EMAIL

                        grpItemSetting.Text = myGetResource(2)
                        lblAbbrEmail_Acs.Width = 280
                        lblAbbrFax_Acs.Visible = False
                        lblAbbrIFax_Acs.Visible = False
                        lblUserEmail_Acs.Visible = False
                        updateDisplay_Email(cmbItem03)
                        ToolTip1.SetToolTip(cmbItem03, myGetResource(39))

                    Case EAbbrSendMode.FAX

                        grpItemSetting.Text = myGetResource(3)
                        lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                        lblAbbrFax_Acs.Width = 280
                        lblAbbrEmail_Acs.Visible = False
                        lblAbbrIFax_Acs.Visible = False
                        lblUserEmail_Acs.Visible = False
                        updateDisplay_Fax(cmbItem03)
                        ToolTip1.SetToolTip(cmbItem03, myGetResource(40))

                    Case EAbbrSendMode.IFAX

                        grpItemSetting.Text = myGetResource(4)
                        lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                        lblAbbrIFax_Acs.Width = 280
                        lblAbbrEmail_Acs.Visible = False
                        lblAbbrFax_Acs.Visible = False
                        lblUserEmail_Acs.Visible = False
                        updateDisplay_Email(cmbItem03)
                        ToolTip1.SetToolTip(cmbItem03, myGetResource(41))

                End Select

                ' ABBR has no password or track field, so only the name and cmbItem03 fields
                ' remain, giving two slots.
                Panel312.Visible = False
                Panel314.Visible = False

                grpItemSetting.Height -= Panel312.Height
                grpItemSetting.Height -= Panel314.Height

                Panel31.Height -= Panel312.Height
                Panel31.Height -= Panel314.Height

                myItemSettingCount = 2

            Case EImportItem.TRACK

                grpItemSetting.Text = myGetResource(1)

                lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                lblTrackName_Acs.Width = 280

                lblAbbrName_Acs.Visible = False
                lblUserName_Acs.Visible = False

                updateDisplay_Track_1(cmbItem011)
                ToolTip1.SetToolTip(cmbItem011, myGetResource(42))

                cmbItem012.Visible = False
                ' With cmbItem012 hidden, Panel311 is set to 30 pixels, and grpItemSetting and
                ' Panel31 are each reduced by a further 30 below.
                Panel311.Height = 30

                ' For TRACK, the password combo offers the same OU and Department attributes as
                ' the name, and a typed password is limited to 8 characters.
                updateDisplay_Track_1(cmbPassWord)
                txtPassWord.MaxLength = 8
                txtPassWord.Width = 98

                Panel313.Visible = False
                Panel314.Visible = False
                'パスの表示設定を変更
                grpItemSetting.Height -= Panel313.Height
                grpItemSetting.Height -= Panel314.Height
                grpItemSetting.Height -= 30

                Panel31.Height -= Panel313.Height
                Panel31.Height -= Panel314.Height
                Panel31.Height -= 30

                ' Two slots: the name and the optional password. btnNext_Acs_Click drops the
                ' password slot when chkPassword_Acs is unchecked.
                myItemSettingCount = 2

            Case EImportItem.USER

                grpItemSetting.Text = myGetResource(1)

                lblUserName_Acs.Location = lblAbbrName_Acs.Location
                lblUserName_Acs.Width = 280

                lblAbbrName_Acs.Visible = False
                lblTrackName_Acs.Visible = False

                updateDisplay_Name(cmbItem011, 1)
                ToolTip1.SetToolTip(cmbItem011, myGetResource(43))
                updateDisplay_Name(cmbItem012, 2)
                ToolTip1.SetToolTip(cmbItem012, myGetResource(44))

                ' The count grows with += because the USER slots depend on the request flags
                ' below. This relies on myItemSettingCount starting at 0 and on setGUI running
                ' only once.
                myItemSettingCount += 1     'Name

                ' With server authentication, no password column is offered: Panel312 is hidden
                ' and nothing is counted. Otherwise the password combo lists FirstName and
                ' LastName without a blank entry, accepts 64 characters and counts as a slot.
                If myFileImportData.Request.UserRequestItems.AuthTypeServer = False Then

                    updateDisplay_Name(cmbPassWord)
                    cmbPassWord.MaxLength = 64

                    myItemSettingCount += 1 'Password
                    lblPasswordTextBox.Visible = False
                Else

                    Panel312.Visible = False
                    grpItemSetting.Height -= Panel312.Height
                    Panel31.Height -= Panel312.Height


                End If

                lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                lblUserEmail_Acs.Width = 286

                lblAbbrEmail_Acs.Visible = False
                lblAbbrFax_Acs.Visible = False
                lblAbbrIFax_Acs.Visible = False

                updateDisplay_Email(cmbItem03)
                ToolTip1.SetToolTip(cmbItem03, myGetResource(45))
                myItemSettingCount += 1     'E-Mail

                ' The track column is offered only when TrackOnWith is set; otherwise its panel is
                ' hidden and not counted.
                If myFileImportData.Request.UserRequestItems.TrackOnWith = True Then


                    updateDisplay_Track_1(cmbItem04)
                    ToolTip1.SetToolTip(cmbItem04, myGetResource(46))
                    myItemSettingCount += 1 'Track


                Else

                    Panel314.Visible = False
                    grpItemSetting.Height -= Panel314.Height
                    Panel31.Height -= Panel314.Height

                End If

        End Select

    End Sub

    'GUIセット
    Private Sub setGUIData( _
        ByVal blnToGUI As Boolean _
        )

        ' With blnToGUI True, the saved values replace the defaults setGUI just selected; with
        ' False, the controls are copied back and the settings are marked as edited. Both
        ' directions cover the same ten properties, so a new control needs a line in each branch.
        With myFileImportData.SettingData.StructuredTextSetting

            '共通
            If blnToGUI = True Then

                '○GUIへセット
                txtDelimiter.Text = .TxtDelimiter
                cmbItem011.Text = .CmbItem011
                cmbItem012.Text = .CmbItem012
                ' When these Checked values change they raise CheckedChanged, so
                ' chkPassword_CheckedChanged brings the enabled state of the password controls in
                ' line with the restored choice.
                chkPassword_Acs.Checked = .ChkPassword
                rdoPasswordComboBox_Acs.Checked = .RdoPasswordComboBox
                cmbPassWord.Text = .CmbPassword
                rdoPasswordTextBox_Acs.Checked = .RdoPasswordTextBox
                txtPassWord.Text = .TxtPassWord
                cmbItem03.Text = .CmbItem03
                cmbItem04.Text = .CmbItem04

            Else

                '○GUIヘアクセス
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

    ' 次へボタン押下
    Private Sub btnNext_Acs_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
        ) Handles btnNext_Acs.Click

        'ウェイト開始
        Cursor.Current = Cursors.WaitCursor

        'チェック処理
        '>エラーのときは終了
        If chkData() = False Then
            '×エラー

            'ウェイト終了
            Cursor.Current = Cursors.Default
            Return

        End If
        ' The search items list, in row order, the attribute names ToArray should look up. For
        ' ABBR and USER, the first and last name go in as two entries that joinName later merges,
        ' so the rows line up with the ItemSetting indexes built below.
        Dim objSearchItem As New Utility.SearchItem.CSearchItemDataCollection
        Dim objStructuredText As New Utility.StructuredText

        '属性項目設定
        Dim i As Integer
        With myFileImportData

            ' The sizes are upper bounds. For ABBR, myItemSettingCount - 1 = 1 gives two elements.
            ' TRACK and USER drop one element when a password slot was counted but chkPassword_Acs
            ' is off. For USER with server authentication the password was never counted, so count
            ' - 1 is kept.
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(myItemSettingCount - 1) {}

                Case EImportItem.TRACK
                    If chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(myItemSettingCount - 1) {}

                    Else
                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(myItemSettingCount - 2) {}

                    End If

                Case EImportItem.USER
                    ' Example: USER with local authentication, TrackOnWith on and a count of 4.
                    ' With the password unchecked, the upper bound is 2, giving three slots that
                    ' are filled below as name 0, e-mail 1 and track 2.
                    If .Request.UserRequestItems.AuthTypeServer = False And chkPassword_Acs.Checked = False Then
                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(myItemSettingCount - 2) {}

                    Else

                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(myItemSettingCount - 1) {}

                    End If

            End Select

            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    ' The second ABBR slot takes its item kind from the send mode, so it matches
                    ' the attribute list setGUI put into cmbItem03.
                    .SettingData.ItemSetting(0) = New CItemSetting(myGetResource(12), EItems.ABBR_NAME, 0)

                    Select Case .SettingData.AbbrSendModeSelected

                        Case EAbbrSendMode.EMAIL
                            .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(13), EItems.ABBR_EMAIL, 1)

                        Case EAbbrSendMode.FAX
                            .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(14), EItems.ABBR_FAX, 1)

                        Case EAbbrSendMode.IFAX
                            .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(15), EItems.ABBR_IFAX, 1)

                    End Select

                Case EImportItem.TRACK
                    ' TRACK uses the fixed indexes 0 and 1, and the array has room for index 1
                    ' only when the password is checked.
                    .SettingData.ItemSetting(0) = New CItemSetting(myGetResource(16), EItems.TRACK_NAME, 0)
                    If chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(17), EItems.TRACK_PASSWORD, 1)

                    End If

                Case EImportItem.USER
                    ' i starts at 0 and advances only past slots that are actually created. Each
                    ' CItemSetting therefore gets a consecutive index equal to its array position,
                    ' matching the CsvData row order after joinName.
                    .SettingData.ItemSetting(i) = New CItemSetting(myGetResource(18), EItems.USER_NAME, i)
                    i += 1
                    If .Request.UserRequestItems.AuthTypeServer = False Then
                        If chkPassword_Acs.Checked Then
                            .SettingData.ItemSetting(i) = New CItemSetting(myGetResource(19), EItems.USER_PASSWORD, i)
                            i += 1
                        End If

                    End If

                    .SettingData.ItemSetting(i) = New CItemSetting(myGetResource(20), EItems.USER_EMAIL, i)
                    i += 1
                    If .Request.UserRequestItems.TrackOnWith = True Then
                        .SettingData.ItemSetting(i) = New CItemSetting(myGetResource(21), EItems.USER_TRACK, i)
                        i += 1
                    End If

            End Select

        End With


        With objSearchItem

            Select Case myFileImportData.Request.ImportItem
                Case EImportItem.ABBR
                    .AddItemName(getComboBoxValue(cmbItem011), True)
                    .AddItemName(getComboBoxValue(cmbItem012), True)
                    .AddItemName(getComboBoxValue(cmbItem03), False)

                Case EImportItem.TRACK
                    .AddItemName(getComboBoxValue(cmbItem011), False)
                    If chkPassword_Acs.Checked Then
                        ' In text-box mode an empty name is passed here, and the password row of
                        ' CsvData is overwritten with txtPassWord.Text further down.
                        .AddItemName(getComboBoxValuePassword(), True)

                    End If

                Case EImportItem.USER
                    .AddItemName(getComboBoxValue(cmbItem011), True)
                    .AddItemName(getComboBoxValue(cmbItem012), True)
                    If myFileImportData.Request.UserRequestItems.AuthTypeServer = False Then
                        If chkPassword_Acs.Checked Then
                            .AddItemName(getComboBoxValuePassword(), True)

                        End If

                    End If
                    .AddItemName(getComboBoxValue(cmbItem03), True)
                    If myFileImportData.Request.UserRequestItems.TrackOnWith = True Then
                        .AddItemName(getComboBoxValue(cmbItem04), True)

                    End If

            End Select

        End With

        With objStructuredText
            ' chkData has already ensured the delimiter text is numeric and between 1 and 127, so
            ' CInt does not fail here.
            .Delimiter = CInt(txtDelimiter.Text)

            ' ToArray fills CsvData indexed as (field row, record). A return of 1 or 9 shows a
            ' warning and leaves the form open with no DialogResult set, and every other code is
            ' treated as success.
            Select Case .ToArray(myFileImportData.SettingData.FileData.LineData, objSearchItem, myFileImportData.SettingData.FileData.CsvData)
                Case 1
                    'エラー（区切り文字検出不能）
                    'ウェイト終了
                    Cursor.Current = Cursors.Default
                    txtDelimiter.Focus()
                    MessageUtl.Warning(Me, myGetResource(25))

                Case 9
                    'エラー（Reserved）
                    'ウェイト終了
                    Cursor.Current = Cursors.Default
                    txtDelimiter.Focus()
                    MessageUtl.Warning(Me, myGetResource(26))

                Case Else
                    If myFileImportData.Request.ImportItem <> EImportItem.TRACK Then

                        ' TRACK has no first and last name pair, so only ABBR and USER merge the
                        ' first two rows into one.
                        myFileImportData.SettingData.FileData.CsvData = joinName(myFileImportData.SettingData.FileData.CsvData)

                    End If

                    '0行目に値がないときの処理
                    If myFileImportData.Request.ImportItem = EImportItem.USER Then
                        Dim intCount As Integer
                        ' If no record has a name, the loop finishes with intCount one past the
                        ' upper bound, which triggers the warning. Zero records also end there,
                        ' because the loop never runs and 0 exceeds -1.
                        For intCount = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                            If myFileImportData.SettingData.FileData.CsvData(0, intCount) <> "" Then
                                Exit For

                            End If

                        Next

                        If intCount > myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1) Then
                            Cursor.Current = Cursors.Default
                            txtDelimiter.Focus()
                            MessageUtl.Warning(Me, myGetResource(25))
                            Return

                        End If

                    End If

                    ' ABBR records keep their duplicates. For TRACK and USER, cutDuplicat also
                    ' sorts the records, so CsvData no longer follows the order of the file.
                    If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
                        If cutDuplicat() = False Then
                            'ウェイト終了
                            Cursor.Current = Cursors.Default
                            txtDelimiter.Focus()
                            ' A failure of cutDuplicat reuses the warning shown for ToArray code
                            ' 9.
                            MessageUtl.Warning(Me, myGetResource(26))
                            Return

                        End If

                    End If

                    ' For a typed password, row 1 of every record (the password row after joinName
                    ' for USER, or the row after the name for TRACK) gets the same text. This runs
                    ' after cutDuplicat, so duplicates were judged on whatever ToArray had put in
                    ' that row.
                    If (myFileImportData.Request.ImportItem = EImportItem.TRACK Or (myFileImportData.Request.ImportItem = EImportItem.USER And myFileImportData.Request.UserRequestItems.AuthTypeServer = False)) And (chkPassword_Acs.Checked = True And rdoPasswordTextBox_Acs.Checked = True) Then
                        For Resi As Integer = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                            myFileImportData.SettingData.FileData.CsvData(1, Resi) = txtPassWord.Text
                        Next

                    End If

                    'GUIデータアクセス
                    setGUIData(False)

                    'ポイント設定
                    myFileImportData.AppSetting.Point = Me.Location

                    'ダイアログリザルトセット（成功）
                    Me.DialogResult = DialogResult.Yes

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure, after chkDataError or a
    ''' direct warning has focused the offending control. Only panels left visible by setGUI are
    ''' checked, and inside the password panel only the input that chkPassword_CheckedChanged left
    ''' enabled is checked.
    ''' </summary>
    Private Function chkData() As Boolean

        Dim enmChkErrorCode As EChkErrorCode

        '○区切り文字コード
        '>範囲外のときはエラー
        If CheckUtl.chkNumeric(txtDelimiter.Text, True, txtDelimiter.MaxLength, enmChkErrorCode) = True Then
            '○正常

            If CInt(txtDelimiter.Text) < 1 Or CInt(txtDelimiter.Text) > 127 Then
                ' A value that passes chkNumeric but lies outside 1 to 127, such as 0 or 200, is
                ' rejected here.
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(36))
                Return False

            End If

        Else
            '×エラー
            chkDataError(txtDelimiter, enmChkErrorCode)
            Return False
        End If

        '部門名 / ユーザ名
        If Panel311.Visible = True Then

            ' Panel311 stays visible for every target, so cmbItem012 is also checked for TRACK,
            ' where setGUI hides the combo itself.
            If CheckUtl.chkString(cmbItem011.Text, False, cmbItem011.MaxLength, True, False, False, enmChkErrorCode) = False Then
                '×エラー

                chkDataError(cmbItem011, enmChkErrorCode)
                Return False

            End If

            If CheckUtl.chkString(cmbItem012.Text, False, cmbItem012.MaxLength, True, False, False, enmChkErrorCode) = False Then
                '×エラー

                chkDataError(cmbItem012, enmChkErrorCode)
                Return False

            End If

        End If

        If Panel312.Visible = True Then
            'パスワードの選択時
            If chkPassword_Acs.Checked = True Then
                If cmbPassWord.Enabled = True Then
                    '必須入力チェック
                    If CheckUtl.chkString(cmbPassWord.Text, False, cmbPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        '×エラー
                        chkDataError(cmbPassWord, enmChkErrorCode)
                        Return False
                    End If

                End If

                '入力値を設定時
                If txtPassWord.Enabled = True Then
                    '必須入力チェック
                    If CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        chkDataError(txtPassWord, enmChkErrorCode)
                        Return False
                    End If
                    'パスワードチェック
                    If CheckUtl.chkPassword(txtPassWord.Text, enmChkErrorCode) = False Then
                        ' chkPassword is reached only after the presence and length check on the
                        ' same text has passed.
                        chkDataError(txtPassWord, enmChkErrorCode)
                        Return False

                    End If

                End If

            End If
        End If

        'User時のE-Mail
        If Panel313.Visible = True Then
            '必須入力チェック
            If CheckUtl.chkString(cmbItem03.Text, False, cmbItem03.MaxLength, True, False, False, enmChkErrorCode) = False Then
                '×エラー
                chkDataError(cmbItem03, enmChkErrorCode)
                Return False

            End If

        End If

        'User時の部門名
        If Panel314.Visible = True Then
            '必須入力チェック
            If CheckUtl.chkString(cmbItem04.Text, False, cmbItem04.MaxLength, True, False, False, enmChkErrorCode) = False Then
                '×エラー
                chkDataError(cmbItem04, enmChkErrorCode)
                Return False

            End If

        End If

        ' Reached only when every visible, enabled field has passed.
        Return True

    End Function

    ' チェックエラー
    Private Sub chkDataError( _
        ByVal objControl As System.Windows.Forms.Control, _
        ByVal enmChkErrorCode As EChkErrorCode _
        )

        'コントロールへフォーカス
        objControl.Focus()

        ' Error codes not listed here only move the focus and show no message.
        Select Case enmChkErrorCode

            Case EChkErrorCode.NECESSARY        '必須入力エラー
                MessageUtl.Warning(Me, myGetResource(30))

            Case EChkErrorCode.MAX_LENGTH       '文字数エラー
                MessageUtl.Warning(Me, myGetResource(31))

            Case EChkErrorCode.ALPHABET_OR_NUM, EChkErrorCode.ASCII '英数のみエラー, ASCIIコード外チェック

                MessageUtl.Warning(Me, myGetResource(32))

            Case EChkErrorCode.YEN_ZERO     '¥付き０禁止エラー
                MessageUtl.Warning(Me, myGetResource(33))

            Case EChkErrorCode.PROHIBITION
                ' The prohibited-character warning adds a blank line and then a literal list of
                ' characters after the resource text.
                MessageUtl.Warning(Me, myGetResource(34) + _
                vbCrLf + _
                vbCrLf + _
                "<SPC> "" +")
            Case EChkErrorCode.NUMERIC      'NUMERICエラー
                MessageUtl.Warning(Me, myGetResource(35))

        End Select

    End Sub
#Region " CSVの中に入っているName一個に結合するFunction "

    ''' <summary>
    ''' Returns a copy with one fewer field row. Row 0 becomes the first and last name joined by a
    ''' space, or whichever of the two is non-empty, and rows 2 onward move up by one. Example:
    ''' ("Ann","Lee","mail") becomes ("Ann Lee","mail"), and ("","Lee","mail") becomes
    ''' ("Lee","mail"). The input needs at least two field rows.
    ''' </summary>
    Private Function joinName(ByVal strArray As String(,)) As String(,)

        ' The first dimension indexes fields and the second indexes records, so only the first
        ' dimension shrinks.
        Dim strReturnArray As String(,) = New String(strArray.GetUpperBound(0) - 1, strArray.GetUpperBound(1)) {}

        For LineNum As Integer = 0 To strArray.GetUpperBound(1)


            If strArray(0, LineNum) <> "" And strArray(1, LineNum) <> "" Then

                strReturnArray(0, LineNum) = strArray(0, LineNum) + " " + strArray(1, LineNum)

            Else

                strReturnArray(0, LineNum) = strArray(0, LineNum) + strArray(1, LineNum)

            End If

            For NameLine As Integer = 2 To strArray.GetUpperBound(0)

                strReturnArray(NameLine - 1, LineNum) = strArray(NameLine, LineNum)

            Next


        Next


        Return strReturnArray

    End Function

#End Region

    ''' <summary>
    ''' Removes duplicate records from CsvData. Each record is turned into one string with its
    ''' fields joined by Chr(1), the strings are sorted so equal ones sit together, and only the
    ''' first of each run is kept. Example: records (A,x), (B,y), (A,x) sort as A+Chr(1)+x twice,
    ''' then B+Chr(1)+y, leaving two records. Any exception returns False and leaves CsvData as it
    ''' was; one example is a field containing Chr(1), which splits into too many parts.
    ''' </summary>
    Private Function cutDuplicat() As Boolean
        Try
            'Sortする
            With myFileImportData.SettingData.FileData
                Dim strCopyArray(.CsvData.GetUpperBound(1)) As String
                ' NewArray starts with one empty record column. Each kept record is written into
                ' the last column and a new column is appended, so the trailing empty column is
                ' removed at the end. ReDim Preserve can change only the last dimension, which is
                ' why records run along it.
                Dim NewArray As String(,) = New String(.CsvData.GetUpperBound(0), 0) {}
                Dim strDemStr As String = ""
                For colNum As Integer = 0 To .CsvData.GetUpperBound(1)
                    strCopyArray(colNum) = .CsvData(0, colNum)

                    For RowNum As Integer = 1 To .CsvData.GetUpperBound(0)

                        strCopyArray(colNum) += Chr(1) + .CsvData(RowNum, colNum)

                    Next

                Next

                'Sortが完了する
                Array.Sort(strCopyArray)


                '重複カット
                For colNum As Integer = 0 To .CsvData.GetUpperBound(1)

                    ' strDemStr starts empty, so a record whose joined string is empty, which is
                    ' possible only with a single empty field, is dropped as well.
                    If strDemStr <> strCopyArray(colNum) Then

                        strDemStr = strCopyArray(colNum)

                        Dim strSplitArray As String() = strCopyArray(colNum).Split(Chr(1))

                        For RowNum As Integer = 0 To strSplitArray.GetUpperBound(0)

                            NewArray(RowNum, NewArray.GetUpperBound(1)) = strSplitArray(RowNum)

                        Next

                        ReDim Preserve NewArray(.CsvData.GetUpperBound(0), NewArray.GetUpperBound(1) + 1)

                    End If

                Next

                ' With no records, this leaves an upper bound of -1, an array with no record
                ' columns.
                ReDim Preserve NewArray(.CsvData.GetUpperBound(0), NewArray.GetUpperBound(1) - 1)

                .CsvData = NewArray
            End With

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    '項目コンボボックス値取得
    Private Function getComboBoxValuePassword() As String

        ' btnNext_Acs_Click calls this only when chkPassword_Acs is checked. In that case it
        ' yields the combo's attribute name in combo mode and an empty name in text-box mode.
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

    '項目コンボボックス値取得
    Private Function getComboBoxValue( _
        ByVal objComboBox As ComboBox _
        ) As String

        Return objComboBox.Text

    End Function

    ' 戻るボタン押下
    Private Sub btnBack_Acs_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnBack_Acs.Click

        'ウェイト開始
        Cursor.Current = Cursors.WaitCursor

        ' Back discards the item slots and replaces StructuredTextSetting with a new instance, so
        ' a later setGUIData(True) restores from that fresh instance rather than from the values
        ' entered now.
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.SettingData.StructuredTextSetting = Nothing
        myFileImportData.SettingData.StructuredTextSetting = New Data.Info.Parameter.CStructuredTextSetting

        'ポイント設定
        myFileImportData.AppSetting.Point = Me.Location

        'ダイアログリザルトセット（成功）
        Me.DialogResult = DialogResult.No

    End Sub

    ' 閉じるボタン押下
    Private Sub btnCancel_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnCancel.Click

        ' Close leaves DialogResult unchanged, so unless Next or Back has already set it, the
        ' Closing handler asks for confirmation.
        Me.Close()

    End Sub

    'フォームクロージング
    Private Sub FStructuredTextItemSetting_Closing( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs _
        ) Handles MyBase.Closing

        ' Yes and No come only from Next and Back and close without asking. Any other close, such
        ' as Cancel or the title-bar button, needs confirmation and then ends with
        ' DialogResult.Cancel.
        If Not Me.DialogResult = DialogResult.Yes And Not Me.DialogResult = DialogResult.No Then

            If MessageUtl.Question(Me, myGetResource(29)) = DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = DialogResult.Cancel

            Else
                ' Refusing keeps the form open. The Activated event that Activate raises does not
                ' rebuild the layout, because myActivate is already True.
                e.Cancel = True

                'フォームアクティベートイベントが発生しないよう、
                'けマルようにフォームをアクティベートする
                Activate()

            End If

        End If

    End Sub

    ' 宛先名等コンボボックス表示更新
    Private Sub updateDisplay_Name( _
        ByVal objComboBox As ComboBox, _
        ByVal intSelectIndex As Integer _
        )
        '　【宛先名、部門名】コンボボックス へ新しい値設定
        With objComboBox
            'コンボクリア
            .Items.Clear()

            '※宛先名の場合
            '先頭へ空白行追加
            .Items.Add("")
            'アトリビュート項目値をコンボへセット
            .Items.Add("FirstName")
            ' The blank entry at index 0 shifts FirstName to index 1 and LastName to index 2, the
            ' indexes setGUI passes.
            .Items.Add("LastName")
            '項目選択
            .SelectedIndex = intSelectIndex

        End With

    End Sub
    ''' <summary>
    ''' Overload without the blank entry, used for the USER password combo, which therefore defaults
    ''' to FirstName.
    ''' </summary>
    Private Sub updateDisplay_Name( _
       ByVal objComboBox As ComboBox _
       )
        '　【宛先名、部門名】コンボボックス へ新しい値設定
        With objComboBox
            'コンボクリア
            .Items.Clear()

            'アトリビュート項目値をコンボへセット
            .Items.Add("FirstName")
            .Items.Add("LastName")
            '項目選択
            .SelectedIndex = 0

        End With

    End Sub

    ' 部門名コンボボックス表示更新
    Private Sub updateDisplay_Track_1( _
        ByVal objComboBox As ComboBox _
       )
        '　【宛先名、部門名】コンボボックス へ新しい値設定
        With objComboBox
            'コンボクリア
            .Items.Clear()

            'アトリビュート項目値をコンボへセット
            .Items.Add("OU")
            ' Used for the TRACK name and password combos and for the USER track combo; it
            ' defaults to OU.
            .Items.Add("Department")

            '項目選択
            .SelectedIndex = 0

        End With

    End Sub
    '部門名コンボボックス表示更新
    Private Sub updateDisplay_Track_2( _
        ByVal objComboBox As ComboBox _
        )

        '　【宛先名、部門名】コンボボックス へ新しい値設定
        With objComboBox
            'コンボクリア
            .Items.Clear()

            'アトリビュート項目値をコンボへセット
            .Items.Add("Department")

            '項目選択
            .SelectedIndex = 0

        End With

    End Sub

    ' FAX番号コンボボックス表示更新
    Private Sub updateDisplay_Fax( _
        ByVal objComboBox As ComboBox _
       )
        '　FAX番号1 コンボボックス へ新しい値設定
        With objComboBox
            'コンボクリア
            .Items.Clear()

            'アトリビュート項目値をコンボへセット
            .Items.Add("OfficeFAXPhoneNumber")
            ' Only the ABBR FAX mode uses this list; it defaults to OfficeFAXPhoneNumber.
            .Items.Add("HomeFAXPhoneNumber")

            '項目選択
            .SelectedIndex = 0

        End With

    End Sub

    ' E-Mail1コンボボックス表示更新
    Private Sub updateDisplay_Email( _
        ByVal objComboBox As ComboBox _
        )

        '　E-Mail コンボボックス へ新しい値設定
        With objComboBox
            'コンボクリア
            .Items.Clear()

            'アトリビュート項目値をコンボへセット
            .Items.Add("InternetAddress")
            ' Shared by ABBR e-mail, ABBR IFAX and USER e-mail; it defaults to InternetAddress.
            .Items.Add("MailAddress")

            '項目選択
            .SelectedIndex = 0

        End With

    End Sub

    '項目選択チェック機能(パスワード)　変更　2009.8.27
    Private Sub chkPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPasswordComboBox_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged, chkPassword_Acs.CheckedChanged
        ' Handles the check box and both radio buttons, so any change recomputes every state. The
        ' combo is enabled only in combo mode. The text box and its label are enabled whenever
        ' combo mode is not selected, including when neither radio button is checked. chkData
        ' validates only the enabled input.
        If chkPassword_Acs.Checked = True Then
            rdoPasswordComboBox_Acs.Enabled = True
            cmbPassWord.Enabled = rdoPasswordComboBox_Acs.Checked
            rdoPasswordTextBox_Acs.Enabled = True
            txtPassWord.Enabled = Not (rdoPasswordComboBox_Acs.Checked)
            lblPasswordTextBox.Enabled = Not (rdoPasswordComboBox_Acs.Checked)

        Else

            rdoPasswordComboBox_Acs.Enabled = False
            cmbPassWord.Enabled = False
            rdoPasswordTextBox_Acs.Enabled = False
            txtPassWord.Enabled = False
            lblPasswordTextBox.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Each handler here selects the whole text when its control gets focus, including focus set by
    ''' chkDataError after a failed check.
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

    'ヘルプ
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file that myInit set as HelpNamespace, using the keyword the HelpProvider
        ' holds for this form.
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub
#End Region

#End Region

End Class
End Namespace
