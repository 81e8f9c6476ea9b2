' Runs one page of a multi-page file import: the user maps attribute names to the fields of the
' requested import kind (ABBR, TRACK or USER), chooses a password source and a code page, and the
' loaded file is then parsed with Utility.Ldif. On the first activation only, mySetting builds the
' layout. It calls setGUI, which shows or collapses rows and counts the mapped items into
' myItemSettingCount, and then setGUIData(True), which restores saved inputs. The Next handler
' validates with chkData, sizes and fills SettingData.ItemSetting from that count, parses into
' FileData.CsvData, removes duplicate records and saves the inputs with setGUIData(False). Next,
' Back and the closing handler report to the caller only through DialogResult and the shared
' CFileImportData.
Namespace GUI.Ldf
Friend Class FLdifItemSetting

#Region "Member Variable"
    ''' <summary>
    ''' Shared import state handed in by the caller. This form reads the request options from it and
    ''' writes back item settings, parsed CSV data, saved inputs and the window position.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData
    ''' <summary>
    ''' Set after the first Activated event so that mySetting runs only once. Later activations,
    ''' such as the Activate calls after warnings, must not rerun setGUI, which shrinks panels and
    ''' adds to myItemSettingCount.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' Number of attribute rows shown, set by setGUI. btnNext_Acs_Click sizes ItemSetting from it,
    ''' taking one slot less when the optional password row is unchecked. It starts at 0, so the
    ''' increments in the USER branch give a total of 2 to 4.
    ''' </summary>
    Private myItemSettingCount As Integer
#End Region

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="objFileImportData">ファイル取込みデータ</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        InitializeComponent()
        ' Must be stored before myInit runs, because myInit reads Forms, AppSetting and Request
        ' from it.
        myFileImportData = objFileImportData
        myInit()
    End Sub
#End Region

#Region "Initialize / Setting"
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        'コンポーネントの言語リソース設定
        myFormResourceSetting(ToolTip1)

        Utility.ResourceUtl.setNecessary(lblAbbrName_Acs.Text, False)            'Acs : 宛先名
        Utility.ResourceUtl.setNecessary(lblTrackName_Acs.Text, False)           'AcsD : 部門名
        Utility.ResourceUtl.setNecessary(lblUserName_Acs.Text, False)            'AcsU : ユーザー名
        Utility.ResourceUtl.setNecessary(rdoPasswordComboBox_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(rdoPasswordTextBox_Acs.Text, False)

        Utility.ResourceUtl.setNecessary(lblAbbrEmail_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrFax_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrIFax_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblUserEmail_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblTrackLink_Acs.Text, False)

        ' The title shows the page number out of the maximum. With two earlier forms in Forms and
        ' FormMaxPage 5, the argument is "3/5", and it is inserted into the resource 44 format
        ' string.
        Me.Text = String.Format(myGetResource(44), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))
        'ヘルプファイルパス設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        ' Back is enabled only when Forms already holds an earlier page. On the first page there
        ' is nothing to go back to.
        btnBack_Acs.Enabled = (0 < myFileImportData.Forms.Count)
    End Sub

    ''' <summary>
    ''' 設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mySetting()
        Cursor.Current = Cursors.WaitCursor
        ' setGUI must run before setGUIData(True). setGUI refills each combo list and selects its
        ' first entry, and the saved texts written afterwards then replace that default.
        setGUI()
        setGUIData(True)

        ' Selects the first combo's text so that typing replaces it, matching the GotFocus
        ' handlers below.
        cmbItem01.SelectAll()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' GUI設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setGUI()
        ' Shows only the rows the import kind uses, retitles the group box, moves the one visible
        ' label of a shared row to the first label's position, and counts the rows in
        ' myItemSettingCount.
        With myFileImportData
            Select Case .Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(Me.cmbItem01, myGetResource(43))                'アトリビュートに選択した項目が入ります。
                    ' Widened to 286 because the other two name labels in the same row are hidden.
                    lblAbbrName_Acs.Width = 286
                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    ' The send mode decides which address label and attribute list cmbItem03 gets.
                    ' Email and internet fax both use the email attribute list.
                    Select Case .SettingData.AbbrSendModeSelected
                        Case Constant.FFixed.EAbbrSendMode.EMAIL
                            grpItemSetting.Text = myGetResource(2)                          '「名前、読み込むメールのアドレスに対応するアトリビュートを選択してください。」
                            lblAbbrEmail_Acs.Width = 286
                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(36))            'アトリビュートに選択した項目が入ります。
                        Case Constant.FFixed.EAbbrSendMode.FAX
                            grpItemSetting.Text = myGetResource(3)                          '「名前、読み込むファクス番号に対応するアトリビュートを選択してください。」
                            ' The FAX label takes the email label's position, so the visible label
                            ' sits where the hidden one would have been.
                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Fax(cmbItem03)
                            ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(37))            'アトリビュートに選択した項目が入ります。
                        Case Constant.FFixed.EAbbrSendMode.IFAX
                            grpItemSetting.Text = myGetResource(4)                          '「名前、読み込むインターネットファクスのアドレスに対応するアトリビュートを選択してください。」
                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(38))            'アトリビュートに選択した項目が入ります。
                    End Select

                    ' ABBR uses only the name row and the cmbItem03 row, so the password panel and
                    ' Panel314 are hidden. Panel31, the group box and Panel3 each shrink by the
                    ' same two heights so that no blank gap remains.
                    Panel312.Visible = False
                    Panel314.Visible = False
                    Panel31.Height = Panel31.Height - Panel312.Height
                    Panel31.Height = Panel31.Height - Panel314.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel312.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                    Panel3.Height = Panel3.Height - Panel312.Height
                    Panel3.Height = Panel3.Height - Panel314.Height

                    ' The name row plus one address row makes 2, so btnNext_Acs_Click creates
                    ' ItemSetting slots 0 and 1.
                    myItemSettingCount = 2
                Case Constant.Fixed.EImportItem.TRACK
                    grpItemSetting.Text = myGetResource(1)                                  '「名前、読み込むパスワードに対応するアトリビュートを選択してください。」
                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = 286
                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False
                    updateDisplay_Track_1(cmbItem01)
                    ToolTip1.SetToolTip(Me.cmbItem01, myGetResource(39))                    'アトリビュートに選択した項目が入ります。

                    ' The password combo is offered the same attribute list as the department name
                    ' combo.
                    updateDisplay_Track_1(cmbPassword)
                    ' A typed password is limited to 8 characters. chkData passes this MaxLength
                    ' to chkString, so both limits change together.
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98

                    ' TRACK has no address row or cmbItem04 row, so Panel313 and Panel314 are
                    ' removed, and the containers shrink as in the ABBR case.
                    Panel313.Visible = False
                    Panel314.Visible = False
                    Panel31.Height = Panel31.Height - Panel313.Height
                    Panel31.Height = Panel31.Height - Panel314.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel313.Height
                    grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                    Panel3.Height = Panel3.Height - Panel313.Height
                    Panel3.Height = Panel3.Height - Panel314.Height

                    ' Name plus password makes 2. If the password checkbox is left unchecked,
                    ' btnNext_Acs_Click sizes ItemSetting one smaller.
                    myItemSettingCount = 2
                ' For USER the rows depend on the request options, so the counter is built up step
                ' by step rather than set once.
                Case Constant.Fixed.EImportItem.USER
                    grpItemSetting.Text = myGetResource(1)                                  '「名前、読み込むパスワードに対応するアトリビュートを選択してください。」
                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 286
                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False
                    updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(Me.cmbItem01, myGetResource(40))                    'アトリビュートに選択した項目が入ります。

                    ' Counts the name row.
                    myItemSettingCount += 1
                    ' A password row exists only when authentication is not server-based. Here it
                    ' is filled from the name attribute list and lblPassWord is hidden.
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        updateDisplay_Name(cmbPassword)
                        cmbPassword.MaxLength = 64
                        myItemSettingCount += 1

                        lblPassWord.Visible = False
                    Else
                        ' With server authentication the password panel is removed entirely.
                        ' Because chkData tests Panel312.Visible, password validation is then
                        ' skipped.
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
                    updateDisplay_Email(cmbItem03)
                    ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(41))                    'アトリビュートに選択した項目が入ります。
                    ' Counts the email row, which USER always has.
                    myItemSettingCount += 1

                    ' The department row appears only when TrackOnWith is set. For example,
                    ' without server authentication and with TrackOnWith, the count is 1 + 1 + 1 +
                    ' 1 = 4.
                    If .Request.UserRequestItems.TrackOnWith Then
                        updateDisplay_Track_2(cmbItem04)
                        ToolTip1.SetToolTip(Me.cmbItem04, myGetResource(42))                'アトリビュートに選択した項目が入ります。
                        myItemSettingCount += 1
                    Else
                        Panel31.Height = Panel31.Height - Panel314.Height
                        grpItemSetting.Height = grpItemSetting.Height - Panel314.Height
                        Panel3.Height = Panel3.Height - Panel314.Height
                        Panel314.Visible = False
                    End If

            End Select
        End With
    End Sub

    ''' <summary>
    ''' GUIデータ設定（画面表示・データ取込み）
    ''' </summary>
    ''' <param name="blnToGUI">True:画面表示 / False:データ取込み</param>
    ''' <remarks></remarks>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        ' True copies the saved LdfSetting values onto the controls; False copies the controls
        ' back into LdfSetting. The code page codes are not handled here: btnNext_Acs_Click reads
        ' them straight from LdfSetting.
        With myFileImportData.SettingData.LdfSetting
            If blnToGUI Then
                'データセット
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
                ' The code page names are only displayed. They are not copied back in the False
                ' branch, so LdfSetting keeps whatever name it already holds.
                lblCodePageDefault_No.Text = .CodePageDefaultName
                rdoCodePageManual_Acs.Checked = .CodePageManual
                lblCodePageManual_No.Text = .CodePageManualName

            Else
                ' Edit is set to True every time the inputs are saved back.
                .Edit = True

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

#Region "Click"
    ''' <summary>
    ''' 次へボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        ' Stays 0 if no code page radio button is checked.
        Dim intCodePage As Integer
        Dim objLdif As Utility.Ldif
        Dim objSearchItemDataCollection As Utility.SearchItem.CSearchItemDataCollection

        Cursor.Current = Cursors.WaitCursor

        '入力データチェック
        If Not chkData() Then
            ' chkData has already focused the control and shown its warning, so only the cursor
            ' needs restoring here.
            Cursor.Current = Cursors.Default
            Return
        End If

        objLdif = New Utility.Ldif

        '項目数設定
        Dim j As Integer

        With myFileImportData
            Select Case .Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    ' ABBR always gets two slots: the name and one address item.
                    ReDim .SettingData.ItemSetting(myItemSettingCount - 1)

                Case Constant.Fixed.EImportItem.TRACK
                    If chkPassword_Acs.Checked Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Else
                        ' With the password unchecked, the count of 2 gives ReDim(0), a single
                        ' slot for the name.
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    End If

                Case Constant.Fixed.EImportItem.USER
                    ' One slot fewer is used only when a password row exists (no server
                    ' authentication) and it is unchecked. For example, with no server
                    ' authentication, no TrackOnWith and the password unchecked, the count of 3
                    ' gives ReDim(1): name and email.
                    If Not .Request.UserRequestItems.AuthTypeServer And
                       Not chkPassword_Acs.Checked Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    End If
            End Select
        End With

        With myFileImportData
            'アイテム毎に初期化
            Select Case .Request.ImportItem
                ' Each CItemSetting gets a resource label, an item id and its position. The
                ' positions follow the same order as the AddItemName calls below, so each parsed
                ' CSV row lines up with its item.
                Case Constant.Fixed.EImportItem.ABBR
                    '中身アイテム設定情報を初期化
                    .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(
                        myGetResource(12),
                        Constant.FFixed.EItems.ABBR_NAME,
                        0)

                    Select Case .SettingData.AbbrSendModeSelected
                        Case Constant.FFixed.EAbbrSendMode.EMAIL
                            '中身アイテム設定情報を初期化
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(
                                                          myGetResource(13),
                                                          Constant.FFixed.EItems.ABBR_EMAIL,
                                                          1)
                        Case Constant.FFixed.EAbbrSendMode.FAX
                            '中身アイテム設定情報を初期化
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(
                                                          myGetResource(14),
                                                          Constant.FFixed.EItems.ABBR_FAX,
                                                          1)
                        Case Constant.FFixed.EAbbrSendMode.IFAX
                            '中身アイテム設定情報を初期化
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(
                                                          myGetResource(15),
                                                          Constant.FFixed.EItems.ABBR_IFAX,
                                                          1)
                    End Select

                Case Constant.Fixed.EImportItem.TRACK
                    '中身アイテム設定情報を初期化
                    .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(
                        myGetResource(16),
                        Constant.FFixed.EItems.TRACK_NAME,
                        0)

                    If chkPassword_Acs.Checked Then
                        '中身アイテム設定情報を初期化
                        .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(
                                                      myGetResource(17),
                                                      Constant.FFixed.EItems.TRACK_PASSWORD,
                                                      1)
                    End If

                Case Constant.Fixed.EImportItem.USER
                    '中身アイテム設定情報を初期化
                    .SettingData.ItemSetting(j) = New Data.Info.Parameter.CItemSetting(
                                                  myGetResource(18),
                                                  Constant.FFixed.EItems.USER_NAME,
                                                  j)
                    j += 1

                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        If chkPassword_Acs.Checked Then
                            '中身アイテム設定情報を初期化
                            .SettingData.ItemSetting(j) = New Data.Info.Parameter.CItemSetting(
                                                          myGetResource(19),
                                                          Constant.FFixed.EItems.USER_PASSWORD,
                                                          j)
                            j += 1
                        End If
                    End If

                    '中身アイテム設定情報を初期化
                    .SettingData.ItemSetting(j) = New Data.Info.Parameter.CItemSetting(
                                                  myGetResource(20),
                                                  Constant.FFixed.EItems.USER_EMAIL,
                                                  j)
                    j += 1

                    If .Request.UserRequestItems.TrackOnWith Then
                        '中身アイテム設定情報を初期化
                        .SettingData.ItemSetting(j) = New Data.Info.Parameter.CItemSetting(
                                                      myGetResource(21),
                                                      Constant.FFixed.EItems.USER_TRACK,
                                                      j)
                        j += 1
                    End If

            End Select
        End With

        With myFileImportData
            ' The attribute names passed to ToArray, in the same order as ItemSetting. The Boolean
            ' marks the required ones, as the trailing comments say.
            objSearchItemDataCollection = New Utility.SearchItem.CSearchItemDataCollection()
            Select Case myFileImportData.Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    objSearchItemDataCollection.AddItemName(getComboBoxValue(cmbItem01), True)                  '必須=True
                    objSearchItemDataCollection.AddItemName(getComboBoxValue(cmbItem03), False)
                Case Constant.Fixed.EImportItem.TRACK
                    objSearchItemDataCollection.AddItemName(getComboBoxValue(cmbItem01), False)
                    If chkPassword_Acs.Checked Then
                        ' In text box mode getComboBoxValuePassword returns "". The password
                        ' position is still added, which keeps CSV row 1 free for the typed
                        ' password written after parsing.
                        objSearchItemDataCollection.AddItemName(getComboBoxValuePassword(), True)               '必須=True
                    End If
                Case Constant.Fixed.EImportItem.USER
                    objSearchItemDataCollection.AddItemName(getComboBoxValue(cmbItem01), False)
                    If Not myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                        If chkPassword_Acs.Checked Then
                            objSearchItemDataCollection.AddItemName(getComboBoxValuePassword(), True)           '必須=True
                        End If
                    End If
                    objSearchItemDataCollection.AddItemName(getComboBoxValue(cmbItem03), True)                  '必須=True
                    If myFileImportData.Request.UserRequestItems.TrackOnWith Then                               'オンラインかつ連結機能
                        objSearchItemDataCollection.AddItemName(getComboBoxValue(cmbItem04), True)              '必須＝True
                    End If
            End Select
        End With

        'コードページ設定
        If rdoCodePageUtf8_Acs.Checked Then
            ' 65001 is the UTF-8 code page identifier.
            intCodePage = 65001
        ElseIf rdoCodePageDefault_Acs.Checked Then
            intCodePage = myFileImportData.SettingData.LdfSetting.CodePageDefaultCode
        ElseIf rdoCodePageManual_Acs.Checked Then
            ' The manual code is reset to 0 whenever the code page dialog is not confirmed.
            ' chkData blocks this branch when no manual name is shown.
            intCodePage = myFileImportData.SettingData.LdfSetting.CodePageManualCode
        End If

        ' ToArray reads the raw Data and LineData and fills CsvData, indexed as (item, record) by
        ' the loops that follow. Only results 1 and 9 are handled; any other value falls through
        ' as success.
        Select Case objLdif.ToArray(myFileImportData.SettingData.FileData.Data,
                                    myFileImportData.SettingData.FileData.LineData,
                                    objSearchItemDataCollection,
                                    intCodePage,
                                    myFileImportData.SettingData.FileData.CsvData)
            Case 1
                '要素を読み込める状態にありません。白紙、改行のみなどである場合
                Cursor.Current = Cursors.Default
                Utility.MessageUtl.Warning(Me, myGetResource(25))      '警告メッセージ表示
                ' Brings the form back to the front after the message. myActivate prevents the
                ' layout from being rebuilt.
                Activate()
                Return
            Case 9
                '予期せぬエラーが発生
                Cursor.Current = Cursors.Default
                Utility.MessageUtl.Warning(Me, myGetResource(26))      '警告メッセージ表示
                Activate()
                Return
        End Select

        ' Duplicate records are removed only for TRACK and USER; ABBR keeps every record. A
        ' failure reuses the unexpected-error message.
        If myFileImportData.Request.ImportItem <> Constant.Fixed.EImportItem.ABBR Then
            If Not cutDuplicat() Then
                Cursor.Current = Cursors.Default
                Utility.MessageUtl.Warning(Me, myGetResource(26))  '警告メッセージ表示
                Me.Activate()
                Return
            End If
        End If

        ' In VB, And binds tighter than Or, so the parenthesised part reads TRACK Or (USER And not
        ' server authentication). The password checkbox and the text box radio button must also
        ' both be checked.
        If (myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.TRACK Or
            myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.USER And
            Not myFileImportData.Request.UserRequestItems.AuthTypeServer) And
           chkPassword_Acs.Checked And rdoPasswordTextBox_Acs.Checked Then                          '▼初期設定が入力値設定の場合

            ' Writes the typed password into item row 1 of every record, the slot whose attribute
            ' name was passed as "". With 3 records, CsvData(1, 0) to CsvData(1, 2) all receive
            ' the text.
            For i As Integer = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                myFileImportData.SettingData.FileData.CsvData.SetValue(txtPassWord.Text, 1, i)      '▼ユーザーかつパスワードを外部認証としない場合、パスワードが選択項目に無ければ指定パスワードを追加
            Next
        End If

        ' Inputs are saved and the position stored only once parsing has succeeded, so a failed
        ' attempt leaves LdfSetting as it was. Setting DialogResult to Yes closes the modal form,
        ' and the Closing handler lets it through without asking.
        setGUIData(False)
        myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub
    ''' <summary>
    ''' Returns False after focusing the offending control and showing a warning. The password is
    ''' checked only when its row is visible, the checkbox is on and the text box is enabled (text
    ''' box mode). A manual code page additionally needs a chosen name.
    ''' </summary>
    Private Function chkData() As Boolean
        Dim enmChkErrorCode As Constant.FFixed.EChkErrorCode

        'パスワードチェック
        If Panel312.Visible AndAlso chkPassword_Acs.Checked AndAlso txtPassWord.Enabled Then
            ' The length limit comes from the text box's MaxLength, which setGUI sets to 8 for
            ' TRACK.
            If Not Utility.CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmChkErrorCode) Then
                chkDataError(txtPassWord, enmChkErrorCode)
                Return False
            End If

            If Not Utility.CheckUtl.chkPassword(txtPassWord.Text, enmChkErrorCode) Then
                chkDataError(txtPassWord, enmChkErrorCode)
                Return False
            End If
        End If

        'コードページ
        If rdoCodePageManual_Acs.Checked AndAlso
           lblCodePageManual_No.Text = "" Then
            ' An empty manual name label means no code page was confirmed in the manual dialog.
            rdoCodePageManual_Acs.Focus()
            Utility.MessageUtl.Warning(Me, myGetResource(35))      '警告メッセージ表示
            Return False
        End If


        Return True
    End Function
    ''' <summary>
    ''' Maps a check error code to its message. For any code not listed it returns without a
    ''' message, yet the caller still returns False.
    ''' </summary>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As Constant.FFixed.EChkErrorCode)
        Dim strMsg As String

        objControl.Focus()
        Select Case enmChkErrorCode
            Case Constant.FFixed.EChkErrorCode.NECESSARY
                strMsg = myGetResource(30)
            Case Constant.FFixed.EChkErrorCode.MAX_LENGTH
                strMsg = myGetResource(31)
            Case Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM,
                 Constant.FFixed.EChkErrorCode.ASCII
                strMsg = myGetResource(32)
            Case Constant.FFixed.EChkErrorCode.YEN_ZERO
                strMsg = myGetResource(33)
            Case Constant.FFixed.EChkErrorCode.PROHIBITION
                ' The message is followed by a blank line and the literal characters <SPC> " +;
                ' the doubled quote in the VB literal stands for one quote.
                strMsg = myGetResource(34) & ControlChars.NewLine & ControlChars.NewLine &
                         "<SPC> "" +"
            Case Else
                Return
        End Select

        Utility.MessageUtl.Warning(Me, strMsg)      '警告メッセージ表示
    End Sub

    ''' <summary>
    ''' Removes exact duplicate records from CsvData. It joins each record's fields with ChrW(1),
    ''' sorts the joined strings, keeps one copy of each run of equal strings and splits them back
    ''' into fields. Records come out in sorted order, and any exception makes it return False.
    ''' </summary>
    Private Function cutDuplicat() As Boolean
        Try
            Dim str As String()
            Dim j As Integer

            Dim edtCsvData As String(,)

            With myFileImportData.SettingData.FileData
                'CSVデータを編集中
                Dim strData() As String
                ' One joined string per record, since dimension 1 of CsvData indexes records.
                ReDim strData(.CsvData.GetUpperBound(1))

                ' Starts with one empty record column. Each kept record is written into the last
                ' column, and then a new column is appended.
                ReDim edtCsvData(.CsvData.GetUpperBound(0), 0)
                Dim strAbbrEmail As String = ""

                For i As Integer = 0 To .CsvData.GetUpperBound(1)
                    strData(i) = .CsvData(0, i)
                    '同一レコードを連結
                    For j = 1 To .CsvData.GetUpperBound(0)
                        strData(i) &= ChrW(1) & .CsvData(j, i)
                    Next
                Next

                'ソート
                Array.Sort(strData)

                For i As Integer = 0 To .CsvData.GetUpperBound(1)
                    ' For example, joined records "a·x", "b·y", "a·x" sort to a, a, b. Column 0
                    ' gets a, the second a is skipped, and column 1 gets b.
                    If strAbbrEmail <> strData(i) Then
                        strAbbrEmail = strData(i)

                        str = strData(i).Split(ChrW(1))
                        For j = 0 To str.GetUpperBound(0)
                            edtCsvData(j, edtCsvData.GetUpperBound(1)) = str(j)
                        Next

                        ' ReDim Preserve can only resize the last dimension. That is why records
                        ' are grown along dimension 1.
                        ReDim Preserve edtCsvData(.CsvData.GetUpperBound(0), edtCsvData.GetUpperBound(1) + 1)
                    End If
                Next

                ' Drops the empty column added after the last kept record. In the example above,
                ' the upper bound goes from 2 back to 1, leaving two records.
                ReDim Preserve edtCsvData(.CsvData.GetUpperBound(0), edtCsvData.GetUpperBound(1) - 1)
                .CsvData = edtCsvData

            End With

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' パスワードのコンボボックス値を取得
    ''' </summary>
    ''' <returns>コンボボックス値</returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValuePassword() As String

        ' Gives the combo's attribute name only when the password is checked and combo mode is
        ' selected. Otherwise it returns "", and the position is kept for the typed value.
        If chkPassword_Acs.Checked Then
            If rdoPasswordComboBox_Acs.Checked Then
                Return getComboBoxValue(cmbPassword)
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' コンボボックス値を取得
    ''' </summary>
    ''' <param name="objComboBox">取得するコンボボックスオブジェクト</param>
    ''' <returns>コンボボックス値</returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String
        ' Uses the Text property rather than SelectedItem, so a typed attribute name not in the
        ' list is accepted as well.
        Return objComboBox.Text
    End Function

    ''' <summary>
    ''' 戻るボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        ' Clears the item settings and replaces LdfSetting with a new instance, so a later visit
        ' to this page starts from fresh values instead of these inputs.
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.SettingData.LdfSetting = Nothing
        myFileImportData.SettingData.LdfSetting = New Data.Info.Parameter.CLdfSetting
        myFileImportData.AppSetting.Point = Me.Location

        ' Setting No closes the modal form; the Closing handler lets it through without a
        ' confirmation.
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    ''' <summary>
    ''' Cancelボタンのクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing here goes through the confirmation in FLdifItemSetting_Closing unless
        ' DialogResult is already Yes or No.
        Me.Close()
    End Sub
#End Region

#Region "Closing"
    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FLdifItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Yes and No are set by Next and Back and close without a prompt. Any other close, such as
        ' the Cancel button or the window's close box, asks first.
        If Me.DialogResult <> Windows.Forms.DialogResult.Yes And
           Me.DialogResult <> Windows.Forms.DialogResult.No Then
            If Utility.MessageUtl.Question(Me, myGetResource(29)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                ' When the user confirms, the caller receives Cancel.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Return
            Else
                ' When the user declines, the close is cancelled and the form is brought back to
                ' the front.
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub
#End Region

#Region "Update Display"
    ''' <summary>
    ''' 名前略称表示
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox)
        With objComboBox
            ' Each list is cleared before filling, so calling it again does not duplicate entries.
            ' Index 0 is then selected as the default.
            .Items.Clear()
            '行追加
            .Items.Add("cn")
            .Items.Add("givenName")
            .Items.Add("Sn")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' EMail略称表示
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            '行追加
            .Items.Add("mail")
            .Items.Add("rfc822Mailbox")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' FAX表示
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            '行追加
            .Items.Add("facsimiletelephoneNumber")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Track①表示
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)
        ' Track_1 and Track_2 fill the same two entries. TRACK uses Track_1 for both the name and
        ' the password combos.
        With objComboBox
            .Items.Clear()
            '行追加
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Track②表示
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            '行追加
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub
#End Region

#Region "ChekcedChanged"

    ''' <summary>
    ''' ラジオボタンチェンジ時処理(パスワード①欄)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPassword_Acs.CheckedChanged,
                                                                                                    rdoPasswordComboBox_Acs.CheckedChanged,
                                                                                                    rdoPasswordTextBox_Acs.CheckedChanged
        ' One handler serves the checkbox and both radio buttons, so any change recomputes the
        ' state. In combo mode only the combo is enabled; otherwise the text box and its label
        ' are. Everything is disabled when the checkbox is off, and chkData relies on
        ' txtPassWord.Enabled.
        If chkPassword_Acs.Checked Then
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

    ''' <summary>
    ''' 初期設定が手前側に表示された時に行う処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FLdifItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '初回表示時のみ発生する
        If Not myActivate Then
            ' Runs once and then sets the flag, so the setGUI height reductions are never applied
            ' twice.
            mySetting()
            myActivate = True
        End If

    End Sub

#End Region

#Region "GotFocus"

    ''' <summary>
    ''' 文字列選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem01.GotFocus
        ' Selects all text on focus so that typing replaces the current attribute name; the
        ' handlers below do the same for the other inputs.
        cmbItem01.SelectAll()
    End Sub
    Private Sub cmbPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassword.GotFocus
        cmbPassword.SelectAll()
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
#End Region

#Region "Code page"
    Private Sub rdoCodePageDefault_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCodePageDefault_Acs.CheckedChanged
        ' The default code page name is greyed out unless its radio button is checked.
        lblCodePageDefault_No.Enabled = rdoCodePageDefault_Acs.Checked

    End Sub

    Private Sub rdoCodePageManual_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCodePageManual_Acs.CheckedChanged
        ' The manual code page name and its setting button are usable only while manual mode is
        ' selected.
        lblCodePageManual_No.Enabled = rdoCodePageManual_Acs.Checked
        btnCodePageSetting_AcsD.Enabled = rdoCodePageManual_Acs.Checked

    End Sub

    Private Sub btnCodePageSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCodePageSetting_AcsD.Click
        ' The dialog works on the same shared data object. On any result other than OK, the manual
        ' code and name are reset, which empties the label and makes chkData refuse Next while
        ' manual mode is selected.
        Dim frmDlg As New FCodePageManualSetting(Me.myFileImportData)
        If frmDlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
            myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its result has been read.
        frmDlg.Dispose()

        lblCodePageManual_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName

    End Sub

#End Region

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file set in myInit at this form's help keyword from HelpProvider1.
        Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
