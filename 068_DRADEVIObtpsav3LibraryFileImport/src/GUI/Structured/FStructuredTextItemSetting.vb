' A wizard-step dialog where the user gives the delimiter code and the source column names for
' name, password, e-mail and track data, then extracts those columns from the loaded file. On
' first activation, setGUI rearranges the panels and fills the combo boxes for the current import
' kind, and setGUIData copies the saved StructuredTextSetting into the controls. On Next, chkData
' validates the visible inputs, then ItemSetting is rebuilt and StructuredText.ToArray fills
' CsvData, which is post-processed (names joined, duplicate records removed, fixed password
' filled) before the inputs are saved and DialogResult becomes Yes. Back clears the saved settings
' and returns No; any other close asks for confirmation first.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility

Namespace GUI.Structured
Friend Class FStructuredTextItemSetting
    Inherits FileImportLibEmPPh10.GUI.Base.FDialog

#Region " 内部変数宣言 "
    ''' <summary>
    ''' Separator used by cutDuplicat to glue one record's values into a single sortable string; the
    ''' Split at 571 uses the same character code 1.
    ''' </summary>
    Private Const vbSoh As String = ChrW(1)
    ''' <summary>
    ''' Shared wizard state: the request, application settings, loaded file data and saved
    ''' per-dialog settings are all read and written through this object.
    ''' </summary>
    Private myFileImportData As FileImportLibEmPPh10.Data.CFileImportData
    ''' <summary>
    ''' Set after the first Activated event so mySetting runs only once, even though Activated fires
    ''' each time the form regains focus.
    ''' </summary>
    Private myActivate As Boolean

    ''' <summary>
    ''' Number of ItemSetting slots counted by setGUI, including the password slot;
    ''' btnNext_Acs_Click subtracts one more when the password is not used.
    ''' </summary>
    Private myItemSettingCount As Integer

#End Region

#Region " 初期処理 "
    ''' <summary>
    ''' Keeps the shared import data before myInit, because myInit reads the form count, page limit
    ''' and help path from it.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As FileImportLibEmPPh10.Data.CFileImportData)

        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData

        ' キャンセルボタンのNameを変更するとエラーダイアログが表示されるので
        '   ウィンドウタイトル設定時にリソースより読みこみ(Start)
        myInit()

    End Sub

    ''' <summary>
    ''' Sets the texts that do not depend on saved input; only the delimiter label is flagged as
    ''' required, every other label and radio text is flagged as optional.
    ''' </summary>
    Private Sub myInit()

        ' リソース文字列をGUIに設定
        myFormResourceSetting(Me.ToolTip1)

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

        ' The title shows this page's number over the maximum, e.g. two forms already shown and
        ' FormMaxPage 5 give "3/5".
        Me.Text = String.Format(myGetResource(47), myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)

        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        ' Back is offered only when earlier wizard forms exist, so the first page cannot step
        ' back.
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub


#End Region

#Region " 画面表示前設定処理 "
    ''' <summary>
    ''' Must run after the form is shown (see the Activated handler); the wait cursor covers the
    ''' layout and data loading.
    ''' </summary>
    Private Sub mySetting()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' setGUI runs before setGUIData so the saved texts overwrite the default selections that
        ' setGUI gives each combo box.
        setGUI()

        setGUIData(True)

        txtDelimiter.SelectAll()

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    '''   GUI設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setGUI()

        ' Only TRACK and USER change the layout here; any other import kind keeps the designer
        ' layout and its combo lists unchanged.
        With myFileImportData

            Select Case .Request.ImportItem
                Case Fixed.EImportItem.TRACK
                    grpItemSetting.Text = myGetResource(1)

                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    ' TRACK reuses the first row for the track name: the track label takes the
                    ' position of the hidden abbreviation label and the second combo box is
                    ' hidden.
                    lblTrackName_Acs.Width = 280

                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False
                    updateDisplay_Track_1(cmbItem011)
                    Me.ToolTip1.SetToolTip(cmbItem011, myGetResource(42))

                    cmbItem012.Visible = False

                    ' Panel311 is reduced to one row here, and the hidden Panel313 and Panel314
                    ' together with those 30 pixels are taken off both the group box and Panel31
                    ' so the two stay the same size.
                    Panel311.Height = 30

                    updateDisplay_Track_1(cmbPassWord)

                    ' In TRACK mode a typed password is limited to 8 characters.
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98

                    Panel313.Visible = False
                    Panel314.Visible = False
                    grpItemSetting.Height -= Panel313.Height
                    grpItemSetting.Height -= Panel314.Height
                    grpItemSetting.Height -= 30
                    Panel31.Height -= Panel313.Height
                    Panel31.Height -= Panel314.Height
                    Panel31.Height -= 30

                    ' Two slots: track name and password; the password slot is dropped in
                    ' btnNext_Acs_Click when the password box is unchecked.
                    myItemSettingCount = 2


                Case Fixed.EImportItem.USER
                    grpItemSetting.Text = myGetResource(1)

                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 280

                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False

                    ' The first combo box defaults to FirstName (index 1) and the second to
                    ' LastName (index 2); index 0 is a blank entry, so either part can be left
                    ' out.
                    updateDisplay_Name(cmbItem011, 1)
                    Me.ToolTip1.SetToolTip(cmbItem011, myGetResource(43))

                    updateDisplay_Name(cmbItem012, 2)
                    Me.ToolTip1.SetToolTip(cmbItem012, myGetResource(44))

                    ' One slot for the name, since the first and last name columns are later
                    ' joined into a single value.
                    myItemSettingCount += 1

                    ' The password slot and Panel312 exist only when authentication is not
                    ' server-based; otherwise the panel is hidden and its height removed so
                    ' chkData skips it.
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        updateDisplay_Name(cmbPassWord)
                        cmbPassWord.MaxLength = 64

                        myItemSettingCount += 1
                        lblPasswordTextBox.Visible = False
                    Else
                        ' Hiding the panel also matters for chkData, which validates only visible
                        ' panels.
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
                    Me.ToolTip1.SetToolTip(cmbItem03, myGetResource(45))

                    Panel313.Visible = False

                    ' The track column is offered only when the request asks for track data with
                    ' the user; otherwise Panel314 is hidden and removed from the height.
                    If .Request.UserRequestItems.TrackOnWith Then
                        updateDisplay_Track_1(cmbItem04)
                        Me.ToolTip1.SetToolTip(cmbItem04, myGetResource(46))
                        myItemSettingCount += 1
                    Else
                        Panel314.Visible = False
                        grpItemSetting.Height -= Panel314.Height
                        Panel31.Height -= Panel314.Height
                    End If

            End Select

        End With

    End Sub

    ''' <summary>
    '''   GUIとデータの受渡し
    ''' </summary>
    ''' <param name="blnToGUI">データをGUIへ渡す場合True、GUIからデータへ渡す場合False</param>
    ''' <remarks></remarks>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        ' Copies the same ten values in both directions, so a field added on one side must be
        ' added on the other to survive Back and reopen.
        With myFileImportData.SettingData.StructuredTextSetting

            If blnToGUI Then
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
                ' Marks the saved settings as edited whenever the screen values are written back.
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

#Region " イベント "

    ''' <summary>
    ''' Runs validation, extraction and post-processing in order; any failure shows a warning,
    ''' focuses the delimiter and leaves the dialog open without saving the inputs.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click

        Dim intCount As Integer
        Dim intRow As Integer
        Dim intColumn As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If Not chkData() Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Return
        End If

        Dim objSearchItemDataCollection As New FileImportLibEmPPh10.Utility.SearchItem.CSearchItemDataCollection

        Dim objStructuredText As New FileImportLibEmPPh10.Utility.StructuredText

        With myFileImportData

            '----------------------------------------
            '設定用リスト作成
            '----------------------------------------
            Select Case .Request.ImportItem
                Case Fixed.EImportItem.ABBR
                    ' ReDim takes an upper bound, so a count of n gives n slots.
                    ReDim .SettingData.ItemSetting(myItemSettingCount - 1)

                Case Fixed.EImportItem.TRACK
                    If chkPassword_Acs.Checked Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Else
                        ' Without a password only the track-name slot is kept, e.g. count 2 gives
                        ' ReDim(0), one element.
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    End If

                Case Fixed.EImportItem.USER
                    ' Example: password-based authentication with track on gives a count of 3;
                    ' with the password box unchecked ReDim(1) keeps name and track, otherwise
                    ' ReDim(2) keeps name, password and track.
                    If .Request.UserRequestItems.AuthTypeServer = False And chkPassword_Acs.Checked = False Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    End If

            End Select

            '----------------------------------------
            '取込み設定
            '----------------------------------------
            Select Case .Request.ImportItem
                Case Fixed.EImportItem.ABBR
                    .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(MyBase.myGetResource(12), FFixed.EItems.ABBR_NAME, 0)

                    Select Case .SettingData.AbbrSendModeSelected
                        Case Constant.FFixed.EAbbrSendMode.EMAIL
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(13), FFixed.EItems.ABBR_EMAIL, 1)

                        Case Constant.FFixed.EAbbrSendMode.FAX
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(14), FFixed.EItems.ABBR_FAX, 1)

                        Case Constant.FFixed.EAbbrSendMode.IFAX
                            .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(15), FFixed.EItems.ABBR_IFAX, 1)

                    End Select

                Case Fixed.EImportItem.TRACK
                    .SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting(MyBase.myGetResource(16), FFixed.EItems.TRACK_NAME, 0)

                    If chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting(myGetResource(17), FFixed.EItems.TRACK_PASSWORD, 1)
                    End If

                Case Fixed.EImportItem.USER
                    ' intCount places each slot right after the previous one, so the password and
                    ' track positions shift with the options that are switched on.
                    .SettingData.ItemSetting(intCount) = New Data.Info.Parameter.CItemSetting(myGetResource(18), FFixed.EItems.USER_NAME, intCount)
                    intCount += 1

                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        If chkPassword_Acs.Checked Then
                            .SettingData.ItemSetting(intCount) = New Data.Info.Parameter.CItemSetting(myGetResource(19), FFixed.EItems.USER_PASSWORD, intCount)
                            intCount += 1
                        End If
                    End If

                    If .Request.UserRequestItems.TrackOnWith Then
                        .SettingData.ItemSetting(intCount) = New Data.Info.Parameter.CItemSetting(myGetResource(21), FFixed.EItems.USER_TRACK, intCount)
                        intCount += 1
                    End If

            End Select

        End With

        '----------------------------------------
        '取込み対象の表示名称収集
        '----------------------------------------
        With objSearchItemDataCollection
            ' The order of names added here decides the order of item rows in CsvData; joinName
            ' and the password fill below depend on the names being rows 0 and 1 and on the
            ' password following them.
            Select Case myFileImportData.Request.ImportItem
                Case Fixed.EImportItem.ABBR
                    .AddItemName(getComboBoxValue(cmbItem011), True)
                    .AddItemName(getComboBoxValue(cmbItem012), True)
                    .AddItemName(getComboBoxValue(cmbItem03), False)

                Case Fixed.EImportItem.TRACK
                    .AddItemName(getComboBoxValue(cmbItem011), False)
                    If chkPassword_Acs.Checked Then
                        .AddItemName(getComboBoxValuePassword(), True)
                    End If

                Case Fixed.EImportItem.USER
                    .AddItemName(getComboBoxValue(cmbItem011), True)
                    .AddItemName(getComboBoxValue(cmbItem012), True)
                    If Not myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                        If chkPassword_Acs.Checked Then
                            .AddItemName(getComboBoxValuePassword(), True)
                        End If
                    End If
                    .AddItemName(getComboBoxValue(cmbItem03), True)
                    If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                        .AddItemName(getComboBoxValue(cmbItem04), True)
                    End If

            End Select
        End With

        '----------------------------------------
        '区切り文字コード設定
        '----------------------------------------
        objStructuredText.Delimiter = CInt(txtDelimiter.Text)

        '----------------------------------------
        'ファイルデータより必要項目を抜く
        '---------------------------------------
        Select Case objStructuredText.ToArray(myFileImportData.SettingData.FileData.LineData, objSearchItemDataCollection, myFileImportData.SettingData.FileData.CsvData)
            ' ToArray reports a data read failure with 1 and a delimiter failure with 9; any other
            ' value is treated as success.
            Case 1
                'ファイルより取込みデータ読込みエラー
                Cursor.Current = System.Windows.Forms.Cursors.Default
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(25))

            Case 9
                '区切り文字取得エラー
                Cursor.Current = System.Windows.Forms.Cursors.Default
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(26))

            Case Else

                ' Every kind except TRACK has its first two item rows merged into one by joinName.
                If Not myFileImportData.Request.ImportItem = Fixed.EImportItem.TRACK Then
                    myFileImportData.SettingData.FileData.CsvData = joinName(myFileImportData.SettingData.FileData.CsvData)
                End If

                If myFileImportData.Request.ImportItem = Fixed.EImportItem.USER Then
                    ' CsvData is indexed (item, record); this scans the records for the first
                    ' non-empty joined name, and Exit For leaves intRow on that record.
                    For intRow = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                        If Not myFileImportData.SettingData.FileData.CsvData(0, intRow) = "" Then
                            Exit For
                        End If
                    Next

                    ' intRow only passes the upper bound when the loop ran to the end, meaning
                    ' every record has an empty name.
                    If intRow > myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1) Then
                        'ファイルより取込みデータ読込みエラー
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        txtDelimiter.Focus()
                        MessageUtl.Warning(Me, myGetResource(25))
                        Return
                    End If
                End If

                ' Duplicate removal runs for every kind except ABBR; it also sorts the records, so
                ' their original file order is lost.
                If Not myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
                    If Not cutDuplicat() Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        txtDelimiter.Focus()
                        MessageUtl.Warning(Me, myGetResource(26))
                        Return
                    End If
                End If

                ' VB gives And precedence over Or, so this reads (TRACK, or USER without server
                ' authentication) and a password typed in the text box.
                If (myFileImportData.Request.ImportItem = Fixed.EImportItem.TRACK Or _
                    myFileImportData.Request.ImportItem = Fixed.EImportItem.USER And _
                    Not myFileImportData.Request.UserRequestItems.AuthTypeServer) And _
                    (chkPassword_Acs.Checked And rdoPasswordTextBox_Acs.Checked) Then

                    ' Each record's password item (row 1 after the name join) is overwritten with
                    ' the single typed password; intColumn walks records, not columns.
                    For intColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                        myFileImportData.SettingData.FileData.CsvData(1, intColumn) = txtPassWord.Text
                    Next

                End If

                '画面入力値の保存
                setGUIData(False)

                ' The window position is stored so the next wizard form can open at the same
                ' place.
                myFileImportData.AppSetting.Point = Me.Location

                ' Setting DialogResult closes the modal dialog, and the Closing handler lets Yes
                ' through without a prompt.
                DialogResult = Windows.Forms.DialogResult.Yes

        End Select

    End Sub

    ''' <summary>
    '''   データチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function chkData() As Boolean

        Dim enmErrorCode As Constant.FFixed.EChkErrorCode

        ' The delimiter must be numeric within the text box length and then lie between 1 and 127,
        ' the 7-bit ASCII code range.
        If CheckUtl.chkNumeric(txtDelimiter.Text, True, txtDelimiter.MaxLength, enmErrorCode) Then

            If CInt(txtDelimiter.Text) < 1 Or CInt(txtDelimiter.Text) > 127 Then
                txtDelimiter.Focus()
                MessageUtl.Warning(Me, myGetResource(36))
                Return False
            End If
        Else
            chkDataError(txtDelimiter, enmErrorCode)
            Return False
        End If

        ' Only visible panels are checked, so the layout chosen in setGUI decides which inputs are
        ' validated.
        If Panel311.Visible Then
            If Not CheckUtl.chkString(cmbItem011.Text, False, cmbItem011.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem011, enmErrorCode)
                Return False
            End If

            If Not CheckUtl.chkString(cmbItem012.Text, False, cmbItem012.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem012, enmErrorCode)
                Return False
            End If
        End If

        If Panel312.Visible Then
            If chkPassword_Acs.Checked Then
                ' Only the password input enabled by the radio buttons is checked;
                ' chkPassword_CheckedChanged keeps those Enabled states in step with the choice.
                If cmbPassWord.Enabled Then
                    If Not CheckUtl.chkString(cmbPassWord.Text, False, cmbPassWord.MaxLength, True, False, False, enmErrorCode) Then
                        chkDataError(cmbPassWord, enmErrorCode)
                        Return False
                    End If
                End If

                If txtPassWord.Enabled Then
                    If Not CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmErrorCode) Then
                        chkDataError(txtPassWord, enmErrorCode)
                        Return False
                    End If
                    ' A typed password must also pass the password character rule, on top of the
                    ' length and string checks.
                    If Not CheckUtl.chkPassword(txtPassWord.Text, enmErrorCode) Then
                        chkDataError(txtPassWord, enmErrorCode)
                        Return False
                    End If
                End If
            End If
        End If

        If Panel313.Visible Then
            If Not CheckUtl.chkString(cmbItem03.Text, False, cmbItem03.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem03, enmErrorCode)
                Return False
            End If
        End If

        If Panel314.Visible Then
            If Not CheckUtl.chkString(cmbItem04.Text, False, cmbItem04.MaxLength, True, False, False, enmErrorCode) Then
                chkDataError(cmbItem04, enmErrorCode)
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    '''   データ入力チェックエラー
    ''' </summary>
    ''' <param name="objControl">コントロールオブジェクト</param>
    ''' <param name="enmChkErrorCode">データチェックエラーコード</param>
    ''' <remarks></remarks>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As Constant.FFixed.EChkErrorCode)

        ' Focus moves to the failing control first so the user lands on it after closing the
        ' warning; codes without a case below get no message.
        objControl.Focus()

        Select Case enmChkErrorCode
            Case Constant.FFixed.EChkErrorCode.NECESSARY
                MessageUtl.Warning(Me, MyBase.myGetResource(30))

            Case Constant.FFixed.EChkErrorCode.MAX_LENGTH
                MessageUtl.Warning(Me, MyBase.myGetResource(31))

            Case Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM, Constant.FFixed.EChkErrorCode.ASCII
                MessageUtl.Warning(Me, MyBase.myGetResource(32))

            Case Constant.FFixed.EChkErrorCode.YEN_ZERO
                MessageUtl.Warning(Me, MyBase.myGetResource(33))

            Case Constant.FFixed.EChkErrorCode.PROHIBITION
                ' The prohibition message is followed by a blank line and the literal list of
                ' prohibited characters.
                MessageUtl.Warning(Me, MyBase.myGetResource(34) & vbCrLf & vbCrLf & "<SPC> "" +")

            Case Constant.FFixed.EChkErrorCode.NUMERIC
                MessageUtl.Warning(Me, MyBase.myGetResource(35))

        End Select

    End Sub

    ''' <summary>
    ''' Returns a copy with one fewer item row: rows 0 and 1 become one value and later rows move up
    ''' by one. Needs at least two item rows.
    ''' </summary>
    Private Function joinName(ByVal strArray As String(,)) As String(,)

        Dim selectArray(,) As String = New String(strArray.GetUpperBound(0) - 1, strArray.GetUpperBound(1)) {}

        Dim intRow As Integer
        Dim intColumn As Integer

        For intRow = 0 To strArray.GetUpperBound(1)

            ' Example: "A" and "B" give "A B"; "A" and "" give "A"; both empty give "".
            If Not strArray(0, intRow) = "" And Not strArray(1, intRow) = "" Then
                selectArray(0, intRow) = strArray(0, intRow) & " " & strArray(1, intRow)
            Else
                selectArray(0, intRow) = strArray(0, intRow) & strArray(1, intRow)
            End If

            ' Item row n of the input becomes row n - 1 of the result, so record positions are
            ' unchanged.
            For intColumn = 2 To strArray.GetUpperBound(0)
                selectArray(intColumn - 1, intRow) = strArray(intColumn, intRow)
            Next
        Next

        joinName = selectArray

    End Function

    ''' <summary>
    ''' Replaces CsvData with its distinct records, sorted by their joined text, and returns False
    ''' on any exception so the caller can show the delimiter warning.
    ''' </summary>
    Private Function cutDuplicat() As Boolean
        Dim csvData() As String
        Dim csvDataArray(,) As String
        Dim csvDataRows() As String

        Try
            With myFileImportData.SettingData.FileData

                ReDim csvData(.CsvData.GetUpperBound(1))
                ReDim csvDataArray(.CsvData.GetUpperBound(0), 0)
                Dim beforVal As String = ""
                ' Each record's items are joined with the separator, e.g. items "A","1" become
                ' "A", character 1, "1", so whole records can be compared as single strings.
                For i As Integer = 0 To .CsvData.GetUpperBound(1)
                    csvData(i) = .CsvData(0, i)
                    For j As Integer = 1 To .CsvData.GetUpperBound(0)
                        csvData(i) += vbSoh & .CsvData(j, i)
                    Next
                Next
                ' Sorting puts equal records next to each other, so comparing each with the
                ' previous one is enough to drop every repeat.
                Array.Sort(csvData)

                For i As Integer = 0 To .CsvData.GetUpperBound(1)
                    ' beforVal starts empty, so an all-empty first record is treated as already
                    ' seen and skipped.
                    If Not beforVal = csvData(i) Then
                        beforVal = csvData(i)

                        ' Splitting restores the item values in their original row order.
                        csvDataRows = csvData(i).Split(Chr(1))

                        For l As Integer = 0 To csvDataRows.GetUpperBound(0)
                            csvDataArray(l, csvDataArray.GetUpperBound(1)) = csvDataRows(l)
                        Next
                        ' ReDim Preserve can only resize the last dimension, so the record
                        ' dimension is the one grown; this always leaves one unused record slot at
                        ' the end.
                        ReDim Preserve csvDataArray(.CsvData.GetUpperBound(0), csvDataArray.GetUpperBound(1) + 1)
                    End If
                Next
                ' Drops the trailing unused slot added after the last copied record.
                ReDim Preserve csvDataArray(.CsvData.GetUpperBound(0), csvDataArray.GetUpperBound(1) - 1)
                .CsvData = csvDataArray
            End With


            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    '''   コンボボックスに表示されている(入力されている)パスワード取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValuePassword() As String

        ' Returns an empty name when the password is unchecked or typed in the text box; the typed
        ' value is written into the data later instead.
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
    '''   コンボボックスに表示されている(入力されている)値取得
    ''' </summary>
    ''' <param name="objComboBox">コンボボックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String

        ' Text is used rather than the selected item, so typed column names that are not in the
        ' list are accepted.
        Return objComboBox.Text

    End Function

    ''' <summary>
    ''' Going back discards this dialog's saved item list and structured-text inputs, so returning
    ''' here starts from a new, empty setting.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.SettingData.StructuredTextSetting = Nothing
        myFileImportData.SettingData.StructuredTextSetting = New Data.Info.Parameter.CStructuredTextSetting
        myFileImportData.AppSetting.Point = Me.Location
        DialogResult = System.Windows.Forms.DialogResult.No

    End Sub

    ''' <summary>
    ''' Only closes the form; the confirmation happens in the Closing handler.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    '''  Me_Closing --スーパークラスで実装されてるものと内容は同じ
    '''   フォームクローズ時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FStructuredTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Next and Back set Yes or No before closing; any other close, such as Cancel or the
        ' window's close box, asks for confirmation.
        If Not (DialogResult = Windows.Forms.DialogResult.Yes Or DialogResult = Windows.Forms.DialogResult.No) Then

            ' Confirming ends the wizard with DialogResult Cancel; declining keeps the form open
            ' and brings it back to the front.
            If Utility.MessageUtl.Question(Me, myGetResource(29)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    '''   表示名称更新(名前)
    ''' </summary>
    ''' <param name="objComboBox">更新対象のコントロールオブジェクト</param>
    ''' <param name="intSelectIndex">選択インデックス</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox, ByVal intSelectIndex As Integer)
        ' List with a blank first entry, so intSelectIndex 1 picks FirstName and 2 picks LastName.
        With objComboBox
            .Items.Clear()
            .Items.Add("")
            .Items.Add("FirstName")
            .Items.Add("LastName")

            .SelectedIndex = intSelectIndex
        End With
    End Sub

    ''' <summary>
    '''   表示名称更新(名前)
    ''' </summary>
    ''' <param name="objComboBox">更新対象のコントロールオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox)
        ' No blank entry here, so index 0 selects FirstName; setGUI uses this for the password
        ' combo box.
        With objComboBox
            .Items.Clear()
            .Items.Add("FirstName")
            .Items.Add("LastName")

            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    '''   表示名称更新(トラック)
    ''' </summary>
    ''' <param name="objComboBox">更新対象のコントロールオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)

        ' Index 0 makes OU the default choice.
        With objComboBox
            .Items.Clear()
            .Items.Add("OU")
            .Items.Add("Department")

            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    '''   表示名称更新(トラック)
    ''' </summary>
    ''' <param name="objComboBox">更新対象のコントロールオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)

        ' Single-entry list, so Department is both the only option and the default.
        With objComboBox
            .Items.Clear()
            .Items.Add("Department")

            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    '''   表示名称更新(FAX)
    ''' </summary>
    ''' <param name="objComboBox">更新対象のコントロールオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)

        ' Index 0 makes OfficeFAXPhoneNumber the default choice.
        With objComboBox
            .Items.Clear()
            .Items.Add("OfficeFAXPhoneNumber")
            .Items.Add("HomeFAXPhoneNumber")

            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    '''   表示名称更新(email)
    ''' </summary>
    ''' <param name="objComboBox">更新対象のコントロールオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)

        ' Index 0 makes InternetAddress the default choice.
        With objComboBox
            .Items.Clear()
            .Items.Add("InternetAddress")
            .Items.Add("MailAddress")

            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    ''' Shared by the check box and both radio buttons so the enabled inputs always match: with the
    ''' password unchecked everything is disabled, otherwise only the input whose radio is selected
    ''' is enabled.
    ''' </summary>
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoPasswordComboBox_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged, chkPassword_Acs.CheckedChanged

        If chkPassword_Acs.Checked Then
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

    ''' <summary>
    ''' Setup is deferred to the first activation and guarded by myActivate so later activations do
    ''' not reset the user's input.
    ''' </summary>
    Private Sub FStructuredTextItemSetting_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated

        If Not myActivate Then
            mySetting()
            myActivate = True
        End If

    End Sub

    ''' <summary>
    ''' Each GotFocus handler selects all text so typing replaces the whole value.
    ''' </summary>
    Private Sub txtDelimiter_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtDelimiter.GotFocus
        txtDelimiter.SelectAll()
    End Sub

    Private Sub cmbItem011_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItem011.GotFocus
        cmbItem011.SelectAll()
    End Sub

    Private Sub cmbItem012_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItem012.GotFocus
        cmbItem012.SelectAll()
    End Sub

    Private Sub cmbPassWord_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPassWord.GotFocus
        cmbPassWord.SelectAll()
    End Sub

    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassWord.GotFocus
        txtPassWord.SelectAll()
    End Sub

    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItem03.GotFocus
        cmbItem03.SelectAll()
    End Sub

    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItem04.GotFocus
        cmbItem04.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens the help file set in myInit at the keyword registered for this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub


#End Region

End Class
End Namespace
