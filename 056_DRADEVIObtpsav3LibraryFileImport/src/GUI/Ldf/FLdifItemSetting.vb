' Builds one page of a multi-page import wizard. On it the user maps attribute names in the loaded
' file to the fields being imported (ABBR, TRACK or USER), chooses how passwords are supplied and
' picks the file's code page. On first activation, setGUI lays out the page for the import kind
' and counts its fields, then setGUIData fills the controls from the saved LdfSetting. Next
' validates the input, builds ItemSetting and a matching search-name list in the same order, and
' hands them with the code page to Ldif.ToArray, which fills CsvData. The page reports its outcome
' through DialogResult: Yes moves forward, No goes back, and Cancel follows a confirmed close.
Imports System.ComponentModel
Imports System.Text
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.GUI
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Data.Info
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility.SearchItem

Namespace GUI.Ldf
''' <summary>
''' Shows as a modal dialog and reads and writes the shared CFileImportData object it is given. It
''' keeps nothing of its own beyond the three fields below.
''' </summary>
Friend Class FLdifItemSetting
    Inherits Base.FDialog

#Region "変数定義"
    ''' <summary>
    ''' The shared wizard state, passed in by the caller. This page reads Request and AppSetting,
    ''' and it rewrites SettingData.ItemSetting, LdfSetting and FileData.CsvData.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData
    ''' <summary>
    ''' Becomes True after the first Activated event, so the one-time layout and data load in
    ''' mySetting run only once.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' Counts the field rows setGUI leaves visible. Next uses it to size the ItemSetting array, so
    ''' it is only correct if setGUI has run exactly once.
    ''' </summary>
    Private myItemSettingCount As Integer
#End Region

#Region "コンストラクタ"

    Public Sub New(ByVal objFileImportData As Data.CFileImportData)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData
        ' Runs before the form is shown, so the title, help path and Back button are ready before
        ' the first Activated event does the data-dependent layout.
        myInit()

    End Sub

#End Region

#Region "初期設定"

    Private Sub myInit()

        ' Assigns the form's resource texts and tooltips through the base dialog before the labels
        ' below are read.
        myFormResourceSetting(ToolTip1)

        '必須項目設定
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

        '画面タイトル
        Me.Text = String.Format(myGetResource(44), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))

        'HELPパス設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        '戻るボタンのENABLE制御
        btnBack_Acs.Enabled = (myFileImportData.Forms.Count > 0)

    End Sub

    ''' <summary>
    ''' Loads the layout first and the data second. The setup helpers select item 0 in every combo,
    ''' and setGUIData then overwrites the Text with the saved values, so saved choices win over
    ''' defaults.
    ''' </summary>
    Private Sub mySetting()
        Cursor.Current = Cursors.WaitCursor
        setGUI()
        setGUIData(True)
        ' Leaves the first field's text selected, so typing replaces it at once.
        cmbItem01.SelectAll()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "GUI設定&データ設定"

    ''' <summary>
    ''' Shapes the page for Request.ImportItem. It fills each visible combo with candidate names,
    ''' moves the relevant label into the shared slot, hides the unused labels, and hides the unused
    ''' panels. It also shrinks Panel31, grpItemSetting and Panel3 by each hidden panel's height, so
    ''' the form closes up around the remaining rows. These height reductions and the += counting
    ''' for USER are not idempotent, so this must run only once per form instance.
    ''' </summary>
    Private Sub setGUI()

        With myFileImportData

            Select Case .Request.ImportItem

                Case Fixed.EImportItem.ABBR

                    '表示項目設定
                    updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(43))

                    ' The label that remains takes the full 286-pixel width once the labels beside
                    ' it are hidden.
                    lblAbbrName_Acs.Width = 286

                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    ' The second ABBR field depends on the send mode, and each mode has its own
                    ' group title, label and tooltip. FAX and IFAX move their label into the
                    ' e-mail label's position.
                    Select Case .SettingData.AbbrSendModeSelected

                        Case FFixed.EAbbrSendMode.EMAIL

                            grpItemSetting.Text = myGetResource(2)

                            lblAbbrEmail_Acs.Width = 286

                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(36))

                        Case FFixed.EAbbrSendMode.FAX

                            grpItemSetting.Text = myGetResource(3)

                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 286

                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            updateDisplay_Fax(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(37))

                        Case FFixed.EAbbrSendMode.IFAX

                            grpItemSetting.Text = myGetResource(4)

                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 286

                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            ' IFAX offers the same e-mail attribute names as EMAIL. Only the
                            ' label, title and tooltip differ.
                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(38))

                    End Select

                    'フォームサイズの設定変更
                    Panel312.Visible = False
                    Panel314.Visible = False

                    Panel31.Height -= Panel312.Height
                    Panel31.Height -= Panel314.Height

                    grpItemSetting.Height -= Panel312.Height
                    grpItemSetting.Height -= Panel314.Height

                    Panel3.Height -= Panel312.Height
                    Panel3.Height -= Panel314.Height

                    ' ABBR always shows two fields: the name and one address field.
                    myItemSettingCount = 2

                Case Fixed.EImportItem.TRACK

                    grpItemSetting.Text = myGetResource(1)

                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = 286

                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    updateDisplay_Track_1(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(39))

                    ' For TRACK the password combo offers the same names as the name field. The
                    ' typed password is limited to 8 characters.
                    updateDisplay_Track_1(cmbPassword)
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98

                    ' TRACK keeps the name and password rows and drops the third and fourth rows.
                    Panel313.Visible = False
                    Panel314.Visible = False

                    Panel31.Height -= Panel313.Height
                    Panel31.Height -= Panel314.Height

                    grpItemSetting.Height -= Panel313.Height
                    grpItemSetting.Height -= Panel314.Height

                    Panel3.Height -= Panel313.Height
                    Panel3.Height -= Panel314.Height

                    ' TRACK counts the password row even though it is optional. Next subtracts one
                    ' when the password box is unchecked.
                    myItemSettingCount = 2

                Case Fixed.EImportItem.USER

                    grpItemSetting.Text = myGetResource(1)

                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 286

                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False

                    updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(40))

                    ' USER counts one for the name, one for the password when authentication is
                    ' not server-side, one for e-mail, and one for the optional fourth field. For
                    ' example, no server auth and TrackOnWith give 4, while server auth without
                    ' TrackOnWith gives 2.
                    myItemSettingCount += 1

                    ' When authentication is not server-side, the password row stays, with a
                    ' 64-character combo. Otherwise the whole password row is hidden and its
                    ' height is removed.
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
                    ToolTip1.SetToolTip(cmbItem03, myGetResource(41))

                    myItemSettingCount += 1

                    ' The fourth field appears only when the request asks for it. Otherwise
                    ' Panel314 is hidden and its height is removed.
                    If .Request.UserRequestItems.TrackOnWith Then
                        updateDisplay_Track_2(cmbItem04)
                        ToolTip1.SetToolTip(cmbItem04, myGetResource(42))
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

    ''' <summary>
    ''' Copies values in both directions between the controls and SettingData.LdfSetting. True loads
    ''' controls from settings, and False saves controls to settings and marks the settings as
    ''' edited.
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
                ' The code page names are only shown here. The save branch does not write them
                ' back, because they come from the settings object and from the manual code page
                ' dialog.
                lblCodePageDefault_No.Text = .CodePageDefaultName
                rdoCodePageManual_Acs.Checked = .CodePageManual
                lblCodePageManual_No.Text = .CodePageManualName

            Else

                ' Flags that the user has passed through this page with Next, so later steps can
                ' tell the saved values were set on purpose.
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

#Region "ボタン押下"

    ''' <summary>
    ''' Runs the forward step. It validates the input, builds the ItemSetting array and search
    ''' names, converts the file through Ldif.ToArray, and removes duplicate records for non-ABBR
    ''' imports. It can overwrite the password column, then saves the page and closes with Yes.
    ''' Every failure path resets the cursor, warns, re-activates the form and returns without
    ''' changing DialogResult, so the dialog stays open.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        Dim intCodePage As Integer
        Dim intCnt As Integer
        Dim intCnt2 As Integer

        Cursor.Current = Cursors.WaitCursor

        'チェックOK?
        If Not chkData() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Collects the attribute names to extract, in the order added.
        Dim objSearchItemColl As New CSearchItemDataCollection
        Dim objLdif As New Utility.Ldif

        '項目設定値セット

        With myFileImportData

            ' Sizes ItemSetting from myItemSettingCount, leaving out the password slot when that
            ' field is shown but unchecked. For example, USER without server auth, with
            ' TrackOnWith and no password, gives count 4 and upper bound 2: name, e-mail and
            ' track.
            Select Case .Request.ImportItem

                Case Fixed.EImportItem.ABBR
                    .SettingData.ItemSetting = _
                            New Data.Info.Parameter.CItemSetting(myItemSettingCount - 1) {}
                Case Fixed.EImportItem.TRACK
                    If chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting = _
                                New Data.Info.Parameter.CItemSetting(myItemSettingCount - 1) {}
                    Else
                        .SettingData.ItemSetting = _
                                New Data.Info.Parameter.CItemSetting(myItemSettingCount - 2) {}
                    End If

                Case Fixed.EImportItem.USER
                    If Not .Request.UserRequestItems.AuthTypeServer And
                            Not chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting = _
                                New Data.Info.Parameter.CItemSetting(myItemSettingCount - 2) {}
                    Else
                        .SettingData.ItemSetting = _
                                New Data.Info.Parameter.CItemSetting(myItemSettingCount - 1) {}
                    End If

            End Select

            ' Fills ItemSetting with each field's caption, item kind and position index. The index
            ' matches the array slot, so the optional fields shift later entries down.
            Select Case .Request.ImportItem

                Case Fixed.EImportItem.ABBR

                    .SettingData.ItemSetting(0) = _
                            New Data.Info.Parameter.CItemSetting(myGetResource(12), FFixed.EItems.ABBR_NAME, 0)

                    Select Case .SettingData.AbbrSendModeSelected

                        Case FFixed.EAbbrSendMode.EMAIL

                            .SettingData.ItemSetting(1) = _
                                    New Data.Info.Parameter.CItemSetting(myGetResource(13), FFixed.EItems.ABBR_EMAIL, 1)

                        Case FFixed.EAbbrSendMode.FAX

                            .SettingData.ItemSetting(1) = _
                                    New Data.Info.Parameter.CItemSetting(myGetResource(14), FFixed.EItems.ABBR_FAX, 1)

                        Case FFixed.EAbbrSendMode.IFAX

                            .SettingData.ItemSetting(1) = _
                                    New Data.Info.Parameter.CItemSetting(myGetResource(15), FFixed.EItems.ABBR_IFAX, 1)

                    End Select

                Case Fixed.EImportItem.TRACK

                    .SettingData.ItemSetting(0) = _
                            New Data.Info.Parameter.CItemSetting(myGetResource(16), FFixed.EItems.TRACK_NAME, 0)
                    If chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting(1) = _
                                New Data.Info.Parameter.CItemSetting(myGetResource(17), FFixed.EItems.TRACK_PASSWORD, 1)
                    End If

                Case Fixed.EImportItem.USER

                    ' intCnt starts at 0 (the Integer default) and moves past each optional field
                    ' only when that field is included. This keeps the indexes in step with the
                    ' array size chosen above.
                    .SettingData.ItemSetting(intCnt) = _
                            New Data.Info.Parameter.CItemSetting(myGetResource(18), FFixed.EItems.USER_NAME, intCnt)
                    intCnt += 1
                    If Not .Request.UserRequestItems.AuthTypeServer AndAlso
                            chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting(intCnt) = _
                                New Data.Info.Parameter.CItemSetting(myGetResource(19), FFixed.EItems.USER_PASSWORD, intCnt)
                        intCnt += 1
                    End If

                    .SettingData.ItemSetting(intCnt) = _
                            New Data.Info.Parameter.CItemSetting(myGetResource(20), FFixed.EItems.USER_EMAIL, intCnt)
                    intCnt += 1
                    If .Request.UserRequestItems.TrackOnWith Then
                        .SettingData.ItemSetting(intCnt) = _
                                New Data.Info.Parameter.CItemSetting(myGetResource(21), FFixed.EItems.USER_TRACK, intCnt)
                        intCnt += 1
                    End If

            End Select


        End With

        ' Adds the names in the same order as the ItemSetting entries. The password overwrite
        ' below relies on the password being the second name added.
        With objSearchItemColl

            Select Case myFileImportData.Request.ImportItem

                Case Fixed.EImportItem.ABBR
                    .AddItemName(getComboBoxValue(cmbItem01), True)
                    .AddItemName(getComboBoxValue(cmbItem03), False)
                Case Fixed.EImportItem.TRACK
                    .AddItemName(getComboBoxValue(cmbItem01), False)
                    ' When the text box option is chosen, getComboBoxValuePassword returns an
                    ' empty name. The column is then filled with the typed password after
                    ' conversion.
                    If chkPassword_Acs.Checked Then .AddItemName(getComboBoxValuePassword(), True)
                Case Fixed.EImportItem.USER
                    .AddItemName(getComboBoxValue(cmbItem01), False)
                    If Not myFileImportData.Request.UserRequestItems.AuthTypeServer AndAlso
                            chkPassword_Acs.Checked Then .AddItemName(getComboBoxValuePassword(), True)
                    .AddItemName(getComboBoxValue(cmbItem03), True)
                    If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                        .AddItemName(getComboBoxValue(cmbItem04), True)
                    End If
            End Select

        End With
        ' Code page 65001 is UTF-8. The other two choices use codes stored in LdfSetting. If no
        ' option is checked, intCodePage stays 0.
        If rdoCodePageUtf8_Acs.Checked Then
            intCodePage = 65001
        ElseIf rdoCodePageDefault_Acs.Checked Then
            intCodePage = myFileImportData.SettingData.LdfSetting.CodePageDefaultCode
        ElseIf rdoCodePageManual_Acs.Checked Then
            intCodePage = myFileImportData.SettingData.LdfSetting.CodePageManualCode
        End If

        ' Converts the raw file data into CsvData. Only the result values 1 and 9 are handled as
        ' failures, each with its own warning; any other value continues.
        Select Case objLdif.ToArray(myFileImportData.SettingData.FileData.Data,
                     myFileImportData.SettingData.FileData.LineData,
                     objSearchItemColl, intCodePage, myFileImportData.SettingData.FileData.CsvData)

            Case 1
                'エラーメッセージ
                Cursor.Current = Cursors.Default
                MessageUtl.Warning(Me, myGetResource(25))
                Activate()
                Exit Sub
            Case 9
                Cursor.Current = Cursors.Default
                MessageUtl.Warning(Me, myGetResource(26))
                Activate()
                Exit Sub
            Case Else
                ' Duplicate records are removed for TRACK and USER only. A failure here shows the
                ' same warning as result 9.
                If myFileImportData.Request.ImportItem <> Fixed.EImportItem.ABBR Then
                    If Not cutDuplicat() Then
                        Cursor.Current = Cursors.Default
                        MessageUtl.Warning(Me, myGetResource(26))
                        Activate()
                        Exit Sub
                    End If
                End If
                ' When a password row exists and the user chose to type one password, field index
                ' 1 of every record is set to that text. Index 1 is the password position for
                ' TRACK and for USER without server auth.
                If (myFileImportData.Request.ImportItem = Fixed.EImportItem.TRACK Or
                   (myFileImportData.Request.ImportItem = Fixed.EImportItem.USER And
                   Not myFileImportData.Request.UserRequestItems.AuthTypeServer)) And
                            (chkPassword_Acs.Checked And rdoPasswordTextBox_Acs.Checked) Then
                    For intCnt2 = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                        myFileImportData.SettingData.FileData.CsvData(1, intCnt2) = txtPassWord.Text
                    Next
                End If
                ' Settings are saved only after the conversion succeeds, so a failed Next leaves
                ' LdfSetting as it was loaded.
                setGUIData(False)
                ' Stores the window position so the next page can open at the same place.
                myFileImportData.AppSetting.Point = Me.Location
                ' Setting DialogResult on the modal form closes it. The Closing handler lets Yes
                ' through without asking.
                Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End Select

    End Sub

    ''' <summary>
    ''' Validates the page before conversion. The typed password is checked only when its row is
    ''' visible, the password box is checked and the text box is enabled (the text option is
    ''' chosen). It is checked first as a string within MaxLength, then by the password rule. Manual
    ''' code page mode also needs a chosen page.
    ''' </summary>
    Private Function chkData() As Boolean

        Dim enmChkErrorCode As FFixed.EChkErrorCode

        If Panel312.Visible Then
            If chkPassword_Acs.Checked Then
                If txtPassWord.Enabled Then
                    If Not CheckUtl.chkString(
                            txtPassWord.Text, False, txtPassWord.MaxLength,
                            True, False, False, enmChkErrorCode) Then
                        chkDataError(txtPassWord, enmChkErrorCode)
                        Return False
                    Else
                        If Not CheckUtl.chkPassword(txtPassWord.Text, enmChkErrorCode) Then
                            chkDataError(txtPassWord, enmChkErrorCode)
                            Return False
                        End If
                    End If
                End If
            End If
        End If
        If rdoCodePageManual_Acs.Checked Then
            ' The label is blank after the manual dialog is cancelled or never used, since that
            ' handler then clears the name.
            If lblCodePageManual_No.Text = "" Then
                rdoCodePageManual_Acs.Focus()
                MessageUtl.Warning(Me, myGetResource(35))
                Return False
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Focuses the failing control, then shows the warning that matches the error code. ASCII and
    ''' ALPHABET_OR_NUM share a message, and the PROHIBITION message appends the listed characters
    ''' after a blank line.
    ''' </summary>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As FFixed.EChkErrorCode)
        objControl.Focus()
        Select Case enmChkErrorCode
            Case FFixed.EChkErrorCode.NECESSARY
                MessageUtl.Warning(Me, myGetResource(30))
            Case FFixed.EChkErrorCode.MAX_LENGTH
                MessageUtl.Warning(Me, myGetResource(31))
            Case FFixed.EChkErrorCode.ASCII, FFixed.EChkErrorCode.ALPHABET_OR_NUM
                MessageUtl.Warning(Me, myGetResource(32))
            Case FFixed.EChkErrorCode.YEN_ZERO
                MessageUtl.Warning(Me, myGetResource(33))
            Case FFixed.EChkErrorCode.PROHIBITION
                MessageUtl.Warning(Me, myGetResource(34) & System.Environment.NewLine & System.Environment.NewLine _
                     & "<SPC> "" +")
        End Select

    End Sub

    ''' <summary>
    ''' Removes duplicate records from CsvData, where the first index is the field and the second is
    ''' the record. Each record's fields are joined with Chr(1), the joined strings are sorted, and
    ''' each string that differs from the previous one is split back into a new column of sdat. The
    ''' result is sorted, not in file order. Any exception returns False, and CsvData is left as it
    ''' was.
    ''' </summary>
    Private Function cutDuplicat() As Boolean

        Try
            With myFileImportData.SettingData.FileData

                Dim strTmp(.CsvData.GetUpperBound(1)) As String
                ' Starts with one empty record column. Each kept record fills the last column and
                ' then adds a new empty one.
                Dim sdat(.CsvData.GetUpperBound(0), 0) As String
                Dim intCnt As Integer
                Dim intCnt2 As Integer
                Dim tmp As String
                Dim tmp2() As String

                tmp = ""

                For intCnt = 0 To .CsvData.GetUpperBound(1)

                    strTmp(intCnt) = .CsvData(0, intCnt)

                    For intCnt2 = 1 To .CsvData.GetUpperBound(0)
                        ' Chr(1) joins the fields so that Split can separate them again after
                        ' sorting.
                        strTmp(intCnt) &= Chr(1) & .CsvData(intCnt2, intCnt)
                    Next

                Next

                ' Sorting puts identical records next to each other, so one comparison with the
                ' previous string finds every duplicate.
                Array.Sort(strTmp)

                For intCnt = 0 To .CsvData.GetUpperBound(1)

                    If Not (tmp = strTmp(intCnt)) Then
                        tmp = strTmp(intCnt)
                        tmp2 = strTmp(intCnt).Split(Chr(1))

                        For intCnt2 = 0 To tmp2.GetUpperBound(0)
                            sdat(intCnt2, sdat.GetUpperBound(1)) = tmp2(intCnt2)
                        Next

                        ' ReDim Preserve can only grow the last dimension, which is why records
                        ' are stored along the second index.
                        ReDim Preserve sdat(.CsvData.GetUpperBound(0), sdat.GetUpperBound(1) + 1)
                    Else
                        '咬合しているため、追加処理は不要
                    End If

                Next

                ' Drops the trailing empty column left after the last kept record. For example,
                ' records A, B, A sort to A, A, B: two columns are kept and sdat grows to three,
                ' then shrinks back to two.
                ReDim Preserve sdat(.CsvData.GetUpperBound(0), sdat.GetUpperBound(1) - 1)
                .CsvData = sdat

            End With

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the password combo's text only when the password box is checked and the combo option
    ''' is selected. Otherwise it returns an empty string.
    ''' </summary>
    Private Function getComboBoxValuePassword() As String
        If chkPassword_Acs.Checked Then
            If rdoPasswordComboBox_Acs.Checked Then
                getComboBoxValuePassword = getComboBoxValue(cmbPassword)
            Else
                getComboBoxValuePassword = ""
            End If
        Else
            getComboBoxValuePassword = ""
        End If
    End Function

    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String
        getComboBoxValue = objComboBox.Text
    End Function

    ''' <summary>
    ''' Goes back a page. It discards this page's item settings and replaces LdfSetting with a fresh
    ''' instance, so returning later starts from defaults. It also stores the window position and
    ''' closes with No.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.SettingData.LdfSetting = Nothing
        myFileImportData.SettingData.LdfSetting = New Data.Info.Parameter.CLdfSetting
        myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    ''' <summary>
    ''' Closing this way leaves DialogResult unset, so the Closing handler asks for confirmation.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "CLOSE"

    ''' <summary>
    ''' Yes and No come from the Next and Back buttons and close without asking. Any other close,
    ''' such as the Cancel button or the window's close box, asks the user. Confirming sets Cancel;
    ''' declining cancels the close and re-activates the form.
    ''' </summary>
    Private Sub FLdifItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If (Not Me.DialogResult = System.Windows.Forms.DialogResult.Yes) And
                (Not Me.DialogResult = System.Windows.Forms.DialogResult.No) Then
            If MessageUtl.Question(Me, myGetResource(29)) =
                    System.Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

#End Region

#Region "コンボボックスDisplayMember"

    ''' <summary>
    ''' Each candidate-list helper clears the combo, adds fixed attribute names and selects the
    ''' first one, so a default is always present until saved values replace it.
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

    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add("mail")
            .Items.Add("rfc822Mailbox")
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add("facsimiletelephoneNumber")
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    ''' Offers the same names as updateDisplay_Track_1 and is used for the USER fourth field.
    ''' </summary>
    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With

    End Sub

#End Region

#Region "チェックボックス"

    ''' <summary>
    ''' Handles the password box and both option buttons. The options are enabled only while the box
    ''' is checked, and only the input that matches the selected option is enabled. Leaving the
    ''' combo option unselected enables the text box.
    ''' </summary>
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPasswordTextBox_Acs.CheckedChanged, _
                                                                 rdoPasswordComboBox_Acs.CheckedChanged, _
                                                                 chkPassword_Acs.CheckedChanged

        With chkPassword_Acs

            If .Checked Then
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

        End With

    End Sub

#End Region

#Region "アクティブ"
    ''' <summary>
    ''' Activated fires each time the form regains focus, including after the Activate calls that
    ''' follow warnings. The flag limits setup to the first time, because setGUI cannot safely run
    ''' twice.
    ''' </summary>
    Private Sub FLdifItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not myActivate Then
            mySetting()
            myActivate = True
        End If
    End Sub
#End Region

#Region "テキストデータ選択"
    ''' <summary>
    ''' Each GotFocus handler selects the whole text, so typing replaces the current value.
    ''' </summary>
    Private Sub cmbItem01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem01.GotFocus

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

#Region "CodePage"
    Private Sub rdoCodePageDefault_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCodePageDefault_Acs.CheckedChanged
        lblCodePageDefault_No.Enabled = rdoCodePageDefault_Acs.Checked
    End Sub

    ''' <summary>
    ''' The manual code page label and its setting button are active only while the manual option is
    ''' selected.
    ''' </summary>
    Private Sub rdoCodePageManual_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCodePageManual_Acs.CheckedChanged
        lblCodePageManual_No.Enabled = rdoCodePageManual_Acs.Checked
        btnCodePageSetting_AcsD.Enabled = rdoCodePageManual_Acs.Checked
    End Sub
    ''' <summary>
    ''' Opens the manual code page dialog on the shared data. Anything but OK clears the manual code
    ''' and name, and the label is refreshed afterwards either way. A blank label then blocks Next
    ''' in chkData.
    ''' </summary>
    Private Sub btnCodePageSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCodePageSetting_AcsD.Click
        Dim oForm As New FCodePageManualSetting(myFileImportData)
        If oForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
            myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
        End If
        oForm.Dispose()
        lblCodePageManual_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
    End Sub

    ''' <summary>
    ''' Opens help at the path set in myInit, using the help keyword assigned to this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

End Class
End Namespace
