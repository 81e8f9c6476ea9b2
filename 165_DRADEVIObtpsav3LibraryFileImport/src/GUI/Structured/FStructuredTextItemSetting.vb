' Implements one wizard page that tells the importer how to split a structured text file on a
' delimiter character code and which field names map to abbreviation, track or user items. The
' constructor and myInit fix labels and the title. On the first Activated event, setGUI lays out
' the rows for the requested import item and counts item slots into myItemSettingCount, and then
' setGUIData(True) restores saved values. Next validates the visible rows with chkData, builds
' ItemSetting and the search item list, and splits LineData into CsvData with StructuredText. It
' then merges name columns, removes duplicate records, fills a fixed password and saves the
' controls back. All of this state lives in the shared myFileImportData.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Utility.SearchItem

Namespace GUI.Structured
''' <summary>
''' Wizard dialog page; its DialogResult of Yes (Next) or No (Back) is how it reports to the caller,
''' and any other close asks for confirmation first.
''' </summary>
Friend Class FStructuredTextItemSetting
    Inherits FDialog

#Region "変数宣言"

    ''' <summary>
    ''' Wizard state received in the constructor; this page reads the request and app settings from
    ''' it and writes ItemSetting, CsvData and StructuredTextSetting into it.
    ''' </summary>
    Private myFileImportData As CFileImportData

    ''' <summary>
    ''' Set after the first Activated event so the layout in mySetting runs once, even though
    ''' Activated fires again whenever the form regains focus (for example after a message box
    ''' closes).
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' Number of item slots counted by setGUI; btnNext_Acs_Click derives the upper bound of
    ''' ItemSetting from it. The USER branch adds to it starting from the initial 0, so setGUI must
    ''' not run twice.
    ''' </summary>
    Private myItemSettingCount As Integer

#End Region

#Region "初期処理"

    ''' <summary>
    ''' Only static setup happens here; layout that depends on the import item waits for the first
    ''' Activated event.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As CFileImportData)

        InitializeComponent()

        Me.myFileImportData = objFileImportData

        Me.myInit()

    End Sub

#End Region

#Region "内部関数群"

#Region "画面構築"

    ''' <summary>
    ''' Marks each label as required or optional through ResourceUtl.setNecessary, builds the page
    ''' counter in the title, points help at the configured path and enables Back only when earlier
    ''' pages exist.
    ''' </summary>
    Private Sub myInit()

        ' **********************************************************************
        ' *   画面構築の設定
        ' **********************************************************************

        Me.myFormResourceSetting(Me.ToolTip1)

#Region "Label"

        ' **********************************************************************
        '   必須設定
        ' **********************************************************************

        Dim strText As String


#Region "Account(ConvertAccount.txt)"

        ' The delimiter is the only label marked required (True); every other label below is
        ' passed False.
        strText = Me.lblDelimiter_Acs.Text
        ResourceUtl.setNecessary(strText, True)
        Me.lblDelimiter_Acs.Text = strText

        strText = Me.lblAbbrName_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblAbbrName_Acs.Text = strText

        strText = Me.lblTrackName_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblTrackName_Acs.Text = strText

        strText = Me.lblUserName_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblUserName_Acs.Text = strText

        strText = Me.rdoPasswordComboBox_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.rdoPasswordComboBox_Acs.Text = strText

        strText = Me.rdoPasswordTextBox_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.rdoPasswordTextBox_Acs.Text = strText

        strText = Me.lblAbbrEmail_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblAbbrEmail_Acs.Text = strText

        strText = Me.lblAbbrFax_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblAbbrFax_Acs.Text = strText

        strText = Me.lblAbbrIFax_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblAbbrIFax_Acs.Text = strText

        strText = Me.lblUserEmail_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblUserEmail_Acs.Text = strText

        strText = Me.lblTrackLink_Acs.Text
        ResourceUtl.setNecessary(strText, False)
        Me.lblTrackLink_Acs.Text = strText

#End Region

#End Region

#Region "FormTitle"

        ' Example: with two earlier forms and FormMaxPage 5, the value "3/5" is inserted into the
        ' resource 47 format string.
        Me.Text = String.Format(Me.myGetResource(47), CStr(Me.myFileImportData.Forms.Count + 1) & "/" & CStr(Me.myFileImportData.AppSetting.FormMaxPage))

#End Region

        Me.HelpProvider1.HelpNamespace = Me.myFileImportData.Request.CommonSetting.HelpPath

        ' Back stays disabled on the first page, where Forms.Count is 0.
        Me.btnBack_Acs.Enabled = (Me.myFileImportData.Forms.Count > 0)

    End Sub

#End Region

#Region "ダイアログの設定データから、画面構成を行う。"

    ''' <summary>
    ''' setGUI must run before setGUIData(True), because setGUI clears each combo's list and picks a
    ''' default index; reversed, those defaults would overwrite the restored texts.
    ''' </summary>
    Private Sub mySetting()

        Cursor.Current = Cursors.WaitCursor

        Me.setGUI()
        Me.setGUIData(True)


        ' **********************************************************************
        '   フォーカス制御
        ' **********************************************************************

        Me.txtDelimiter.SelectAll()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "画面アイテムの設定"

    ''' <summary>
    ''' Lays out the page for Request.ImportItem. It shows one label per row and moves it to the
    ''' first label's place, fills the combo lists and sets tooltips. It hides unused rows,
    ''' shrinking grpItemSetting and Panel31 by the same heights. Panel311 holds the names, Panel312
    ''' the password, Panel313 the address and Panel314 the track; chkData later validates only the
    ''' panels left visible.
    ''' </summary>
    Private Sub setGUI()

        With Me.myFileImportData

            Select Case .Request.ImportItem
                Case EImportItem.ABBR

                    ' Index 1 selects "FirstName" and index 2 "LastName", because
                    ' updateDisplay_Name with an index puts a blank entry at index 0.
                    Me.updateDisplay_Name(Me.cmbItem011, 1)
                    Me.ToolTip1.SetToolTip(Me.cmbItem011, Me.myGetResource(37))

                    Me.updateDisplay_Name(Me.cmbItem012, 2)
                    Me.ToolTip1.SetToolTip(Me.cmbItem012, Me.myGetResource(38))

                    ' Widened because the track and user name labels that share this row are
                    ' hidden.
                    Me.lblAbbrName_Acs.Width = 280
                    Me.lblTrackName_Acs.Visible = False
                    Me.lblUserName_Acs.Visible = False

                    Select Case .SettingData.AbbrSendModeSelected
                        Case EAbbrSendMode.EMAIL
                            Me.grpItemSetting.Text = Me.myGetResource(2)

                            Me.lblAbbrEmail_Acs.Width = 280
                            Me.lblAbbrFax_Acs.Visible = False
                            Me.lblAbbrIFax_Acs.Visible = False
                            Me.lblUserEmail_Acs.Visible = False

                            Me.updateDisplay_Email(Me.cmbItem03)
                            Me.ToolTip1.SetToolTip(Me.cmbItem03, Me.myGetResource(39))

                        Case EAbbrSendMode.FAX
                            Me.grpItemSetting.Text = Me.myGetResource(3)

                            ' The FAX label takes the email label's position so the one visible
                            ' address label sits in the same place in every send mode.
                            Me.lblAbbrFax_Acs.Location = Me.lblAbbrEmail_Acs.Location
                            Me.lblAbbrFax_Acs.Width = 280
                            Me.lblAbbrEmail_Acs.Visible = False
                            Me.lblAbbrIFax_Acs.Visible = False
                            Me.lblUserEmail_Acs.Visible = False

                            Me.updateDisplay_Fax(Me.cmbItem03)
                            Me.ToolTip1.SetToolTip(Me.cmbItem03, Me.myGetResource(40))

                        Case EAbbrSendMode.IFAX
                            Me.grpItemSetting.Text = Me.myGetResource(4)

                            Me.lblAbbrIFax_Acs.Location = Me.lblAbbrEmail_Acs.Location
                            Me.lblAbbrIFax_Acs.Width = 280
                            Me.lblAbbrEmail_Acs.Visible = False
                            Me.lblAbbrFax_Acs.Visible = False
                            Me.lblUserEmail_Acs.Visible = False

                            ' IFAX reuses the email field list, not the fax list.
                            Me.updateDisplay_Email(Me.cmbItem03)
                            Me.ToolTip1.SetToolTip(Me.cmbItem03, Me.myGetResource(41))

                    End Select

                    ' Abbreviations have no password or track row; subtracting both hidden heights
                    ' from the group and Panel31 closes the gap they would leave.
                    Me.Panel312.Visible = False
                    Me.Panel314.Visible = False

                    Me.grpItemSetting.Height -= Me.Panel312.Height
                    Me.grpItemSetting.Height -= Me.Panel314.Height

                    Me.Panel31.Height -= Me.Panel312.Height
                    Me.Panel31.Height -= Me.Panel314.Height

                    ' Two slots: the name and the address. The two name combos become one item
                    ' because joinName later merges their columns.
                    Me.myItemSettingCount = 2

                ' Track import uses only one name combo, so cmbItem012 is hidden and Panel311 is
                ' cut to 30; a further 30 is taken from the group and Panel31 alongside.
                Case EImportItem.TRACK
                    Me.grpItemSetting.Text = Me.myGetResource(1)   ' タイトル

                    Me.lblTrackName_Acs.Location = Me.lblAbbrName_Acs.Location
                    Me.lblTrackName_Acs.Width = 280
                    Me.lblAbbrName_Acs.Visible = False
                    Me.lblUserName_Acs.Visible = False

                    Me.updateDisplay_Track_1(Me.cmbItem011)
                    Me.ToolTip1.SetToolTip(Me.cmbItem011, Me.myGetResource(42))

                    Me.cmbItem012.Visible = False

                    Me.Panel311.Height = 30

                    ' In track mode the password combo offers the same OU/Department fields, and a
                    ' fixed password typed in the text box is limited to 8 characters.
                    Me.updateDisplay_Track_1(Me.cmbPassWord)
                    Me.txtPassWord.MaxLength = 8
                    Me.txtPassWord.Width = 98

                    Me.Panel313.Visible = False
                    Me.Panel314.Visible = False

                    Me.grpItemSetting.Height -= Me.Panel313.Height
                    Me.grpItemSetting.Height -= Me.Panel314.Height
                    Me.grpItemSetting.Height -= 30

                    Me.Panel31.Height -= Me.Panel313.Height
                    Me.Panel31.Height -= Me.Panel314.Height
                    Me.Panel31.Height -= 30

                    ' Two slots, name and password; Next uses one slot fewer when the password box
                    ' is unchecked.
                    Me.myItemSettingCount = 2

                ' The user count is built up by increments: name 1, password +1 only without
                ' server authentication, email +1, track +1 when TrackOnWith. Example: no server
                ' auth and TrackOnWith gives 4.
                Case EImportItem.USER
                    Me.grpItemSetting.Text = Me.myGetResource(1)

                    Me.lblUserName_Acs.Location = Me.lblAbbrName_Acs.Location
                    Me.lblUserName_Acs.Width = 280
                    Me.lblAbbrName_Acs.Visible = False
                    Me.lblTrackName_Acs.Visible = False

                    Me.updateDisplay_Name(Me.cmbItem011, 1)
                    Me.ToolTip1.SetToolTip(Me.cmbItem011, Me.myGetResource(43))

                    Me.updateDisplay_Name(Me.cmbItem012, 2)
                    Me.ToolTip1.SetToolTip(Me.cmbItem012, Me.myGetResource(44))

                    Me.myItemSettingCount += 1

                    If .Request.UserRequestItems.AuthTypeServer = False Then
                        ' The overload without a blank entry is used, so a password field is
                        ' always selected; the fixed-text label is hidden in this case.
                        Me.updateDisplay_Name(Me.cmbPassWord)
                        Me.cmbPassWord.MaxLength = 64

                        Me.myItemSettingCount += 1
                        Me.lblPasswordTextBox.Visible = False
                    Else
                        ' With server authentication the password row is hidden, so chkData skips
                        ' it and Next adds no password item.
                        Me.Panel312.Visible = False
                        Me.grpItemSetting.Height -= Me.Panel312.Height
                        Me.Panel31.Height -= Me.Panel312.Height
                    End If

                    Me.lblUserEmail_Acs.Location = Me.lblAbbrEmail_Acs.Location
                    Me.lblUserEmail_Acs.Width = 286
                    Me.lblAbbrEmail_Acs.Visible = False
                    Me.lblAbbrFax_Acs.Visible = False
                    Me.lblAbbrIFax_Acs.Visible = False

                    Me.updateDisplay_Email(Me.cmbItem03)
                    Me.ToolTip1.SetToolTip(Me.cmbItem03, Me.myGetResource(45))

                    Me.myItemSettingCount += 1

                    ' The track row exists only when the request asks for users together with
                    ' tracks; otherwise it is hidden and the layout shrinks.
                    If .Request.UserRequestItems.TrackOnWith Then
                        Me.updateDisplay_Track_1(Me.cmbItem04)
                        Me.ToolTip1.SetToolTip(Me.cmbItem04, Me.myGetResource(46))
                        Me.myItemSettingCount += 1

                    Else
                        Me.Panel314.Visible = False
                        Me.grpItemSetting.Height -= Me.Panel314.Height
                        Me.Panel31.Height -= Me.Panel314.Height
                    End If


            End Select

        End With

    End Sub
#End Region

#Region "Formの設定を「CFileImportData」オブジェクトから反映"

    ''' <summary>
    ''' Copies values between the controls and StructuredTextSetting: True fills the controls, False
    ''' stores the controls and sets Edit. It runs once on first display and once after a successful
    ''' Next.
    ''' </summary>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        With Me.myFileImportData.SettingData.StructuredTextSetting

            If blnToGUI = True Then
                Me.txtDelimiter.Text = .TxtDelimiter
                Me.cmbItem011.Text = .CmbItem011
                Me.cmbItem012.Text = .CmbItem012
                Me.chkPassword_Acs.Checked = .ChkPassword
                Me.rdoPasswordComboBox_Acs.Checked = .RdoPasswordComboBox
                Me.cmbPassWord.Text = .CmbPassword
                Me.rdoPasswordTextBox_Acs.Checked = .RdoPasswordTextBox
                Me.txtPassWord.Text = .TxtPassWord
                Me.cmbItem03.Text = .CmbItem03
                Me.cmbItem04.Text = .CmbItem04

            Else
                ' Edit is raised on every save so the setting is marked as changed by the user.
                .Edit = True
                .TxtDelimiter = Me.txtDelimiter.Text
                .CmbItem011 = Me.cmbItem011.Text
                .CmbItem012 = Me.cmbItem012.Text
                .ChkPassword = Me.chkPassword_Acs.Checked
                .RdoPasswordComboBox = Me.rdoPasswordComboBox_Acs.Checked
                .CmbPassword = Me.cmbPassWord.Text
                .RdoPasswordTextBox = Me.rdoPasswordTextBox_Acs.Checked
                .TxtPassWord = Me.txtPassWord.Text
                .CmbItem03 = Me.cmbItem03.Text
                .CmbItem04 = Me.cmbItem04.Text

            End If

        End With

    End Sub

#End Region

#Region "設定内容チェック部"

    ''' <summary>
    '''   設定内容チェックの挙動　<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Private Function chkData() As Boolean

        ' **********************************************************************
        '   画面設定データのチェック
        ' **********************************************************************

        Dim enmChkErrorCode As EChkErrorCode

        '区切り文字
        If CheckUtl.chkNumeric(Me.txtDelimiter.Text, True, Me.txtDelimiter.MaxLength, enmChkErrorCode) = True Then
            ' The delimiter is a character code and must be from 1 to 127; for example 44 passes,
            ' while 0 or 128 shows message 36 and stops the check.
            If CInt(Me.txtDelimiter.Text) < 1 Or CInt(Me.txtDelimiter.Text) > 127 Then
                Me.txtDelimiter.Focus()
                MessageUtl.Warning(Me, Me.myGetResource(36))
                Return False
            End If
        Else
            ' Non-numeric or empty input goes to chkDataError, which focuses the box and shows the
            ' message for the error code.
            Me.chkDataError(Me.txtDelimiter, enmChkErrorCode)
            Return False
        End If

        ' Each row is checked only if setGUI left its panel visible, and the first failing field
        ' ends the check with that field focused.
        If Me.Panel311.Visible = True Then

            If CheckUtl.chkString(Me.cmbItem011.Text, False, Me.cmbItem011.MaxLength, True, False, False, enmChkErrorCode) = False Then
                Me.chkDataError(Me.cmbItem011, enmChkErrorCode)
                Return False
            End If

            If CheckUtl.chkString(Me.cmbItem012.Text, False, Me.cmbItem012.MaxLength, True, False, False, enmChkErrorCode) = False Then
                Me.chkDataError(Me.cmbItem012, enmChkErrorCode)
                Return False
            End If

        End If

        If Me.Panel312.Visible = True Then

            ' Password fields are checked only when the password box is ticked, and each only
            ' while enabled, which chkPassword_CheckedChanged sets from the chosen radio button.
            If Me.chkPassword_Acs.Checked = True Then

                If Me.cmbPassWord.Enabled = True Then
                    If CheckUtl.chkString(Me.cmbPassWord.Text, False, Me.cmbPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        Me.chkDataError(Me.cmbPassWord, enmChkErrorCode)
                        Return False
                    End If
                End If

                If Me.txtPassWord.Enabled = True Then
                    If CheckUtl.chkString(Me.txtPassWord.Text, False, Me.txtPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        Me.chkDataError(Me.txtPassWord, enmChkErrorCode)
                        Return False
                    End If
                    ' A fixed password must also pass CheckUtl.chkPassword after the general
                    ' string check.
                    If CheckUtl.chkPassword(Me.txtPassWord.Text, enmChkErrorCode) = False Then
                        Me.chkDataError(Me.txtPassWord, enmChkErrorCode)
                        Return False
                    End If
                End If

            End If

        End If

        If Me.Panel313.Visible = True Then

            If CheckUtl.chkString(Me.cmbItem03.Text, False, Me.cmbItem03.MaxLength, True, False, False, enmChkErrorCode) = False Then
                Me.chkDataError(Me.cmbItem03, enmChkErrorCode)
                Return False
            End If

        End If

        If Me.Panel314.Visible = True Then

            If CheckUtl.chkString(Me.cmbItem04.Text, False, Me.cmbItem04.MaxLength, True, False, False, enmChkErrorCode) = False Then
                Me.chkDataError(Me.cmbItem04, enmChkErrorCode)
                Return False
            End If

        End If

        '終了
        Return True

    End Function

#End Region

#Region "不正データを検出した場合の呼び出し部"

    ''' <summary>
    ''' Focuses the faulty control, then shows the warning that matches the error code. Codes not
    ''' listed here show no message, though the caller still returns False.
    ''' </summary>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As EChkErrorCode)

        objControl.Focus()

        Select Case enmChkErrorCode
            Case EChkErrorCode.NECESSARY
                MessageUtl.Warning(Me, Me.myGetResource(30))
                '不正
            Case EChkErrorCode.MAX_LENGTH
                MessageUtl.Warning(Me, Me.myGetResource(31))
                '不正
            Case EChkErrorCode.ALPHABET_OR_NUM, EChkErrorCode.ASCII
                MessageUtl.Warning(Me, Me.myGetResource(32))
                '不正
            Case EChkErrorCode.YEN_ZERO
                MessageUtl.Warning(Me, Me.myGetResource(33))
                '不正
            Case EChkErrorCode.PROHIBITION
                ' The prohibited-character message gets a blank line and then a literal list of
                ' the characters.
                MessageUtl.Warning(Me, Me.myGetResource(34) & vbNewLine & vbNewLine & "<SPC> "" +")
                '不正
            Case EChkErrorCode.NUMERIC
                MessageUtl.Warning(Me, Me.myGetResource(35))
                '不正
        End Select

    End Sub

#End Region

#Region "データ配列から苗字・名前を連結する"

    ''' <summary>
    ''' Merges field rows 0 and 1 (first and last name) into one row and moves every later row up by
    ''' one, so the result has one row fewer. CsvData holds fields as rows and records as columns.
    ''' Example: a column "Taro","Yamada","a@b" becomes "Taro Yamada","a@b"; if either part is empty
    ''' they are joined without a space.
    ''' </summary>
    Private Function joinName(ByVal strArray As String(,)) As String(,)

        Dim strArrayOut(strArray.GetUpperBound(0) - 1, strArray.GetUpperBound(1)) As String

        For intCol As Integer = 0 To strArray.GetUpperBound(1)

            If strArray(0, intCol) <> "" And strArray(1, intCol) <> "" Then
                strArrayOut(0, intCol) = strArray(0, intCol) & " " & strArray(1, intCol)
            Else
                strArrayOut(0, intCol) = strArray(0, intCol) & strArray(1, intCol)
            End If

            For intRow As Integer = 2 To strArray.GetUpperBound(0)
                strArrayOut(intRow - 1, intCol) = strArray(intRow, intCol)
            Next

        Next

        Return strArrayOut

    End Function

#End Region

#Region "重複データの削除"

    ''' <summary>
    ''' Removes duplicate records. It joins each record's fields into one key, sorts the keys, keeps
    ''' each distinct key once and splits the kept keys back into columns, so the records come out
    ''' in sorted key order rather than input order. Any exception returns False and leaves CsvData
    ''' as it was, because it is assigned only at the end. Example: (A,x),(B,y),(A,x) become
    ''' (A,x),(B,y).
    ''' </summary>
    Private Function cutDuplicat() As Boolean

        Try

            With Me.myFileImportData.SettingData.FileData

                Dim strCsvDataTempSort() As String
                Dim strCsvDataTmep(,) As String

                'データバックアップ領域
                ReDim strCsvDataTempSort(.CsvData.GetUpperBound(1))
                ' The result starts with one empty column. Each kept record fills the last column,
                ' which is then grown by one, and the final ReDim drops the spare column.
                ReDim strCsvDataTmep(.CsvData.GetUpperBound(0), 0)

                Dim strCsvDataDuplicat As String = ""

                'データ連結
                For intColData As Integer = 0 To .CsvData.GetUpperBound(1)

                    ' ChrW(1) separates the fields inside a key so that Split can restore them
                    ' after sorting.
                    strCsvDataTempSort(intColData) = .CsvData(0, intColData)

                    For intRowData As Integer = 1 To .CsvData.GetUpperBound(0)
                        strCsvDataTempSort(intColData) &= ChrW(1) & .CsvData(intRowData, intColData)
                    Next

                Next

                ' Sorting places equal keys next to each other, so comparing each key with the
                ' last kept one finds every duplicate.
                Array.Sort(strCsvDataTempSort)

                '重複削除 リスト作成
                For intCol As Integer = 0 To .CsvData.GetUpperBound(1)

                    'リストにあるか確認
                    If strCsvDataDuplicat <> strCsvDataTempSort(intCol) Then

                        strCsvDataDuplicat = strCsvDataTempSort(intCol)

                        Dim strData() As String = strCsvDataTempSort(intCol).Split(ChrW(1))

                        For intRow As Integer = 0 To strData.GetUpperBound(0)
                            strCsvDataTmep(intRow, strCsvDataTmep.GetUpperBound(1)) = strData(intRow)
                        Next

                        ' ReDim Preserve can only resize the last dimension, which is why records
                        ' are stored as columns here.
                        ReDim Preserve strCsvDataTmep(.CsvData.GetUpperBound(0), strCsvDataTmep.GetUpperBound(1) + 1)

                    End If

                Next

                ReDim Preserve strCsvDataTmep(.CsvData.GetUpperBound(0), strCsvDataTmep.GetUpperBound(1) - 1)

                .CsvData = strCsvDataTmep

            End With


            Return True


        Catch ex As Exception

            Return False

        End Try

    End Function

#End Region

#Region "名称_設定比較部"

    ''' <summary>
    ''' Returns the password field name only when the password box is ticked and the combo option is
    ''' chosen. In the fixed-text case the item name is empty, and Next later fills the password row
    ''' with the text box value.
    ''' </summary>
    Private Function getComboBoxValuePassword() As String

        If Me.chkPassword_Acs.Checked = True Then

            If Me.rdoPasswordComboBox_Acs.Checked Then
                Return Me.getComboBoxValue(Me.cmbPassWord)
            Else
                Return ""
            End If

        Else
            Return ""
        End If

    End Function

    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String
        Return objComboBox.Text
    End Function

#End Region

#Region "ウィザード処理　戻る"

    ''' <summary>
    ''' Back discards this page's item settings, replaces StructuredTextSetting with a fresh
    ''' instance and stores the dialog location. It then returns No, which closes the modal dialog
    ''' without the Closing prompt.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        ' **********************************************************************
        '   ユーザーの環境設定を一次的に変更
        ' **********************************************************************

        Cursor.Current = Cursors.WaitCursor

        ' **********************************************************************
        '  データクリア
        '   リストボックスのデータがクリアされないためリセット
        ' **********************************************************************
        Me.myFileImportData.SettingData.ItemSetting = Nothing

        Me.myFileImportData.SettingData.StructuredTextSetting = Nothing
        Me.myFileImportData.SettingData.StructuredTextSetting = New CStructuredTextSetting

        ' Keeps the dialog's screen position in the shared AppSetting.Point.
        Me.myFileImportData.AppSetting.Point = Me.Location

        Me.DialogResult = Windows.Forms.DialogResult.No

    End Sub

#End Region

#Region "ウィザード処理　キャンセル"

    ''' <summary>
    ''' DialogResult is still unset here, so the Closing handler asks for confirmation before the
    ''' form closes.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "終了の確認"
    ''' <summary>
    ''' Only Yes (Next) and No (Back) close without a question. Any other close, such as Cancel or
    ''' the title bar, asks with message 29: Yes closes with Cancel, and No cancels the close and
    ''' reactivates the form.
    ''' </summary>
    Private Sub FStructuredTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If Me.DialogResult <> DialogResult.Yes And Me.DialogResult <> DialogResult.No Then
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

#Region "画面表示アイテム制御"

    ''' <summary>
    ''' Variant without a blank entry: index 0 is "FirstName", so a field is always chosen.
    ''' </summary>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add("FirstName")
            .Items.Add("LastName")
            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    ''' Variant with a blank first entry; the caller's index picks the default, where 0 means no
    ''' field.
    ''' </summary>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox, ByVal intSelectIndex As Integer)

        With objComboBox
            .Items.Clear()
            .Items.Add("")
            .Items.Add("FirstName")
            .Items.Add("LastName")
            .SelectedIndex = intSelectIndex
        End With

    End Sub

    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)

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

    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add("OfficeFAXPhoneNumber")
            .Items.Add("HomeFAXPhoneNumber")
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add("InternetAddress")
            .Items.Add("MailAddress")
            .SelectedIndex = 0
        End With

    End Sub

#End Region

#End Region

#Region "GUIイベント処理"

#Region "Form"

    ''' <summary>
    ''' Shared by the checkbox and both radio buttons. Example: box ticked with the text option
    ''' chosen enables the text box and its label and disables the combo; unticked disables all
    ''' password controls.
    ''' </summary>
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            chkPassword_Acs.CheckedChanged, _
            rdoPasswordComboBox_Acs.CheckedChanged, _
            rdoPasswordTextBox_Acs.CheckedChanged


        If Me.chkPassword_Acs.Checked = True Then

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

    ''' <summary>
    ''' Layout runs here, not in the constructor, and myActivate limits it to the first activation.
    ''' </summary>
    Private Sub FStructuredTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If Me.myActivate = False Then

            Me.mySetting()

            Me.myActivate = True

        End If

    End Sub

#Region "GUIへの入力時にすべて選択"

    ''' <summary>
    ''' Each input selects its whole content on focus so typing replaces the old value.
    ''' </summary>
    Private Sub txtDelimiter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelimiter.GotFocus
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

    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus
        Me.txtPassWord.SelectAll()
    End Sub

    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem03.GotFocus
        Me.cmbItem03.SelectAll()
    End Sub

    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem04.GotFocus
        Me.cmbItem04.SelectAll()
    End Sub

#End Region

#End Region

#Region "ウィザード ヘルプ"

    ''' <summary>
    ''' Opens help from the namespace set in myInit, using the keyword registered for this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

#End Region

#Region "ウィザード処理　終了"

    ''' <summary>
    ''' Runs only after chkData passes. It sizes and fills ItemSetting, lists the field names in
    ''' record order and splits the file. It then joins names, requires a name for users, removes
    ''' duplicates and fills a fixed password. Any failure leaves the form open with a warning;
    ''' success saves the controls and returns Yes.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        Cursor.Current = Cursors.WaitCursor

        ' **********************************************************************
        '   GUIデータのデータチェック
        ' **********************************************************************

        If Me.chkData() = False Then
            Cursor.Current = Cursors.Default
            Return
        End If

        ' **********************************************************************
        '   データ処理
        ' **********************************************************************

        Dim colSearchItem As New CSearchItemDataCollection
        Dim task As New StructuredText

        Dim setItemName As Integer

        ' **********************************************************************
        '   アイテムの設定
        ' **********************************************************************

        With Me.myFileImportData

            Select Case .Request.ImportItem

                Case EImportItem.ABBR
                    ' The upper bound is the slot count minus one, or minus two when the optional
                    ' password slot is dropped. Example: USER without server auth or track,
                    ' password unticked: count 3, upper bound 1, so there are two slots, name and
                    ' email.
                    ReDim .SettingData.ItemSetting(Me.myItemSettingCount - 1)

                Case EImportItem.TRACK
                    If Me.chkPassword_Acs.Checked = True Then
                        ReDim .SettingData.ItemSetting(Me.myItemSettingCount - 1)
                    Else
                        ReDim .SettingData.ItemSetting(Me.myItemSettingCount - 2)
                    End If

                Case EImportItem.USER

                    If .Request.UserRequestItems.AuthTypeServer = False And Me.chkPassword_Acs.Checked = False Then
                        ReDim .SettingData.ItemSetting(Me.myItemSettingCount - 2)
                    Else
                        ReDim .SettingData.ItemSetting(Me.myItemSettingCount - 1)
                    End If

            End Select

        End With

        With Me.myFileImportData

            Select Case .Request.ImportItem

                Case EImportItem.ABBR

                    ' Each CItemSetting gets its label from resources, its item kind and its
                    ' position in ItemSetting.
                    .SettingData.ItemSetting(0) = New CItemSetting(Me.myGetResource(12), EItems.ABBR_NAME, 0)

                    Select Case .SettingData.AbbrSendModeSelected
                        Case EAbbrSendMode.EMAIL
                            .SettingData.ItemSetting(1) = New CItemSetting(Me.myGetResource(13), EItems.ABBR_EMAIL, 1)

                        Case EAbbrSendMode.FAX

                            .SettingData.ItemSetting(1) = New CItemSetting(Me.myGetResource(14), EItems.ABBR_FAX, 1)

                        Case EAbbrSendMode.IFAX

                            .SettingData.ItemSetting(1) = New CItemSetting(Me.myGetResource(15), EItems.ABBR_IFAX, 1)

                    End Select

                Case EImportItem.TRACK
                    .SettingData.ItemSetting(0) = New CItemSetting(Me.myGetResource(16), EItems.TRACK_NAME, 0)

                    If Me.chkPassword_Acs.Checked = True Then
                        .SettingData.ItemSetting(1) = New CItemSetting(Me.myGetResource(17), EItems.TRACK_PASSWORD, 1)
                    End If

                Case EImportItem.USER

                    ' setItemName starts at 0 and moves up only when an item is added, so indexes
                    ' stay contiguous and match the array size computed above.
                    .SettingData.ItemSetting(setItemName) = New CItemSetting(Me.myGetResource(18), EItems.USER_NAME, setItemName)
                    setItemName += 1

                    If .Request.UserRequestItems.AuthTypeServer = False Then
                        If Me.chkPassword_Acs.Checked Then
                            .SettingData.ItemSetting(setItemName) = New CItemSetting(Me.myGetResource(19), EItems.USER_PASSWORD, setItemName)
                            setItemName += 1
                        End If
                    End If

                    .SettingData.ItemSetting(setItemName) = New CItemSetting(Me.myGetResource(20), EItems.USER_EMAIL, setItemName)
                    setItemName += 1

                    If .Request.UserRequestItems.TrackOnWith Then
                        .SettingData.ItemSetting(setItemName) = New CItemSetting(Me.myGetResource(21), EItems.USER_TRACK, setItemName)
                        setItemName += 1
                    End If


            End Select

            'アイテム設定
            With colSearchItem

                ' Field names must be added in the order the records' rows are wanted in CsvData.
                ' For ABBR and USER two name fields come first, and joinName later merges them
                ' into row 0.
                Select Case Me.myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR

                        .AddItemName(Me.getComboBoxValue(Me.cmbItem011), True)
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem012), True)
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem03), False)

                    Case EImportItem.TRACK

                        .AddItemName(Me.getComboBoxValue(Me.cmbItem011), False)

                        If Me.chkPassword_Acs.Checked = True Then
                            .AddItemName(Me.getComboBoxValuePassword(), True)
                        End If

                    Case EImportItem.USER

                        .AddItemName(Me.getComboBoxValue(Me.cmbItem011), True)
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem012), True)

                        If Me.myFileImportData.Request.UserRequestItems.AuthTypeServer = False Then
                            If Me.chkPassword_Acs.Checked = True Then
                                .AddItemName(Me.getComboBoxValuePassword(), True)
                            End If
                        End If

                        .AddItemName(Me.getComboBoxValue(Me.cmbItem03), True)

                        If Me.myFileImportData.Request.UserRequestItems.TrackOnWith = True Then
                            .AddItemName(Me.getComboBoxValue(Me.cmbItem04), True)
                        End If

                End Select

            End With
            '   ===============================================================

            'データの処理実行***************************
            '   データ処理実行
            task.Delimiter = CInt(Me.txtDelimiter.Text)

            ' Splits every line on the chosen character code into CsvData, with one column per
            ' record; any result other than 1 or 9 lets processing continue.
            Select Case task.ToArray(.SettingData.FileData.LineData, colSearchItem, .SettingData.FileData.CsvData)

                Case 1
                    ' 項目のデータが取り込めない場合
                    Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(25))
                    Exit Sub

                Case 9
                    ' 分割されたデータ項目数が規定数と異なる場合
                    Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(26))
                    Exit Sub
            End Select

            ' Track import has a single name field, so only abbreviations and users need their two
            ' name rows merged.
            If Me.myFileImportData.Request.ImportItem <> EImportItem.TRACK Then
                myFileImportData.SettingData.FileData.CsvData = Me.joinName(myFileImportData.SettingData.FileData.CsvData)
            End If

            'なまえチェック
            If Me.myFileImportData.Request.ImportItem = EImportItem.USER Then

                Dim intColIndex As Integer

                ' The loop ends past the upper bound only when every record's joined name is
                ' empty, which rejects the import with message 25.
                For intColIndex = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    If myFileImportData.SettingData.FileData.CsvData(0, intColIndex) <> "" Then
                        Exit For
                    End If
                Next

                If intColIndex > myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1) Then
                    Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(25))
                    Exit Sub
                End If

            End If

            '重複チェック
            If Me.myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
                ' Abbreviations keep duplicate records; for the other items a failure during
                ' removal is reported with message 26.
                If Me.cutDuplicat() = False Then
                    Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(26))
                    Exit Sub
                End If
            End If

            ' After the merge, row 1 is the password row for both track and user imports. When the
            ' fixed-text option is chosen, every record gets the text box value there.
            If ((Me.myFileImportData.Request.ImportItem = EImportItem.TRACK Or _
                (Me.myFileImportData.Request.ImportItem = EImportItem.USER And Me.myFileImportData.Request.UserRequestItems.AuthTypeServer = False)) And _
                Me.chkPassword_Acs.Checked = True) Then

                If Me.rdoPasswordTextBox_Acs.Checked = True Then
                    Dim intRowsPassword As Integer
                    For intRowsPassword = 0 To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                        Me.myFileImportData.SettingData.FileData.CsvData(1, intRowsPassword) = Me.txtPassWord.Text
                    Next
                End If

            End If

        End With

        '入力データをクラス格納
        Me.setGUIData(False)

        'ユーザーの環境設定を一次的に変更
        Me.myFileImportData.AppSetting.Point = Me.Location

        ' Yes closes the dialog without the Closing prompt and tells the wizard to move on.
        Me.DialogResult = Windows.Forms.DialogResult.Yes

    End Sub

#End Region

End Class
End Namespace
