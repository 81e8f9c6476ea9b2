' Runs one step of an import wizard in which the user picks which LDIF attribute feeds each import
' item (abbreviation, track or user entries), how a password is supplied and which code page to
' read with, then parses the file data into a column-by-row array. On its first activation the
' form lays out only the rows the chosen import item needs, counts them in myItemSettingCount and
' restores earlier choices from the shared CFileImportData. Next validates the input, sizes and
' fills SettingData.ItemSetting and a search-item collection in the same order, calls
' Ldif.ToArray, removes duplicate rows, and can fill the password column. It then saves the GUI
' values and closes with DialogResult.Yes. Back discards this step's settings and closes with No,
' and any other close asks for confirmation first.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility.SearchItem
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant.Fixed

Namespace GUI.Ldf
Friend Class FLdifItemSetting
    Inherits FDialog

#Region "【Field】"
    ''' <summary>
    ''' Wizard state shared with the caller and the other steps; this form reads the request and
    ''' writes SettingData, ItemSetting, CsvData and AppSetting.Point into it.
    ''' </summary>
    Private myFileImportData As CFileImportData
    ''' <summary>
    ''' Stays False until the first Activated event has run mySetting; setGUI subtracts panel
    ''' heights and adds to myItemSettingCount, so running it a second time would shrink the layout
    ''' and inflate the count again.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' Number of mapping rows laid out by setGUI, which btnNext uses to size ItemSetting. ABBR and
    ''' TRACK assign 2, while USER adds to the field's starting value of 0, giving 2 to 4.
    ''' </summary>
    Private myItemSettingCount As Integer
#End Region

#Region "【コンストラクタ】"
    ''' <summary>
    ''' InitializeComponent must run before myInit, because myInit reads the labels and buttons it
    ''' creates; the data object is kept by reference, not copied by this form.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As CFileImportData)
        MyBase.New()
        InitializeComponent()
        myFileImportData = objFileImportData
        '-- 初期処理
        myInit()
    End Sub
#End Region

#Region "myInit"
    ''' <summary>
    ''' The title takes the page number from the number of wizard forms already recorded, so two
    ''' earlier forms and a FormMaxPage of 5 show "3/5". Back is enabled only when such an earlier
    ''' form exists.
    ''' </summary>
    Private Sub myInit()

        '-- リソースの設定
        Me.myFormResourceSetting(ToolTip1)

        '-- 必須ラベル設定
        ResourceUtl.setNecessary(lblAbbrName_Acs.Text, False)
        ' Each mapping label and password radio text is passed with False, the same call being
        ' repeated for every optional row.
        ResourceUtl.setNecessary(lblTrackName_Acs.Text, False)
        ResourceUtl.setNecessary(lblUserName_Acs.Text, False)
        ResourceUtl.setNecessary(rdoPasswordComboBox_Acs.Text, False)
        ResourceUtl.setNecessary(rdoPasswordTextBox_Acs.Text, False)
        ResourceUtl.setNecessary(lblAbbrEmail_Acs.Text, False)
        ResourceUtl.setNecessary(lblAbbrFax_Acs.Text, False)
        ResourceUtl.setNecessary(lblAbbrIFax_Acs.Text, False)
        ResourceUtl.setNecessary(lblUserEmail_Acs.Text, False)
        ResourceUtl.setNecessary(lblTrackLink_Acs.Text, False)

        '-- タイトル表示
        Me.Text = String.Format(Me.myGetResource(44), myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)

        '-- 共通設定でヘルプパスを設定
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        '--戻るボタンの使用設定
        btnBack_Acs.Enabled = (myFileImportData.Forms.Count > 0)

    End Sub
#End Region

#Region "mySetting"
    ''' <summary>
    ''' setGUI must run before setGUIData, because setGUI refills the combo lists and selects their
    ''' first entry, and setGUIData then replaces the combo text with the saved value.
    ''' </summary>
    Private Sub mySetting()

        '-- フォーカスに対してカーソルを変更
        Cursor.Current = Cursors.WaitCursor

        '-- 取込み項目によるGUIの設定
        setGUI()

        '-- データのセット
        setGUIData(True)

        '-- cmbItem01にフォーカスを設定
        cmbItem01.SelectAll()

        '-- カーソルをデフォルトに戻す
        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region "setGUI"
    ''' <summary>
    ''' Chooses the rows for the requested import item. Each hidden row's panel height is taken off
    ''' Panel31, grpItemSetting and Panel3, so the group box and its container shrink to fit the
    ''' rows left.
    ''' </summary>
    Private Sub setGUI()

        With myFileImportData

            Select Case .Request.ImportItem

                ' Abbreviation entries use a name row and one address row whose label and list
                ' depend on the send mode; the password row (Panel312) and track row (Panel314)
                ' are removed.
                Case EImportItem.ABBR
                    Me.updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, Me.myGetResource(43))

                    lblAbbrName_Acs.Width = 286
                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False
                    ' With a send mode other than the three listed, every address label stays
                    ' visible and cmbItem03 keeps its designer items.
                    Select Case .SettingData.AbbrSendModeSelected
                        Case EAbbrSendMode.EMAIL
                            grpItemSetting.Text = Me.myGetResource(2)  '-- 'E-Mail情報設定'
                            lblAbbrEmail_Acs.Width = 286
                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            Me.updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(36))

                        Case EAbbrSendMode.FAX
                            grpItemSetting.Text = Me.myGetResource(3)  '-- 'ファクス情報設定'
                            ' The fax label is moved into the e-mail label's slot so the one
                            ' remaining label sits at the top position, and the same is done for
                            ' the IFax label below.
                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            Me.updateDisplay_Fax(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(37))

                        Case EAbbrSendMode.IFAX
                            grpItemSetting.Text = Me.myGetResource(4)  '-- 'IFax情報設定'
                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            Me.updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(38))

                        Case Else

                    End Select

                    Panel312.Visible = False
                    Panel314.Visible = False
                    Panel31.Height = Panel31.Height - Panel312.Height
                    Panel31.Height = Panel31.Height - Panel314.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel312.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                    Panel3.Height = Panel3.Height - Panel312.Height
                    Panel3.Height = Panel3.Height - Panel314.Height
                    ' Two rows, name and address, which btnNext maps to ItemSetting indexes 0 and
                    ' 1.
                    myItemSettingCount = 2

                ' Track entries use a name row and a password row; the address row (Panel313) and
                ' track row (Panel314) are removed. The count is 2 even though the password is
                ' optional, so btnNext drops one slot when the password box is unchecked.
                Case EImportItem.TRACK
                    grpItemSetting.Text = Me.myGetResource(1)  '-- '宛先情報設定'
                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = 286
                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False
                    Me.updateDisplay_Track_1(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, Me.myGetResource(39))

                    ' The password combo offers the same attribute list as the track name.
                    Me.updateDisplay_Track_1(cmbPassword)
                    ' chkData uses this MaxLength as the length limit for a typed track password,
                    ' so 8 is the longest one accepted.
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98
                    Panel313.Visible = False
                    Panel314.Visible = False
                    Panel31.Height = Panel31.Height - Panel313.Height
                    Panel31.Height = Panel31.Height - Panel314.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel313.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                    Panel3.Height = Panel3.Height - Panel313.Height
                    Panel3.Height = Panel3.Height - Panel314.Height
                    myItemSettingCount = 2

                ' User entries build the count row by row, starting from the field's initial 0.
                ' For example, local authentication with the track option on gives name 1 +
                ' password 1 + mail 1 + track 1 = 4.
                Case EImportItem.USER
                    grpItemSetting.Text = Me.myGetResource(1)  '-- '宛先情報設定'
                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 286
                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False
                    Me.updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, Me.myGetResource(40))
                    myItemSettingCount += 1
                    ' Without server authentication the password row is kept, offering the name
                    ' attributes and up to 64 characters, and it is counted. With server
                    ' authentication the whole password panel is removed and not counted.
                    If .Request.UserRequestItems.AuthTypeServer = False Then
                        '-- サーバ認証“無し”
                        '-- パスワード用のコンボボックスを設定
                        Me.updateDisplay_Name(cmbPassword)
                        cmbPassword.MaxLength = 64
                        myItemSettingCount += 1
                        lblPassWord.Visible = False
                    Else
                        Panel31.Height = Panel31.Height - Panel312.Height
                        grpItemSetting.Height = grpItemSetting.Height - Panel312.Height
                        Panel3.Height = Panel3.Height - Panel312.Height
                        Panel312.Visible = False
                    End If
                    lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                    lblUserEmail_Acs.Width = 286
                    lblAbbrEmail_Acs.Visible = False
                    lblAbbrFax_Acs.Visible = False
                    lblAbbrIFax_Acs.Visible = False
                    Me.updateDisplay_Email(cmbItem03)
                    ToolTip1.SetToolTip(cmbItem03, Me.myGetResource(41))
                    myItemSettingCount += 1
                    ' The track row exists only when TrackOnWith is set, and it is counted only
                    ' then.
                    If .Request.UserRequestItems.TrackOnWith = True Then
                        '-- 部門ON設定
                        Me.updateDisplay_Track_2(cmbItem04)
                        ToolTip1.SetToolTip(cmbItem04, Me.myGetResource(42))
                        myItemSettingCount += 1
                    Else
                        '-- 部門OFF設定
                        Panel31.Height = Panel31.Height - Panel314.Height
                        grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                        Panel3.Height = Panel3.Height - Panel314.Height
                        Panel314.Visible = False
                    End If

                Case Else

            End Select
        End With
    End Sub
#End Region

#Region "setGUIData"
    ''' <summary>
    ''' Copies LdfSetting to the controls when blnToGUI is True, otherwise back to LdfSetting. The
    ''' code-page names and codes flow only toward the GUI; the radio states are the only code-page
    ''' values written back.
    ''' </summary>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        With myFileImportData.SettingData.LdfSetting

            ' Restoring a Checked value of False on a radio does not uncheck the others, so the
            ' saved flags are expected to describe one consistent choice.
            If blnToGUI = True Then
                '-- GUIへ
                cmbItem01.Text = .CmbItem01
                chkPassword_Acs.Checked = .ChkPassword
                rdoPasswordComboBox_Acs.Checked = .RdoPasswordComboBox
                cmbPassword.Text = .CmbPassword
                rdoPasswordTextBox_Acs.Checked = .RdoPasswordTextBox
                txtPassWord.Text = .TxtPassWord
                cmbItem03.Text = .CmbItem03
                cmbItem04.Text = .CmbItem04

                rdoCodePageUtf8_Acs.Checked = .CodePageUtf8
                rdoCodePageDefault_Acs.Checked = .CodePageDefault
                lblCodePageDefault_No.Text = .CodePageDefaultName
                rdoCodePageManual_Acs.Checked = .CodePageManual
                lblCodePageManual_No.Text = .CodePageManualName

            Else
                '-- GUIから
                .Edit = True
                ' Edit is set to True on every save from the GUI, before the field values are
                ' copied.
                .CmbItem01 = cmbItem01.Text
                .ChkPassword = chkPassword_Acs.Checked
                .RdoPasswordComboBox = rdoPasswordComboBox_Acs.Checked
                .CmbPassword = cmbPassword.Text
                .RdoPasswordTextBox = rdoPasswordTextBox_Acs.Checked
                .TxtPassWord = txtPassWord.Text
                .CmbItem03 = cmbItem03.Text
                .CmbItem04 = cmbItem04.Text

                .CodePageUtf8 = rdoCodePageUtf8_Acs.Checked
                .CodePageDefault = rdoCodePageDefault_Acs.Checked
                .CodePageManual = rdoCodePageManual_Acs.Checked

            End If
        End With
    End Sub
#End Region

#Region "btnNext_Acs_Click"
    ''' <summary>
    ''' Runs the steps in a fixed order: validate, size ItemSetting, describe the items, parse,
    ''' remove duplicates, fill passwords, save, close. Any failure shows a warning and returns with
    ''' the dialog still open, since DialogResult is left unchanged.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        '-- フォーカスに対してカーソルを変更
        Cursor.Current = Cursors.WaitCursor

        '-- データサットイン確認
        If Me.chkData = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' iCount starts at 0 and is the running ItemSetting index for user entries; iCodePage
        ' stays 0 if no code-page radio is checked.
        Dim objSearchItemCollection As New CSearchItemDataCollection
        Dim objLdif As New Utility.Ldif
        Dim iCount As Integer
        Dim iCodePage As Integer

        ' ItemSetting is sized as the row count minus one, and one slot fewer when a counted
        ' password row is unused. For example, a user entry with local authentication, password
        ' unchecked and track off has a count of 3, so ReDim(1) leaves two slots: name and mail.
        With myFileImportData
            '-- 項目設定の領域を確保
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                Case EImportItem.TRACK
                    If chkPassword_Acs.Checked = True Then
                        '-- パスワード設定する
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Else
                        '-- パスワード設定しない
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    End If
                Case EImportItem.USER
                    ' The extra slot is dropped only for local authentication, because with server
                    ' authentication setGUI never counted the password row.
                    If .Request.UserRequestItems.AuthTypeServer = False And chkPassword_Acs.Checked = False Then
                        '-- 認証方式がサーバ以外かつパスワードを設定しない場合
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    End If

            End Select

            '-- 取込み項目(エントリー)ここから（Index項目は内部で必要なもの）
            Select Case .Request.ImportItem
                ' Each CItemSetting receives its own array position as the last argument.
                Case EImportItem.ABBR
                    '-- 名前
                    .SettingData.ItemSetting(0) = _
                                 New CItemSetting(Me.myGetResource(12), EItems.ABBR_NAME, 0)
                    '-- 送信モードに応じて設定（メール、FAX、IFAX）
                    Select Case .SettingData.AbbrSendModeSelected
                        ' An unlisted send mode leaves ItemSetting(1) as Nothing.
                        Case EAbbrSendMode.EMAIL
                            ' -- メールの場合
                            .SettingData.ItemSetting(1) = _
                                New CItemSetting(Me.myGetResource(13), EItems.ABBR_EMAIL, 1)
                        Case EAbbrSendMode.FAX
                            '-- FAXの場合
                            .SettingData.ItemSetting(1) = _
                                New CItemSetting(Me.myGetResource(14), EItems.ABBR_FAX, 1)
                        Case EAbbrSendMode.IFAX
                            '-- IFAXの場合
                            .SettingData.ItemSetting(1) = _
                                New CItemSetting(Me.myGetResource(15), EItems.ABBR_IFAX, 1)
                        Case Else
                            '-- 何もしない
                    End Select
                ' With the password unchecked, ItemSetting has a single slot, so only index 0 is
                ' filled.
                Case EImportItem.TRACK
                    '-- 部門名
                    .SettingData.ItemSetting(0) = _
                                New CItemSetting(Me.myGetResource(16), EItems.TRACK_NAME, 0)
                    '-- パスワード、パスワード設定確認後設定
                    If chkPassword_Acs.Checked = True Then
                        '-- パスワード設定する
                        .SettingData.ItemSetting(1) = _
                                    New CItemSetting(Me.myGetResource(17), EItems.TRACK_PASSWORD, 1)
                    End If
                ' iCount shifts mail and track down by one when no password entry is added. For
                ' example, with the password unchecked mail lands at 1 and track at 2.
                Case EImportItem.USER
                    '-- ユーザ名
                    .SettingData.ItemSetting(iCount) = _
                                New CItemSetting(Me.myGetResource(18), EItems.USER_NAME, iCount)
                    iCount += 1
                    '-- パスワード（ローカル認証のみ、パスワードの設定をありとした場合）
                    If .Request.UserRequestItems.AuthTypeServer = False Then
                        If chkPassword_Acs.Checked = True Then
                            .SettingData.ItemSetting(iCount) = _
                                        New CItemSetting(Me.myGetResource(19), EItems.USER_PASSWORD, iCount)
                            iCount += 1
                        End If
                    End If
                    '-- メール
                    .SettingData.ItemSetting(iCount) = _
                                New CItemSetting(Me.myGetResource(20), EItems.USER_EMAIL, iCount)
                    iCount += 1
                    '-- 部門
                    If .Request.UserRequestItems.TrackOnWith = True Then
                        .SettingData.ItemSetting(iCount) = _
                                    New CItemSetting(Me.myGetResource(21), EItems.USER_TRACK, iCount)
                        iCount += 1
                    End If
            End Select
        End With

        '-- 取込み項目(エントリー)ここまで

        With objSearchItemCollection
            ' Item names are added in the same order as the ItemSetting entries built above, so
            ' the two Select blocks must change together.
            Select Case myFileImportData.Request.ImportItem
                Case EImportItem.ABBR
                    .AddItemName(getComboBoxValue(cmbItem01), True)
                    .AddItemName(getComboBoxValue(cmbItem03), False)
                Case EImportItem.TRACK
                    .AddItemName(getComboBoxValue(cmbItem01), False)
                    If chkPassword_Acs.Checked = True Then
                        ' In text-box mode getComboBoxValuePassword returns "", so an empty name
                        ' still reserves the password position; that column is later filled from
                        ' txtPassWord.
                        .AddItemName(getComboBoxValuePassword(), True)
                    End If
                Case EImportItem.USER
                    .AddItemName(getComboBoxValue(cmbItem01), False)
                    If Me.myFileImportData.Request.UserRequestItems.AuthTypeServer = False Then
                        '-- サーバ認証‘無し’時のみパスワードを入力する。
                        If chkPassword_Acs.Checked = True Then
                            .AddItemName(getComboBoxValuePassword(), True)
                        End If
                    End If
                    .AddItemName(getComboBoxValue(cmbItem03), True)
                    If Me.myFileImportData.Request.UserRequestItems.TrackOnWith = True Then
                        '-- 部門ON時のみ部門を入力する
                        .AddItemName(getComboBoxValue(cmbItem04), True)
                    End If
            End Select
        End With

        '-- コードページ設定時
        If rdoCodePageUtf8_Acs.Checked Then
            ' 65001 is the Windows code page number for UTF-8; the other two choices use the codes
            ' stored in LdfSetting.
            iCodePage = 65001
        ElseIf rdoCodePageDefault_Acs.Checked Then
            iCodePage = Me.myFileImportData.SettingData.LdfSetting.CodePageDefaultCode
        ElseIf rdoCodePageManual_Acs.Checked Then
            iCodePage = Me.myFileImportData.SettingData.LdfSetting.CodePageManualCode
        End If

        '-- Ldif関数を呼び出し、Element作成（チェックも含めて）
        Select Case objLdif.ToArray(myFileImportData.SettingData.FileData.Data, myFileImportData.SettingData.FileData.LineData, _
                                        objSearchItemCollection, iCodePage, myFileImportData.SettingData.FileData.CsvData)

            ' ToArray writes into Data, LineData and CsvData of the shared FileData. Return values
            ' other than 1 and 9 go on to the next step.
            Case 1 '-- 取込み項目を検出できなかった場合
                Cursor.Current = Cursors.Default
                MessageUtl.Warning(Me, Me.myGetResource(25))
                Me.Activate()
                Exit Sub
            Case 9 '-- 取込み文字列が不正の場合
                Cursor.Current = Cursors.Default
                MessageUtl.Warning(Me, Me.myGetResource(26))
                Me.Activate()
                Exit Sub
        End Select

        '-- 項目数、重複チェック
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR AndAlso cutDuplicat() = False Then
            ' Abbreviation data skips duplicate removal. For the other items, an exception inside
            ' cutDuplicat is reported with the same message as an invalid import string.
            Cursor.Current = Cursors.Default
            MessageUtl.Warning(Me, Me.myGetResource(26))
            Me.Activate()
            Exit Sub
        End If

        '-- パスワードデータセット
        If (myFileImportData.Request.ImportItem = EImportItem.TRACK Or _
            (myFileImportData.Request.ImportItem = EImportItem.USER And myFileImportData.Request.UserRequestItems.AuthTypeServer = False)) _
            And (chkPassword_Acs.Checked = True And rdoPasswordTextBox_Acs.Checked = True) Then

            ' CsvData is indexed (column, row); column 1 is the password position for track
            ' entries and for local-auth user entries, so every row receives the same typed
            ' password.
            For i As Integer = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                myFileImportData.SettingData.FileData.CsvData(1, i) = txtPassWord.Text
            Next

        End If

        '-- ▼GUIのデータを隠蔽データにセット
        setGUIData(False)

        '-- ▼位置情報のコピー
        myFileImportData.AppSetting.Point = Me.Location

        '-- ▼次の画面へ
        Me.DialogResult = DialogResult.Yes

    End Sub
#End Region

#Region "chkData"
    ''' <summary>
    ''' The typed password is checked only when its panel is visible, the option is on and the text
    ''' box is enabled, that is, in text-box mode. It must first pass chkString against the text
    ''' box's MaxLength and then chkPassword, and the first failure focuses the box and shows the
    ''' matching message.
    ''' </summary>
    Private Function chkData() As Boolean

        Dim enmChkErrorCode As EChkErrorCode

        If Panel312.Visible Then
            If chkPassword_Acs.Checked Then
                If txtPassWord.Enabled Then
                    '-- 取込み項目に対する入力チェック
                    If CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        Me.chkDataError(txtPassWord, enmChkErrorCode)
                        Return False
                    Else
                        If CheckUtl.chkPassword(txtPassWord.Text, enmChkErrorCode) = False Then
                            Me.chkDataError(txtPassWord, enmChkErrorCode)
                            Return False
                        End If
                    End If
                End If
            End If
        End If
        ' Manual code page needs a name already chosen through the code-page dialog; an empty
        ' label blocks Next.
        If Me.rdoCodePageManual_Acs.Checked Then
            If lblCodePageManual_No.Text = "" Then
                '-- 変換用のコードページが設定されていません。
                rdoCodePageManual_Acs.Focus()
                MessageUtl.Warning(Me, Me.myGetResource(35))
                Return False
            End If
        End If
        Return True

    End Function
#End Region

#Region "chkDataError"
    ''' <summary>
    ''' Focus moves to the control first so the user lands on the bad input after dismissing the
    ''' message. Error codes not listed here move focus without showing any message.
    ''' </summary>
    Private Sub chkDataError(ByVal objControl As Control, _
                             ByVal enmChkErrorCode As EChkErrorCode)
        '-- ▼オブジェクトに入力エラーの可能性のある入力を促す
        objControl.Focus()
        '-- ▼エラーコード別メッセージを表示
        Select Case enmChkErrorCode
            Case EChkErrorCode.NECESSARY '-- 1:必須エラー
                MessageUtl.Warning(Me, Me.myGetResource(30))
            Case EChkErrorCode.MAX_LENGTH '-- 2:文字数エラー
                MessageUtl.Warning(Me, Me.myGetResource(31))
            Case EChkErrorCode.ALPHABET_OR_NUM '-- 3:半角英数エラー
                MessageUtl.Warning(Me, Me.myGetResource(32))
            ' Alphanumeric and symbol errors share the same resource message.
            Case EChkErrorCode.ASCII '-- 4:記号エラー
                MessageUtl.Warning(Me, Me.myGetResource(32))
            Case EChkErrorCode.YEN_ZERO '-- 5:半角円0
                MessageUtl.Warning(Me, Me.myGetResource(33))
            Case EChkErrorCode.PROHIBITION '-- 6:禁止文字
                ' The prohibited-character message is followed by a blank line and the characters
                ' it refers to: space, double quote and plus.
                MessageUtl.Warning(Me, Me.myGetResource(34) & ControlChars.CrLf & ControlChars.CrLf & "<SPC> "" +")
        End Select
    End Sub

#End Region

#Region "cutDuplicat"
    ''' <summary>
    ''' Removes duplicate rows from CsvData (column, row). Each row's fields are joined with Chr(1)
    ''' into one key, the keys are sorted, and each key that differs from the previous one is split
    ''' back into a new output row. The result is in sorted key order, not file order. A field
    ''' containing Chr(1) splits into extra parts, and if the parts outnumber the columns the index
    ''' error is caught and False is returned.
    ''' </summary>
    Private Function cutDuplicat() As Boolean

        Try
            With myFileImportData.SettingData.FileData
                ' One key per row, since the second dimension of CsvData counts rows.
                Dim iSortData(.CsvData.GetUpperBound(1)) As String
                ' Starts with one empty row slot, which always serves as the next row to write.
                Dim iDispData(.CsvData.GetUpperBound(0), 0) As String
                Dim strSortData As String

                strSortData = ""
                For i As Integer = 0 To .CsvData.GetUpperBound(1)
                    iSortData(i) = .CsvData(0, i)
                    For j As Integer = 1 To .CsvData.GetUpperBound(0)
                        iSortData(i) = iSortData(i) & Chr(1) & .CsvData(j, i)
                    Next
                Next

                ' Sorting places identical keys next to each other, so comparing each key only
                ' with the last kept one finds every duplicate. For example, keys a|x, b|y, a|x
                ' sort to a|x, a|x, b|y and keep 2 rows.
                Array.Sort(iSortData)
                For i As Integer = 0 To .CsvData.GetUpperBound(1)
                    If strSortData <> iSortData(i) Then
                        strSortData = iSortData(i)
                        Dim iSplitData() As String
                        iSplitData = iSortData(i).Split(Chr(1))
                        For j As Integer = 0 To iSplitData.GetUpperBound(0)
                            iDispData(j, iDispData.GetUpperBound(1)) = iSplitData(j)
                        Next
                        ' ReDim Preserve can change only the last dimension, which is why rows are
                        ' kept in the second one; each kept row adds one new empty slot.
                        ReDim Preserve iDispData(.CsvData.GetUpperBound(0), iDispData.GetUpperBound(1) + 1)
                    End If
                Next

                '-- 取込みファイル本来のセットの１行多くなるのでここで削除（最終行）
                ReDim Preserve iDispData(.CsvData.GetUpperBound(0), iDispData.GetUpperBound(1) - 1)

                ' In the example above, three slots were left after the two kept rows, and
                ' trimming the trailing empty one leaves exactly 2 rows before CsvData is
                ' replaced.
                .CsvData = iDispData

            End With

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "getComboBoxValuePassword"
    ''' <summary>
    ''' Gives the password attribute name only in combo mode with the option on; otherwise it
    ''' returns "" so the password still holds a position in the search collection.
    ''' </summary>
    Private Function getComboBoxValuePassword() As String
        If chkPassword_Acs.Checked = True Then
            If rdoPasswordComboBox_Acs.Checked = True Then
                Return getComboBoxValue(cmbPassword)
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function
#End Region

#Region "getComboBoxValue"
    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String
        Return objComboBox.Text
    End Function
#End Region

#Region "btnBack_Acs_Click"
    ''' <summary>
    ''' Drops this step's item settings and replaces LdfSetting with a fresh instance, so returning
    ''' to this page starts from defaults. No is one of the two results the Closing handler lets
    ''' through without asking.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                              Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        '-- ▼新隠蔽データ領域をクリア
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.SettingData.LdfSetting = Nothing
        myFileImportData.SettingData.LdfSetting = New CLdfSetting
        '-- ▼位置データセット
        myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = DialogResult.No

    End Sub

#End Region

#Region "btnCancel_Click"
    ''' <summary>
    ''' Close leaves DialogResult at None, so the Closing handler asks for confirmation before the
    ''' form actually closes.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                    Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "FLdifItemSetting_Closing"
    ''' <summary>
    ''' Any close not set by Next (Yes) or Back (No), such as Cancel or the window's close box, asks
    ''' the user. Confirming sets the result to Cancel; declining keeps the form open and brings it
    ''' back to the front.
    ''' </summary>
    Private Sub FLdifItemSetting_Closing(ByVal sender As System.Object, _
                                         ByVal e As System.ComponentModel.CancelEventArgs) _
                                       Handles MyBase.Closing
        '-- '終了時の状態チェック
        If DialogResult <> DialogResult.Yes And DialogResult <> DialogResult.No Then
            If MessageUtl.Question(Me, Me.myGetResource(29)) = DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub
#End Region

#Region "updateDisplay_Name"
    ''' <summary>
    ''' Attribute names offered for name rows; the first one is selected by default until setGUIData
    ''' restores a saved text.
    ''' </summary>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("cn")
            .Items.Add("givenName")
            .Items.Add("Sn")
            .SelectedIndex = 0
        End With
    End Sub
#End Region

#Region "updateDisplay_Email"
    ''' <summary>
    ''' Attribute names offered for e-mail and IFax address rows.
    ''' </summary>
    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("mail")
            .Items.Add("rfc822Mailbox")
            .SelectedIndex = 0
        End With
    End Sub
#End Region

#Region "updateDisplay_Fax"
    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("facsimiletelephoneNumber")
            .SelectedIndex = 0
        End With
    End Sub
#End Region

#Region "updateDisplay_Track_1"
    ''' <summary>
    ''' Attribute names for the track-name and track-password rows; Track_2 fills the user track row
    ''' with the same list.
    ''' </summary>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub
#End Region

#Region "updateDisplay_Track_2"
    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub
#End Region

#Region "chkPassword_CheckedChanged"
    ''' <summary>
    ''' Shared by the check box and both radios, so the controls follow every change of mode. In
    ''' combo mode only cmbPassword is enabled and in text mode only txtPassWord and its label,
    ''' which chkData relies on to know the mode.
    ''' </summary>
    Private Sub chkPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                      Handles chkPassword_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged
        If chkPassword_Acs.Checked = True Then
            rdoPasswordComboBox_Acs.Enabled = True
            cmbPassword.Enabled = rdoPasswordComboBox_Acs.Checked
            rdoPasswordTextBox_Acs.Enabled = True
            txtPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
            lblPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
        Else
            rdoPasswordComboBox_Acs.Enabled = False
            cmbPassword.Enabled = False
            rdoPasswordTextBox_Acs.Enabled = False
            txtPassWord.Enabled = False
            lblPassWord.Enabled = False
        End If
    End Sub
#End Region

#Region "FLdifItemSetting_Activated"
    ''' <summary>
    ''' Activated fires every time the form regains focus, including after message boxes and
    ''' Me.Activate calls, so the flag limits layout and data loading to the first time.
    ''' </summary>
    Private Sub FLdifItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Me.myActivate = False Then
            Me.mySetting()
            Me.myActivate = True
        End If
    End Sub
#End Region

#Region "cmbItem01_GotFocus"
    ''' <summary>
    ''' Selecting all text on focus lets a typed attribute name replace the current one, and the
    ''' handlers below do the same for the other entry boxes.
    ''' </summary>
    Private Sub cmbItem01_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbItem01.GotFocus
        cmbItem01.SelectAll()
    End Sub
#End Region

#Region "cmbPassword_GotFocus"
    Private Sub cmbPassword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPassword.GotFocus
        cmbPassword.SelectAll()
    End Sub
#End Region

#Region "txtPassWord_GotFocus"
    Private Sub txtPassWord_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus
        txtPassWord.SelectAll()
    End Sub
#End Region

#Region "cmbItem03_GotFocus"
    Private Sub cmbItem03_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbItem03.GotFocus
        cmbItem03.SelectAll()
    End Sub
#End Region

#Region "cmbItem04_GotFocus"
    Private Sub cmbItem04_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbItem04.GotFocus
        cmbItem04.SelectAll()
    End Sub
#End Region

#Region "rdoCodePageDefault_Acs_CheckedChanged"
    ''' <summary>
    ''' The default code-page label is greyed out unless its radio is chosen.
    ''' </summary>
    Private Sub rdoCodePageDefault_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageDefault_Acs.CheckedChanged
        lblCodePageDefault_No.Enabled = rdoCodePageDefault_Acs.Checked
    End Sub
#End Region

#Region "rdoCodePageManual_Acs_CheckedChanged"
    ''' <summary>
    ''' Manual code page enables both its name label and the button that opens the selection dialog.
    ''' </summary>
    Private Sub rdoCodePageManual_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageManual_Acs.CheckedChanged
        lblCodePageManual_No.Enabled = rdoCodePageManual_Acs.Checked
        btnCodePageSetting_AcsD.Enabled = rdoCodePageManual_Acs.Checked
    End Sub
#End Region

#Region "btnCodePageSetting_AcsD_Click"
    ''' <summary>
    ''' Any result other than OK clears the manual code and name, and chkData then blocks Next until
    ''' a code page is chosen. The label always shows the name stored afterwards.
    ''' </summary>
    Private Sub btnCodePageSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodePageSetting_AcsD.Click
        Dim Dlg As New FCodePageManualSetting(Me.myFileImportData)
        If Dlg.ShowDialog(Me) <> DialogResult.OK Then
            Me.myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
            Me.myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
        End If
        Dlg.Dispose()
        Me.lblCodePageManual_No.Text = Me.myFileImportData.SettingData.LdfSetting.CodePageManualName

    End Sub
#End Region

#Region "lnkHelp_LinkClicked"
    ''' <summary>
    ''' Opens help from the file set by myInit, using the keyword registered for this form on
    ''' HelpProvider1.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        System.Windows.Forms.Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))

    End Sub
#End Region

End Class
End Namespace
