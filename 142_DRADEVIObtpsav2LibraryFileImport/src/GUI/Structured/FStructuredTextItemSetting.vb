' Lets the user map the fields of a delimited text file to the attributes of one import target
' (abbreviated address, tracking, or user) and turns the file lines into a grid of records. The
' Activated handler runs mySetting once. That call lays out the controls for the import item with
' setGUI and restores any saved choices with setGUIData(True). Next validates with chkData, builds
' SettingData.ItemSetting and an ordered list of attribute names, and splits the lines with
' StructuredText.ToArray. It then merges the two name rows, removes duplicate records, fills in a
' fixed password if one was typed, saves the choices and closes with Yes. Back clears the saved
' choices and closes with No, while any other way of closing asks for confirmation first.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.FFixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility

Namespace GUI.Structured
''' <summary>
''' 構造化テキスト -アトリビュート設定-
''' </summary>
''' <remarks></remarks>
Friend Class FStructuredTextItemSetting
    Inherits Base.FDialog

    ''' <summary>
    ''' Shared import state passed in by the constructor; every step reads the request and settings
    ''' from it, and Next writes ItemSetting, CsvData and the saved choices back into it.
    ''' </summary>
    Private myFileImportData As CFileImportData

    ''' <summary>
    ''' Set after the first Activated event so that the layout code runs only once for the life of
    ''' the form.
    ''' </summary>
    Private myActivate As Boolean

    ''' <summary>
    ''' Number of attribute slots for the current import item, summed up in setGUI and used by Next
    ''' to size SettingData.ItemSetting; for USER it counts the password slot even when the password
    ''' box is unchecked.
    ''' </summary>
    Private myItemSettingCount As Integer

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="objFileImportData">FileImportデータ</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objFileImportData As CFileImportData)
        InitializeComponent()
        ' Must be stored before myInit, which reads Forms, AppSetting and Request from it.
        Me.myFileImportData = objFileImportData
        Me.myInit()
    End Sub

#Region "初期処理"
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' Only the delimiter label is flagged with True; every other label and radio button below
        ' is passed False.
        Me.myFormResourceSetting(Me.ToolTip1)

        With Me.lblDelimiter_Acs
            ResourceUtl.setNecessary(.Text, True)
        End With

        With Me.lblAbbrName_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With Me.lblTrackName_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With Me.lblUserName_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With

        With Me.rdoPasswordComboBox_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With Me.rdoPasswordTextBox_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With

        With Me.lblAbbrEmail_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With Me.lblAbbrFax_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With Me.lblAbbrIFax_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With Me.lblUserEmail_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With

        With Me.lblTrackLink_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With


        ' The title shows this page's place in the wizard as "n/max", where n counts the earlier
        ' forms plus this one; with two earlier forms and FormMaxPage 5 the title reads "3/5".
        Me.Text = String.Format(Me.myGetResource(47), (CStr(Me.myFileImportData.Forms.Count + 1) & "/" & CStr(Me.myFileImportData.AppSetting.FormMaxPage)))
        Me.HelpProvider1.HelpNamespace = Me.myFileImportData.Request.CommonSetting.HelpPath

        ' Back is only offered when an earlier page exists to go back to.
        Me.btnBack_Acs.Enabled = Me.myFileImportData.Forms.Count > 0

    End Sub

    Private Sub mySetting()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '画面設定
        Me.setGUI()

        ' Runs after setGUI, so the saved values are applied on top of the lists and default
        ' selections that setGUI put in the combo boxes.
        Me.setGUIData(True)

        '区切り文字コードを全選択
        Me.txtDelimiter.SelectAll()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' 取込みアイテムにより画面設定を行う。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setGUI()
        With Me.myFileImportData
            ' Each branch hides the panels and labels its import item does not use and shrinks
            ' both the group box and Panel31 by the hidden heights so no gap is left. The
            ' Activated guard keeps these subtractions and the count updates from running a second
            ' time.
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    ' With the leading blank entry, index 1 selects FirstName for the first name
                    ' field and index 2 selects LastName for the second.
                    Me.updateDisplay_Name(Me.cmbItem011, 1)
                    Me.ToolTip1.SetToolTip(cmbItem011, Me.myGetResource(37))
                    Me.updateDisplay_Name(Me.cmbItem012, 2)
                    Me.ToolTip1.SetToolTip(cmbItem012, Me.myGetResource(38))
                    Me.lblAbbrName_Acs.Width = 280
                    Me.lblTrackName_Acs.Visible = False
                    Me.lblUserName_Acs.Visible = False

                    '24差出人指定送信に伴う短縮アドレスモード名称表示文字列変更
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

                            Me.updateDisplay_Email(Me.cmbItem03)
                            Me.ToolTip1.SetToolTip(Me.cmbItem03, Me.myGetResource(41))
                    End Select

                    'グループボックスの高さを調整(グループボックスの中に貼り付けているパネルの高さ分小さくする)
                    Me.Panel312.Visible = False
                    ' ABBR uses neither the password panel nor the tracking panel.
                    Me.Panel314.Visible = False
                    Me.grpItemSetting.Height = Me.grpItemSetting.Height - Me.Panel312.Height
                    Me.grpItemSetting.Height = Me.grpItemSetting.Height - Me.Panel314.Height
                    Panel31.Height = Panel31.Height - Me.Panel312.Height
                    Panel31.Height = Panel31.Height - Me.Panel314.Height
                    ' Two slots for ABBR: the merged name and the address of the chosen send mode.
                    Me.myItemSettingCount = 2
                Case EImportItem.TRACK
                    Me.grpItemSetting.Text = Me.myGetResource(1)
                    Me.lblTrackName_Acs.Location = Me.lblAbbrName_Acs.Location
                    Me.lblTrackName_Acs.Width = 280
                    Me.lblAbbrName_Acs.Visible = False
                    Me.lblUserName_Acs.Visible = False

                    Me.updateDisplay_Track_1(Me.cmbItem011)
                    Me.ToolTip1.SetToolTip(Me.cmbItem011, Me.myGetResource(42))
                    Me.cmbItem012.Visible = False
                    ' TRACK has a single name field, so the second combo is hidden and Panel311 is
                    ' shortened to 30. A further fixed 30 pixels is taken off both containers
                    ' below.
                    Me.Panel311.Height = 30
                    Me.updateDisplay_Track_1(Me.cmbPassWord)
                    ' The fixed tracking password typed in the text box is limited to 8
                    ' characters.
                    Me.txtPassWord.MaxLength = 8
                    Me.txtPassWord.Width = 98

                    Me.Panel313.Visible = False
                    Me.Panel314.Visible = False
                    Me.grpItemSetting.Height = Me.grpItemSetting.Height - Me.Panel313.Height
                    Me.grpItemSetting.Height = Me.grpItemSetting.Height - Me.Panel314.Height
                    Me.grpItemSetting.Height = Me.grpItemSetting.Height - 30
                    Panel31.Height = Panel31.Height - Me.Panel313.Height
                    Panel31.Height = Panel31.Height - Me.Panel314.Height
                    Panel31.Height = Panel31.Height - 30
                    ' Two slots for TRACK, name and password; Next drops the password slot when
                    ' its check box is off.
                    Me.myItemSettingCount = 2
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
                    ' USER counts start from the field's default of zero: one for the merged name,
                    ' one for a password when authentication is not server-based, one for e-mail
                    ' and one for tracking when TrackOnWith is set.
                    Me.myItemSettingCount += 1
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        ' With no blank entry the password combo defaults to FirstName.
                        Me.updateDisplay_Name(Me.cmbPassWord)
                        Me.cmbPassWord.MaxLength = 64
                        Me.myItemSettingCount += 1
                        Me.lblPasswordTextBox.Visible = False
                    Else
                        ' Server authentication needs no password column, so the password panel is
                        ' hidden and its height removed.
                        Me.Panel312.Visible = False
                        Me.grpItemSetting.Height = Me.grpItemSetting.Height - Me.Panel312.Height
                        Panel31.Height = Panel31.Height - Me.Panel312.Height
                    End If
                    Me.lblUserEmail_Acs.Location = Me.lblAbbrEmail_Acs.Location
                    Me.lblUserEmail_Acs.Width = 286
                    Me.lblAbbrEmail_Acs.Visible = False
                    Me.lblAbbrFax_Acs.Visible = False
                    Me.lblAbbrIFax_Acs.Visible = False
                    Me.updateDisplay_Email(Me.cmbItem03)
                    Me.ToolTip1.SetToolTip(Me.cmbItem03, Me.myGetResource(45))
                    Me.myItemSettingCount += 1
                    If .Request.UserRequestItems.TrackOnWith Then
                        Me.updateDisplay_Track_1(Me.cmbItem04)
                        Me.ToolTip1.SetToolTip(Me.cmbItem04, Me.myGetResource(46))
                        Me.myItemSettingCount += 1
                    Else
                        '-追跡情報なし
                        Me.Panel314.Visible = False
                        Me.grpItemSetting.Height = Me.grpItemSetting.Height - Me.Panel314.Height
                        Panel31.Height = Panel31.Height - Me.Panel314.Height
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' データを設定する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        With Me.myFileImportData.SettingData.StructuredTextSetting
            If blnToGUI Then
                ' Loading direction: copies the saved StructuredTextSetting values into the
                ' controls.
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
                ' Saving direction: marks the settings as edited and copies every control value
                ' back, so a later visit to this page shows the same choices.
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

#Region "次へ押下処理"
    ''' <summary>
    ''' 次へ押下処理
    ''' </summary>
    ''' <param name="sender">コントロール自身</param>
    ''' <param name="e">イベント(EventArgs)</param>
    ''' <remarks></remarks>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Validation failures leave the dialog open with the cursor reset; chkData has already
        ' shown a message.
        If Not Me.chkData() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Collects the attribute names in the order the file fields appear. That order must line
        ' up with the ItemSetting indexes after joinName folds the two name entries into one.
        Dim objSearchItemCollection As New Utility.SearchItem.CSearchItemDataCollection

        '-構造化テキスト文字列列より、区切り文字コード指定により、文字列で分割された
        '-項目が属性名に対応して、取得する。
        Dim objStructuredText As New StructuredText

        '-項目マッピング
        Dim intWk1 As Integer
        Dim intRow As Integer
        With Me.myFileImportData
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    ' Array bounds are upper indexes, so count - 1 gives exactly
                    ' myItemSettingCount elements; for ABBR that is 2.
                    .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(Me.myItemSettingCount - 1) {}
                Case EImportItem.TRACK
                    If Me.chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(Me.myItemSettingCount - 1) {}
                    Else
                        ' Without a tracking password only the name slot is kept: a count of 2
                        ' gives a one-element array.
                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(Me.myItemSettingCount - 2) {}
                    End If
                Case EImportItem.USER
                    If (Not .Request.UserRequestItems.AuthTypeServer) And (Not chkPassword_Acs.Checked) Then
                        ' Drops the password slot counted in setGUI when a password column is
                        ' possible but its box is unchecked. For example, name, password, e-mail
                        ' and tracking give a count of 4 but only 3 elements.
                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(Me.myItemSettingCount - 2) {}
                    Else
                        .SettingData.ItemSetting = New Data.Info.Parameter.CItemSetting(Me.myItemSettingCount - 1) {}
                    End If
            End Select

            Select Case .Request.ImportItem
                Case EImportItem.ABBR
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
                    'パスワードチェック
                    .SettingData.ItemSetting(intWk1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(18), EItems.USER_NAME, intWk1)
                    intWk1 = intWk1 + 1
                    If (Not .Request.UserRequestItems.AuthTypeServer) AndAlso Me.chkPassword_Acs.Checked Then
                        .SettingData.ItemSetting(intWk1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(19), EItems.USER_PASSWORD, intWk1)
                        intWk1 = intWk1 + 1
                    End If
                    .SettingData.ItemSetting(intWk1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(20), EItems.USER_EMAIL, intWk1)
                    intWk1 = intWk1 + 1

                    If .Request.UserRequestItems.TrackOnWith Then
                        .SettingData.ItemSetting(intWk1) = New Data.Info.Parameter.CItemSetting(Me.myGetResource(21), EItems.USER_TRACK, intWk1)
                        intWk1 = intWk1 + 1
                    End If
            End Select

            '-項目名設定
            With objSearchItemCollection
                Select Case Me.myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem011), True)
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem012), True)
                        ' The first two names are the separate name parts; joinName later merges
                        ' them into a single row, so three names here match the two ABBR item
                        ' settings.
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem03), False)

                    Case EImportItem.TRACK
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem011), False)
                        If Me.chkPassword_Acs.Checked Then
                            ' In text-box mode this adds an empty name. Its row in the grid is
                            ' later overwritten with the typed password.
                            .AddItemName(Me.getComboBoxValuePassword(), True)
                        End If

                    Case EImportItem.USER
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem011), True)
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem012), True)
                        If (Not Me.myFileImportData.Request.UserRequestItems.AuthTypeServer) AndAlso Me.chkPassword_Acs.Checked Then
                            .AddItemName(Me.getComboBoxValuePassword(), True)
                        End If
                        .AddItemName(Me.getComboBoxValue(Me.cmbItem03), True)
                        If Me.myFileImportData.Request.UserRequestItems.TrackOnWith Then
                            .AddItemName(Me.getComboBoxValue(Me.cmbItem04), True)
                        End If
                End Select
            End With

            ' Safe to convert only because chkData has already confirmed a number from 1 to 127.
            objStructuredText.Delimiter = CInt(Me.txtDelimiter.Text)
            ' Fills CsvData from the file lines using the delimiter and the name list. A result of
            ' 1 shows resource 25, a result of 9 shows resource 26, and any other result carries
            ' on.
            Select Case objStructuredText.ToArray(.SettingData.FileData.LineData, objSearchItemCollection, .SettingData.FileData.CsvData)
                Case 1
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(25))
                    Exit Sub

                Case 9
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(26))
                    Exit Sub

            End Select

            ' TRACK has only one name field, so only the other items have two name rows to merge.
            If Me.myFileImportData.Request.ImportItem <> EImportItem.TRACK Then
                Me.myFileImportData.SettingData.FileData.CsvData = Me.joinName(Me.myFileImportData.SettingData.FileData.CsvData)
            End If

            ' After the merge, row 0 holds the full name of each record. If it is empty in every
            ' record the import is refused with the same message as ToArray result 1.
            If Me.myFileImportData.Request.ImportItem = EImportItem.USER Then
                Dim i As Integer
                For i = 0 To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    If Me.myFileImportData.SettingData.FileData.CsvData(0, i) <> "" Then Exit For
                Next

                ' The loop leaves i one past the last record only when no non-empty name was
                ' found.
                If i > Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1) Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(25))
                    Exit Sub
                End If
            End If

            ' Abbreviated addresses keep duplicate records; the other items have identical records
            ' removed, and a failure there shows resource 26.
            If Me.myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
                If Not Me.cutDuplicat() Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Me.txtDelimiter.Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(26))
                    Exit Sub
                End If
            End If


            ' Row 1 is the password row: TRACK has no merge, so it follows the track name, and for
            ' USER it follows the merged name.
            If (Me.myFileImportData.Request.ImportItem = EImportItem.TRACK) Or _
             ((Me.myFileImportData.Request.ImportItem = EImportItem.USER) And _
              (Not Me.myFileImportData.Request.UserRequestItems.AuthTypeServer)) Then
                '-追跡情報のパスワードをCSVデータに設定する。
                If Me.chkPassword_Acs.Checked And Me.rdoPasswordTextBox_Acs.Checked Then
                    ' Every record gets the same typed password, replacing whatever ToArray put in
                    ' the empty-named column.
                    For intRow = 0 To CInt(Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1))
                        Me.myFileImportData.SettingData.FileData.CsvData(1, intRow) = Me.txtPassWord.Text
                    Next
                End If
            End If

            ' Settings are saved only after every step succeeded, so an early exit leaves the
            ' stored choices unchanged.
            Me.setGUIData(False)
            .AppSetting.Point = Me.Location

            ' Setting the result closes the modal dialog, and the Closing handler lets a Yes
            ' through without asking.
            Me.DialogResult = Windows.Forms.DialogResult.Yes

        End With

    End Sub
#End Region

#Region "データチェック"
    ''' <summary>データチェック</summary>
    ''' <remarks></remarks>
    Private Function chkData() As Boolean

        Dim enmError As EChkErrorCode
        With Me.txtDelimiter
            ' The delimiter must be a required number within the box's MaxLength. Its value must
            ' then lie from 1 to 127, a 7-bit character code; for example 44 passes and 0 or 200
            ' is rejected with resource 36.
            If CheckUtl.chkNumeric(.Text, True, .MaxLength, enmError) Then
                If CInt(Me.txtDelimiter.Text) < 1 Or 127 < CInt(Me.txtDelimiter.Text) Then
                    .Focus()
                    MessageUtl.Warning(Me, Me.myGetResource(36))
                    Return False
                End If
            Else
                Me.chkDataError(Me.txtDelimiter, enmError)
                Return False
            End If
        End With

        '-コンボボックス
        If Me.Panel311.Visible Then
            With Me.cmbItem011
                If Not CheckUtl.chkString(.Text, False, .MaxLength, True, False, False, enmError) Then
                    Me.chkDataError(Me.cmbItem011, enmError)
                    Return False
                End If
            End With

            With Me.cmbItem012
                If Not CheckUtl.chkString(.Text, False, .MaxLength, True, False, False, enmError) Then
                    Me.chkDataError(Me.cmbItem012, enmError)
                    Return False
                End If
            End With
        End If

        '-パスワード（追跡情報）
        If Me.Panel312.Visible Then
            If Me.chkPassword_Acs.Checked Then
                '-コンボボックス
                With Me.cmbPassWord
                    ' Only the password control enabled by the radio choice is checked, because
                    ' chkPassword_CheckedChanged disables the other one.
                    If .Enabled Then
                        If Not CheckUtl.chkString(.Text, False, .MaxLength, True, False, False, enmError) Then
                            Me.chkDataError(Me.cmbPassWord, enmError)
                            Return False
                        End If
                    End If
                End With

                '-テキストボックス
                With Me.txtPassWord
                    If .Enabled Then
                        If Not CheckUtl.chkString(.Text, False, .MaxLength, True, False, False, enmError) Then
                            Me.chkDataError(Me.txtPassWord, enmError)
                            Return False
                        End If

                        ' The typed password must pass the general string check and also the
                        ' password rules of CheckUtl.chkPassword.
                        If Not CheckUtl.chkPassword(.Text, enmError) Then
                            Me.chkDataError(Me.txtPassWord, enmError)
                            Return False
                        End If
                    End If
                End With
            End If
        End If

        If Me.Panel313.Visible Then
            With Me.cmbItem03
                If Not CheckUtl.chkString(.Text, False, .MaxLength, True, False, False, enmError) Then
                    Me.chkDataError(Me.cmbItem03, enmError)
                    Return False
                End If
            End With
        End If

        If Me.Panel314.Visible Then
            With Me.cmbItem04
                If Not CheckUtl.chkString(.Text, False, .MaxLength, True, False, False, enmError) Then
                    Me.chkDataError(Me.cmbItem04, enmError)
                    Return False
                End If
            End With
        End If

        Return True

    End Function

    ''' <summary>エラー表示を行う。</summary>
    ''' <param name="objControl">フォーカスを設定するコントロール</param>
    ''' <param name="enmChkErrorCode">エラーメッセージNO</param>
    ''' <remarks></remarks>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As EChkErrorCode)
        ' Focus moves to the failing control even for an error code with no message below; chkData
        ' still returns False in that case.
        objControl.Focus()
        Select Case enmChkErrorCode
            Case EChkErrorCode.NECESSARY
                MessageUtl.Warning(Me, Me.myGetResource(30))
            Case EChkErrorCode.MAX_LENGTH
                MessageUtl.Warning(Me, Me.myGetResource(31))
            Case EChkErrorCode.ALPHABET_OR_NUM, EChkErrorCode.ASCII
                MessageUtl.Warning(Me, Me.myGetResource(32))
            Case EChkErrorCode.YEN_ZERO
                MessageUtl.Warning(Me, Me.myGetResource(33))
            Case EChkErrorCode.PROHIBITION
                ' For prohibited characters, the message is followed by a blank line and the
                ' characters themselves: space, double quote and plus.
                MessageUtl.Warning(Me, Me.myGetResource(34) & vbNewLine & vbNewLine & "<SPC> "" +")
            Case EChkErrorCode.NUMERIC
                MessageUtl.Warning(Me, Me.myGetResource(35))
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' "+"に値を半角スペースに約する関数
    ''' </summary>
    ''' <param name="strArray">二次元配列</param>
    ''' <returns>二次元配列</returns>
    ''' <remarks></remarks>
    Private Function joinName(ByVal strArray(,) As String) As String(,)
        ' The result has one row fewer than the input; rows 0 and 1 are merged and later rows move
        ' up by one, while the record count stays the same.
        Dim strReturn(strArray.GetUpperBound(0) - 1, strArray.GetUpperBound(1)) As String
        For intCol As Integer = 0 To strArray.GetUpperBound(1)
            ' Two non-empty parts get a single space between them: ("Taro", "Yamada", "t@x")
            ' becomes ("Taro Yamada", "t@x"). If either part is empty the other is kept without
            ' padding.
            If strArray(0, intCol) <> "" And strArray(1, intCol) <> "" Then
                strReturn(0, intCol) = strArray(0, intCol) & " " & strArray(1, intCol)
            Else
                strReturn(0, intCol) = strArray(0, intCol) & strArray(1, intCol)
            End If
            For intRow As Integer = 2 To strArray.GetUpperBound(0)
                strReturn(intRow - 1, intCol) = strArray(intRow, intCol)
            Next
        Next
        Return strReturn
    End Function

    ''' <summary>
    ''' 行削除を行う。
    ''' </summary>
    ''' <remarks></remarks>
    Private Function cutDuplicat() As Boolean
        Try
            With Me.myFileImportData.SettingData.FileData
                ' One key per record, made by joining all the record's row values with ChrW(1) so
                ' a whole record can be sorted and compared as one string.
                Dim strWK As String() = New String(.CsvData.GetUpperBound(1)) {}
                ' Starts with a single empty record column; each unique record fills the last
                ' column and then adds one more.
                Dim strData(.CsvData.GetUpperBound(0), 0) As String
                Dim strChk As String = ""

                For intCol As Integer = 0 To .CsvData.GetUpperBound(1)
                    strWK(intCol) = .CsvData(0, intCol)
                    For intRow As Integer = 1 To .CsvData.GetUpperBound(0)
                        strWK(intCol) = strWK(intCol) & ChrW(1) & .CsvData(intRow, intCol)
                    Next
                Next

                ' Sorting places identical records next to each other so one pass can drop
                ' repeats. It also means the output records are in sorted order rather than file
                ' order.
                Array.Sort(strWK)

                For intCol As Integer = 0 To .CsvData.GetUpperBound(1)
                    ' Keeps a key only when it differs from the previous one. With records (Sato,
                    ' pw), (Abe, x) and (Sato, pw), the sorted keys give two columns, Abe then
                    ' Sato.
                    If strChk <> strWK(intCol) Then
                        strChk = strWK(intCol)
                        Dim strWK_Array() As String = strWK(intCol).Split(ChrW(1))
                        For intRow As Integer = 0 To strWK_Array.GetUpperBound(0)
                            ' If a field itself contained ChrW(1), the split would yield more
                            ' parts than rows; the resulting exception is caught and the method
                            ' returns False.
                            strData(intRow, strData.GetUpperBound(1)) = strWK_Array(intRow)
                        Next
                        ' ReDim Preserve can only change the last dimension, which is why records
                        ' run along dimension 1.
                        ReDim Preserve strData(.CsvData.GetUpperBound(0), strData.GetUpperBound(1) + 1)
                    End If
                Next

                ' Removes the empty column left after the last unique record; three records with
                ' two unique ones grow to three columns and end with two.
                ReDim Preserve strData(.CsvData.GetUpperBound(0), strData.GetUpperBound(1) - 1)

                .CsvData = strData
            End With

            Return True
        Catch exp As Exception
            Return False
        End Try
    End Function

#Region " ComboBox値取得 "

    ''' <summary>
    ''' パスワード：ComboboBox_Password.Valueを返す
    ''' </summary>
    ''' <returns>コンボボックス値"</returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValuePassword() As String

        ' The combo value is used only when the password box and the combo radio are both checked;
        ' in every other case an empty name is returned.
        If (Me.chkPassword_Acs.Checked) Then
            If (Me.rdoPasswordComboBox_Acs.Checked) Then
                'パスワード：ComboBox_Passwordの値を設定
                Return Me.getComboBoxValue(Me.cmbPassWord)
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function

    ''' <summary> コンボボックスの文字列を返す。
    ''' </summary>
    ''' <param name="objComboBox">対象のコンボボックス</param>
    ''' <remarks>string</remarks>
    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String

        Return objComboBox.Text

    End Function

#End Region

    ''' <summary>
    ''' 戻り押下処理
    ''' </summary>
    ''' <param name="sender">コントロール自身</param>
    ''' <param name="e">イベント(EventArgs)</param>
    ''' <remarks></remarks>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Going back discards the item mapping and replaces the saved choices with a fresh
        ' settings object, so this page starts over when it is reopened.
        Me.myFileImportData.SettingData.ItemSetting = Nothing
        Me.myFileImportData.SettingData.StructuredTextSetting = Nothing
        Me.myFileImportData.SettingData.StructuredTextSetting = New Data.Info.Parameter.CStructuredTextSetting
        Me.myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = System.Windows.Forms.DialogResult.No

    End Sub

    ''' <summary>
    ''' キャンセル時にアプリケーションを閉じる。
    ''' </summary>
    ''' <param name="sender">コントロール自身</param>
    ''' <param name="e">イベント(EventArgs)</param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without a Yes or No result goes through the confirmation in the Closing handler.
        Me.Close()
    End Sub

    Private Sub FStructuredTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Next and Back set Yes or No before the form closes, so only Cancel, the window close box
        ' and similar exits reach the prompt.
        If Not Me.DialogResult = Windows.Forms.DialogResult.Yes And Not Me.DialogResult = Windows.Forms.DialogResult.No Then
            ' Confirming closes with a Cancel result; declining keeps the form open and brings it
            ' back to the front.
            If MessageUtl.Question(Me, Me.myGetResource(29)) = System.Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub

    'コンボボックスの選択項目を設定する。
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox, ByVal intSelectIndex As Integer)
        ' The leading blank item lets index 0 mean no field, with 1 for FirstName and 2 for
        ' LastName.
        With objComboBox
            .Items.Clear()
            .Items.Add("")
            .Items.Add("FirstName")
            .Items.Add("LastName")
            .SelectedIndex = intSelectIndex
        End With
    End Sub

    ''' <summary>
    ''' Without a blank entry the list always starts on FirstName; it fills the user password combo.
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
    ''' Used for the tracking name, the tracking password combo and the user tracking combo, each
    ''' defaulting to OU.
    ''' </summary>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("OU")
            .Items.Add("Department")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Single-entry list that selects Department.
    ''' </summary>
    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("Department")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Fax numbers offered when the abbreviated send mode is FAX; defaults to OfficeFAXPhoneNumber.
    ''' </summary>
    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("OfficeFAXPhoneNumber")
            .Items.Add("HomeFAXPhoneNumber")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' E-mail attributes used for EMAIL and IFAX modes and for user e-mail; defaults to
    ''' InternetAddress.
    ''' </summary>
    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("InternetAddress")
            .Items.Add("MailAddress")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' One handler for the check box and both radio buttons keeps the enabled state in step, and
    ''' chkData relies on that state to pick which password control to check. When the box is
    ''' checked, the text box and its label are enabled whenever the combo radio is not checked.
    ''' </summary>
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoPasswordComboBox_Acs.CheckedChanged, chkPassword_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged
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

    ''' <summary>表示処理 </summary>
    ''' <param name="sender">コントロール自身</param>
    ''' <param name="e">イベント(EventArgs)</param>
    ''' <remarks></remarks>
    Private Sub FStructuredTextItemSetting_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated

        '-1度だけ呼ばれる様にする
        If Not Me.myActivate Then
            Me.mySetting()
            Me.myActivate = True
        End If

    End Sub

    '区切り文字コードを全選択
    Private Sub txtDelimiter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelimiter.GotFocus
        ' Selecting the whole text lets a new code replace the old one by typing.
        Me.txtDelimiter.SelectAll()
    End Sub

    'コンボボックスを全選択
    Private Sub cmbItem011_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem011.GotFocus
        ' Each combo and password box selects all its text on focus so a typed value replaces the
        ' current one.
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

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file set from CommonSetting.HelpPath in myInit, using the help keyword
        ' registered for this form.
        System.Windows.Forms.Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub
End Class
End Namespace
