' Presents one page of an LDIF import wizard. On it the user maps LDIF attribute names to the
' columns of the current import mode (abbreviation, track or user), picks a password source and a
' code page, and moves on. On first activation setGUI shows only the rows the mode needs and
' counts them in myItemSettingCount, then setGUIData restores earlier choices. Next validates with
' chkData, sizes and fills SettingData.ItemSetting, and builds a CSearchItemDataCollection in the
' same column order for Ldif.ToArray, which fills CsvData; duplicates are then removed and a typed
' password may be written into every row. Back and Cancel leave through DialogResult, which the
' Closing handler inspects.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant.FFixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant.Fixed

Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data

Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility.SearchItem
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility.MessageUtl

Imports System.ComponentModel

Namespace GUI.Ldf
''' <summary>
''' Each use of this form changes the shared CFileImportData in place and reports its outcome
''' through DialogResult: Yes after Next, No after Back, Cancel after a confirmed close.
''' </summary>
Friend Class FLdifItemSetting
    Inherits DRADEVIO.bt.psa.v2.Library.FileImportLibV23.GUI.Base.FDialog

#Region "Variables Declaration"
    ''' <summary>
    ''' Wizard state shared with the other pages; this form reads the request and writes
    ''' ItemSetting, LdfSetting and FileData.CsvData into it.
    ''' </summary>
    Private myFileImportData As CFileImportData
    ''' <summary>
    ''' Set on the first Activated event so mySetting runs once; Activated fires again whenever
    ''' focus returns, for example after a message box, and a second setGUI would shrink the panels
    ''' a second time.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' Number of mapped columns the layout offers, before the password checkbox is taken into
    ''' account; btnNext sizes ItemSetting from it. ABBR and TRACK set it to 2, USER counts up from
    ''' the initial 0 to between 2 and 4.
    ''' </summary>
    Private myItemSettingCount As Integer
#End Region 'Variables Declaration  

#Region "Windows フォーム デザイナーで生成されたコード "

    ''' <summary>
    ''' Only stores the data and prepares the static texts; the mode-dependent layout waits for the
    ''' first Activated event.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As CFileImportData)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' myInit reads myFileImportData, so it must be assigned first.
        myFileImportData = objFileImportData
        myInit()
    End Sub

#End Region 'Windows フォーム デザイナーで生成されたコード 

#Region "myInit"
    Private Sub myInit()

        '/// Tool Tip
        myFormResourceSetting(ToolTip1)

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

        ' The title shows the page position: with 2 earlier pages in Forms and FormMaxPage 5,
        ' resource 44 is formatted with "3/5".
        Me.Text = String.Format(myGetResource(44), (myFileImportData.Forms.Count + 1) & "/" & myFileImportData.AppSetting.FormMaxPage)

        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
        ' Back is only possible when an earlier page exists in Forms.
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0
    End Sub
#End Region 'myInit

#Region "mySetting"
    Private Sub mySetting()
        ' The layout must be built before setGUIData(True), because the updateDisplay helpers
        ' reset each combo to its first list item and the saved texts must then overwrite that
        ' default.
        Cursor.Current = Cursors.WaitCursor

        setGUI()
        setGUIData(True)
        ' Leaves the first mapping combo with its text selected, so typing replaces it.
        cmbItem01.SelectAll()
        Cursor.Current = Cursors.Default
    End Sub
#End Region 'mySetting

#Region "setGUI"
    ''' <summary>
    ''' Shows only the rows the current import mode uses, fills their combos with candidate LDIF
    ''' attribute names, and counts the mapped columns in myItemSettingCount. Each hidden row's
    ''' height is taken off Panel31, grpItemSetting and Panel3 so the group and the dialog close up.
    ''' </summary>
    Private Sub setGUI()

        With myFileImportData
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    '/// ComboBox Set 
                    updateDisplay_Name(cmbItem01)
                    Me.ToolTip1.SetToolTip(cmbItem01, myGetResource(43))

                    ' The abbreviation name label takes the full label width; the track and user
                    ' name labels are hidden.
                    lblAbbrName_Acs.Width = 286

                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    ' The second mapped column depends on the chosen send mode; the fax and I-fax
                    ' labels are moved onto the email label's position so one label fills that
                    ' slot.
                    Select Case .SettingData.AbbrSendModeSelected
                        Case EAbbrSendMode.EMAIL
                            grpItemSetting.Text = myGetResource(2)
                            lblAbbrEmail_Acs.Width = 286
                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            updateDisplay_Email(cmbItem03)
                            Me.ToolTip1.SetToolTip(cmbItem03, myGetResource(36))
                        Case EAbbrSendMode.FAX
                            grpItemSetting.Text = myGetResource(3)
                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            updateDisplay_Fax(cmbItem03)
                            Me.ToolTip1.SetToolTip(cmbItem03, myGetResource(37))
                        Case EAbbrSendMode.IFAX
                            grpItemSetting.Text = myGetResource(4)
                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            ' I-fax mode offers the same attribute list as email mode.
                            updateDisplay_Email(cmbItem03)

                            Me.ToolTip1.SetToolTip(cmbItem03, myGetResource(38))
                    End Select

                    'パスワードの設定
                    Panel312.Visible = False
                    Panel314.Visible = False

                    ' Abbreviation import uses no password row and no fourth column; Panel312 and
                    ' Panel314 are hidden and their heights taken off each enclosing container.
                    Panel31.Height -= Panel312.Height
                    Panel31.Height -= Panel314.Height
                    grpItemSetting.Height -= Panel312.Height
                    grpItemSetting.Height -= Panel314.Height
                    Panel3.Height -= Panel312.Height
                    Panel3.Height -= Panel314.Height

                    ' Name plus address.
                    myItemSettingCount = 2

                Case EImportItem.TRACK
                    grpItemSetting.Text = myGetResource(1)

                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = 286

                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    '/// ComboBox Set
                    updateDisplay_Track_1(cmbItem01)
                    Me.ToolTip1.SetToolTip(cmbItem01, myGetResource(39))
                    ' The password combo offers the same attribute names as the track name.
                    updateDisplay_Track_1(cmbPassword)

                    ' Track passwords typed into the text box are limited to 8 characters.
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98

                    ' Track import uses the name and password rows only, so the third and fourth
                    ' rows are removed.
                    Panel313.Visible = False
                    Panel314.Visible = False

                    Panel31.Height -= Panel313.Height
                    Panel31.Height -= Panel314.Height
                    grpItemSetting.Height -= Panel313.Height
                    grpItemSetting.Height -= Panel314.Height
                    Panel3.Height -= Panel313.Height
                    Panel3.Height -= Panel314.Height

                    ' Track name plus password; btnNext drops one when the password checkbox is
                    ' off.
                    myItemSettingCount = 2

                Case EImportItem.USER
                    grpItemSetting.Text = myGetResource(1)

                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 286


                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False

                    updateDisplay_Name(cmbItem01)
                    Me.ToolTip1.SetToolTip(cmbItem01, myGetResource(40))
                    ' Counted from the field's initial 0: name, then password when not
                    ' server-authenticated, email, and track when TrackOnWith, giving 2 to 4.
                    myItemSettingCount += 1
                    ' With server authentication no password column is read, so the password row
                    ' is removed. Otherwise the password combo offers name attributes and accepts
                    ' up to 64 characters, and the text-box label is hidden.
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        updateDisplay_Name(cmbPassword)
                        cmbPassword.MaxLength = 64
                        myItemSettingCount += 1
                        lblPassWord.Visible = False
                    Else
                        Panel31.Height -= Panel312.Height
                        grpItemSetting.Height -= Panel312.Height
                        Panel3.Height -= Panel312.Height

                        Panel312.Visible = False
                    End If

                    lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                    lblUserEmail_Acs.Width = 286

                    lblAbbrEmail_Acs.Visible = False
                    lblAbbrFax_Acs.Visible = False
                    lblAbbrIFax_Acs.Visible = False

                    updateDisplay_Email(cmbItem03)
                    Me.ToolTip1.SetToolTip(cmbItem03, myGetResource(41))
                    myItemSettingCount += 1

                    ' The fourth column is only shown when the request asks for tracks with users.
                    If .Request.UserRequestItems.TrackOnWith Then
                        updateDisplay_Track_2(cmbItem04)
                        Me.ToolTip1.SetToolTip(cmbItem04, myGetResource(42))
                        myItemSettingCount += 1
                    Else
                        Panel31.Height -= Panel314.Height
                        grpItemSetting.Height -= Panel314.Height
                        Panel3.Height -= Panel314.Height

                        Panel314.Visible = False
                    End If
            End Select
        End With

    End Sub
#End Region 'setGUI

#Region "setGUIData"
    ''' <summary>
    ''' Copies the page's choices between the controls and SettingData.LdfSetting: True fills the
    ''' controls, False stores them and marks the setting as edited. Code page names go only to the
    ''' labels; the False branch stores the three radio states but neither names nor codes.
    ''' </summary>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)
        With myFileImportData.SettingData.LdfSetting
            If blnToGUI Then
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
#End Region 'setGUIData

#Region "btnNext_Acs_Click"
    ''' <summary>
    ''' Validates, defines the column layout in ItemSetting, converts the file with Ldif.ToArray,
    ''' removes duplicate rows, optionally applies a typed password, saves the page state and closes
    ''' with DialogResult.Yes. Any failure shows a warning, restores the cursor and keeps the page
    ''' open.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        If Not chkData() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim codepage As Integer
        Dim objSearchItemDataCollection As New CSearchItemDataCollection
        Dim objLdif As New Ldif
        With myFileImportData
            Dim intSetItem As Integer = 0
            Dim i As Integer

            '//Resource配列確定
            Select Case .Request.ImportItem
                ' ReDim takes the upper bound, so a myItemSettingCount of 2 gives 2 entries. An
                ' unchecked password in TRACK or client-auth USER removes one. Example: USER with
                ' client auth and tracks has a count of 4; with the password off the upper bound
                ' is 2, leaving three entries for name, email and track.
                Case EImportItem.ABBR
                    ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                Case EImportItem.TRACK
                    If chkPassword_Acs.Checked Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    End If

                Case EImportItem.USER
                    ' Under server authentication the count already excludes the password, so the
                    ' checkbox does not change the size.
                    If (Not .Request.UserRequestItems.AuthTypeServer) And (Not chkPassword_Acs.Checked) Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    End If

            End Select

            'SettingDataに設定
            'Resource配列に必要な項目を設定
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    ' Index 0 is always the name column; the third CItemSetting argument repeats
                    ' the array index.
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
                    .SettingData.ItemSetting(0) = New CItemSetting(myGetResource(16), EItems.TRACK_NAME, 0) '//部門名

                    If chkPassword_Acs.Checked Then '//Passwordチェック時
                        .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(17), EItems.TRACK_PASSWORD, 1) 'パスワード
                    End If

                Case EImportItem.USER

                    ' intSetItem advances only for columns actually added, so the indexes stay
                    ' contiguous and exactly fill the array sized above.
                    .SettingData.ItemSetting(intSetItem) = New CItemSetting(myGetResource(18), EItems.USER_NAME, intSetItem) 'ユーザー名
                    intSetItem += 1

                    If (Not .Request.UserRequestItems.AuthTypeServer) AndAlso chkPassword_Acs.Checked Then 'パスワード
                        .SettingData.ItemSetting(intSetItem) = New CItemSetting(myGetResource(19), EItems.USER_PASSWORD, intSetItem)
                        intSetItem += 1
                    End If

                    .SettingData.ItemSetting(intSetItem) = New CItemSetting(myGetResource(20), EItems.USER_EMAIL, intSetItem) 'メールアドレス
                    intSetItem += 1

                    If .Request.UserRequestItems.TrackOnWith Then '部門ID
                        .SettingData.ItemSetting(intSetItem) = New CItemSetting(myGetResource(21), EItems.USER_TRACK, intSetItem)
                        intSetItem += 1
                    End If

            End Select

            ' Search items are added in the same order as ItemSetting, so the nth search item and
            ' ItemSetting(n) describe the same column.
            With objSearchItemDataCollection
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .AddItemName(getComboBoxValue(cmbItem01), True)
                        .AddItemName(getComboBoxValue(cmbItem03), False)
                    Case EImportItem.TRACK
                        .AddItemName(getComboBoxValue(cmbItem01), False)     '部門名
                        If chkPassword_Acs.Checked Then '//Passwordチェック時
                            ' In text-box mode getComboBoxValuePassword returns an empty name, yet
                            ' the column is still added so the password keeps index 1.
                            .AddItemName(getComboBoxValuePassword(), True)   'パスワード 
                        End If
                    Case EImportItem.USER
                        .AddItemName(getComboBoxValue(cmbItem01), False)
                        'パスワードチェック時且つ認証タイプがサーバでない時に
                        If (Not myFileImportData.Request.UserRequestItems.AuthTypeServer) AndAlso _
                                 chkPassword_Acs.Checked Then
                            .AddItemName(getComboBoxValuePassword(), True)   'パスワード
                        End If
                        .AddItemName(getComboBoxValue(cmbItem03), True)
                        If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                            .AddItemName(getComboBoxValue(cmbItem04), True)  '部門ID
                        End If
                End Select
            End With

            ' 65001 is the UTF-8 code page; the default and manual choices use the codes held in
            ' LdfSetting. If no radio is checked, codepage stays 0.
            If rdoCodePageUtf8_Acs.Checked Then
                codepage = 65001
            ElseIf rdoCodePageDefault_Acs.Checked Then
                codepage = .SettingData.LdfSetting.CodePageDefaultCode
            ElseIf rdoCodePageManual_Acs.Checked Then
                codepage = .SettingData.LdfSetting.CodePageManualCode
            End If
        End With

        ' ToArray parses the file with the search items and the code page; afterwards CsvData is
        ' read with columns in the first dimension and rows in the second. A return of 1 shows
        ' resource 25 and 9 shows resource 26.
        Dim intCode As Integer = objLdif.ToArray(myFileImportData.SettingData.FileData.Data, myFileImportData.SettingData.FileData.LineData, objSearchItemDataCollection, codepage, myFileImportData.SettingData.FileData.CsvData)
        If intCode = 1 Then
            Cursor.Current = Cursors.Default
            MessageUtl.Warning(Me, myGetResource(25))
            Activate()
            Exit Sub

            '*SR09* duplicate name in the ldif file came to user attention.
        ElseIf intCode = 9 Then
            Cursor.Current = Cursors.Default
            MessageUtl.Warning(Me, myGetResource(26))
            Activate()
            Exit Sub

        ElseIf myFileImportData.Request.ImportItem <> EImportItem.ABBR AndAlso _
                        Not cutDuplicat() Then
            Cursor.Current = Cursors.Default
            MessageUtl.Warning(Me, myGetResource(26))
            Activate()
            Exit Sub
        End If

        ' And binds tighter than Or, so this reads: TRACK, or USER with client auth, together with
        ' a checked password in text-box mode. Every row then gets the typed password in column 1,
        ' which is the password's index in both cases.
        If (myFileImportData.Request.ImportItem = EImportItem.TRACK Or _
                    myFileImportData.Request.ImportItem = EImportItem.USER And _
                    Not myFileImportData.Request.UserRequestItems.AuthTypeServer) And _
                          chkPassword_Acs.Checked And rdoPasswordTextBox_Acs.Checked Then
            Dim i As Integer = 0
            For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                myFileImportData.SettingData.FileData.CsvData(1, i) = txtPassWord.Text()
            Next
        End If

        ' State is saved only after a successful import, so a failed Next leaves LdfSetting as it
        ' was.
        setGUIData(False)
        myFileImportData.AppSetting.Point = Me.Location
        ' Setting DialogResult closes the modal form; Closing sees Yes and does not ask.
        Me.DialogResult = DialogResult.Yes

    End Sub
#End Region 'btnNext_Acs_Click

#Region "chkData"
    ''' <summary>
    ''' Returns False after the first failed check, focusing the control and showing a warning. The
    ''' password text is only checked when its row is shown, the checkbox is on and the text box is
    ''' enabled, that is in text-box mode: first by chkString against the box's length limit, then
    ''' by chkPassword.
    ''' </summary>
    Private Function chkData() As Boolean

        If Panel312.Visible Then
            If chkPassword_Acs.Checked Then
                If txtPassWord.Enabled Then
                    Dim _EChkErrorCode As EChkErrorCode
                    If Not CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, _EChkErrorCode) Then
                        chkDataError(txtPassWord, _EChkErrorCode)
                        Return False
                    End If
                    If Not CheckUtl.chkPassword(txtPassWord.Text, _EChkErrorCode) Then
                        chkDataError(txtPassWord, _EChkErrorCode)
                        Return False
                    End If
                End If
            End If
        End If

        ' A manual code page needs a name in its label; the label is blank after the code page
        ' dialog was cancelled.
        If rdoCodePageManual_Acs.Checked = True AndAlso lblCodePageManual_No.Text = "" Then
            rdoCodePageManual_Acs.Focus()
            MessageUtl.Warning(Me, myGetResource(35))

            Return False
        End If

        Return True
    End Function
#End Region 'chkData

#Region "chkDataError"
    ''' <summary>
    ''' Maps each check error code to a numbered warning; codes not listed show nothing, though
    ''' focus still moves. The prohibition message appends a literal list of characters.
    ''' </summary>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As EChkErrorCode)
        objControl.Focus()
        Select Case enmChkErrorCode
            Case EChkErrorCode.NECESSARY
                MessageUtl.Warning(Me, myGetResource(30))
            Case EChkErrorCode.MAX_LENGTH
                MessageUtl.Warning(Me, myGetResource(31))
            Case EChkErrorCode.ALPHABET_OR_NUM, EChkErrorCode.ASCII
                MessageUtl.Warning(Me, myGetResource(32))
            Case EChkErrorCode.YEN_ZERO
                MessageUtl.Warning(Me, myGetResource(33))
            Case EChkErrorCode.PROHIBITION
                MessageUtl.Warning(Me, myGetResource(34) & vbCrLf & vbCrLf & "<SPC> "" +")
        End Select
    End Sub
#End Region 'chkDataError 

#Region "CutDuplicat"
    ''' <summary>
    ''' Removes duplicate rows from CsvData. Each row's cells are joined with ChrW(1) and the
    ''' strings sorted so equal rows sit together; each new string is then split back into a row.
    ''' Rows [a,x],[b,y],[a,x] become a\1x, a\1x, b\1y and then [a,x],[b,y], so rows leave in sorted
    ''' order, not file order. Any exception returns False.
    ''' </summary>
    Private Function cutDuplicat() As Boolean

        '*SR09* duplicate name in the ldif file came to user attention.
        Try

            Dim _StrOnekey As String
            Dim i As Integer
            Dim j As Integer
            Dim _CsvData(,) As String
            Dim _ArrayBinder() As String
            Dim _StrBinder() As String

            Dim objCFileData As CFileData = myFileImportData.SettingData.FileData

            ' One joined string per row; dimension 1 of CsvData is the row index.
            ReDim _ArrayBinder(objCFileData.CsvData.GetUpperBound(1))
            '=====================================================================
            'バインダー作成
            '=====================================================================

            ReDim _CsvData(objCFileData.CsvData.GetUpperBound(0), 0)
            ' _CsvData starts with one empty row; each kept row fills the last slot, and then a
            ' new empty slot is appended. _StrOnekey holds the last kept string for the adjacency
            ' comparison.
            _StrOnekey = ""
            For i = 0 To objCFileData.CsvData.GetUpperBound(1)   '行数
                _ArrayBinder(i) = objCFileData.CsvData(0, i)
                For j = 1 To objCFileData.CsvData.GetUpperBound(0) '列
                    _ArrayBinder(i) += ChrW(1) & objCFileData.CsvData(j, i)
                Next j
            Next i

            '=====================================================================
            'バインダーソート
            '=====================================================================

            Array.Sort(_ArrayBinder)

            '=====================================================================
            'バインダーを列に分解し、再構成
            '=====================================================================

            For i = 0 To objCFileData.CsvData.GetUpperBound(1)
                ' After sorting, equal strings are adjacent, so comparing with the previous kept
                ' string drops every repeat.
                If _StrOnekey <> _ArrayBinder(i) Then
                    _StrOnekey = _ArrayBinder(i)
                    _StrBinder = _ArrayBinder(i).Split(ChrW(1))
                    For j = 0 To _StrBinder.GetUpperBound(0)
                        _CsvData(j, _CsvData.GetUpperBound(1)) = _StrBinder(j)
                    Next j
                    ' ReDim Preserve can only grow the last dimension, which here is the rows.
                    ReDim Preserve _CsvData(objCFileData.CsvData.GetUpperBound(0), _CsvData.GetUpperBound(1) + 1)
                End If
            Next i

            '=====================================================================
            'バインダー格納
            '=====================================================================

            ReDim Preserve _CsvData(objCFileData.CsvData.GetUpperBound(0), _CsvData.GetUpperBound(1) - 1)
            ' The trailing empty slot was removed by the ReDim above; the de-duplicated array
            ' replaces CsvData in the shared data.
            objCFileData.CsvData = _CsvData

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region 'CutDuplicat

#Region "getComboBoxValuePassword"
    ''' <summary>
    ''' Empty unless the password checkbox is on and the combo source is chosen; in text-box mode
    ''' the typed password is written into the rows after conversion instead.
    ''' </summary>
    Private Function getComboBoxValuePassword() As String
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
#End Region 'getComboBoxValuePassword

#Region "getComboBoxValue"
    ''' <summary>
    ''' Uses Text, not the selected item, so a typed attribute name is accepted.
    ''' </summary>
    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String
        Return objComboBox.Text
    End Function
#End Region 'getComboBoxValue

#Region "btnBack_Acs_Click"
    ''' <summary>
    ''' Discards this page's column definitions and replaces LdfSetting with a new instance, so a
    ''' later visit starts from defaults; DialogResult.No closes the form.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.SettingData.LdfSetting = Nothing
        myFileImportData.SettingData.LdfSetting = New CLdfSetting
        myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
#End Region 'btnBack_Acs_Click

#Region "btnCancel_Click"
    ''' <summary>
    ''' Close raises Closing with a result that is neither Yes nor No, so the user is asked to
    ''' confirm.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region 'btnCancel_Click

#Region "FLdifItemSetting_Closing"
    ''' <summary>
    ''' Only closes that come from neither Next nor Back ask resource 29. A Yes answer lets the form
    ''' close with DialogResult.Cancel; otherwise the close is cancelled and the form reactivated.
    ''' </summary>
    Private Sub FLdifItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If (Me.DialogResult <> Windows.Forms.DialogResult.Yes) And _
           (Me.DialogResult <> Windows.Forms.DialogResult.No) Then

            If MessageUtl.Question(Me, myGetResource(29)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub
#End Region 'FLdifItemSetting_Closing

#Region "updateDisplay"

#Region "updateDisplay_Name"
    ''' <summary>
    ''' Candidate attribute names for name columns, also used for the user password combo; index 0
    ''' becomes the default text.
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
#End Region 'updateDisplay_Name

#Region "updateDisplay_Email"
    ''' <summary>
    ''' Candidate mail attribute names, used for email, I-fax and user email columns.
    ''' </summary>
    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("mail")
            .Items.Add("rfc822Mailbox")
            .SelectedIndex = 0
        End With
    End Sub
#End Region 'updateDisplay_Email 

#Region "updateDisplay_Fax"
    ''' <summary>
    ''' Fax mode has a single candidate attribute.
    ''' </summary>
    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("facsimiletelephoneNumber")
            .SelectedIndex = 0
        End With
    End Sub
#End Region 'updateDisplay_Fax 

#Region "updateDisplay_Trac"
    ''' <summary>
    ''' Track name and track password candidates; index 0 is the default.
    ''' </summary>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Same candidates for the user's track column.
    ''' </summary>
    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub
#End Region 'updateDisplay_Trac

#End Region 'updateDisplay

#Region "chkPassword_CheckedChanged"
    ''' <summary>
    ''' Shared by the checkbox and both radios. With the checkbox off every password control is
    ''' disabled; with it on, the combo is enabled only in combo mode, and the text box and its
    ''' label only otherwise.
    ''' </summary>
    Private Sub chkPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassword_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged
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
#End Region 'chkPassword_CheckedChanged

#Region "FLdifItemSetting_Activated"
    ''' <summary>
    ''' The layout runs here rather than in the constructor, after the form is shown; myActivate
    ''' limits it to the first activation.
    ''' </summary>
    Private Sub FLdifItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not myActivate Then
            mySetting()
            myActivate = True
        End If
    End Sub
#End Region 'FLdifItemSetting_Activated 

#Region "cmbItem01_GotFocus"
    ''' <summary>
    ''' Selecting all on focus lets a new attribute name replace the current one by typing.
    ''' </summary>
    Private Sub cmbItem01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem01.GotFocus
        cmbItem01.SelectAll()
    End Sub
#End Region 'cmbItem01_GotFocus

#Region "cmbPassword_GotFocus"
    Private Sub cmbPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassword.GotFocus
        cmbPassword.SelectAll()
    End Sub
#End Region 'cmbPassword_GotFocus

#Region "txtPassWord_GotFocus"
    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus
        txtPassWord.SelectAll()
    End Sub
#End Region 'txtPassWord_GotFocus

#Region "cmbItem03_GotFocus"
    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem03.GotFocus
        cmbItem03.SelectAll()
    End Sub
#End Region 'cmbItem03_GotFocus

#Region "cmbItem04_GotFocus"
    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem04.GotFocus
        cmbItem04.SelectAll()
    End Sub
#End Region 'cmbItem04_GotFocus

#Region "rdoCodePageDefault_Acs_CheckedChanged"
    ''' <summary>
    ''' The default code page label is enabled only while its radio is selected.
    ''' </summary>
    Private Sub rdoCodePageDefault_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageDefault_Acs.CheckedChanged
        lblCodePageDefault_No.Enabled = rdoCodePageDefault_Acs.Checked
    End Sub
#End Region 'rdoCodePageDefault_Acs_CheckedChanged

#Region "rdoCodePageManual_Acs_CheckedChanged"
    ''' <summary>
    ''' The manual code page label and its setting button follow the manual radio.
    ''' </summary>
    Private Sub rdoCodePageManual_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageManual_Acs.CheckedChanged
        lblCodePageManual_No.Enabled = rdoCodePageManual_Acs.Checked
        btnCodePageSetting_AcsD.Enabled = rdoCodePageManual_Acs.Checked
    End Sub
#End Region 'rdoCodePageManual_Acs_CheckedChanged

#Region "btnCodePageSetting_AcsD_Click"
    ''' <summary>
    ''' Opens the manual code page dialog on the shared data. On anything but OK the manual code and
    ''' name are cleared, which makes chkData reject the manual choice until a code page is picked.
    ''' </summary>
    Private Sub btnCodePageSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodePageSetting_AcsD.Click
        Dim fFCodePageManualSetting As New FCodePageManualSetting(myFileImportData)
        If fFCodePageManualSetting.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
            myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
        End If
        fFCodePageManualSetting.Dispose()
        lblCodePageManual_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
    End Sub
#End Region 'btnCodePageSetting_AcsD_Click

    ''' <summary>
    ''' Opens help from the path set in myInit, with this form's help keyword.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        'Show help file(s)
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
