' Lets the user pick which LDIF attributes feed each import field for the chosen import kind
' (ABBR, TRACK or USER), how a password is supplied, and which code page to read with, then turns
' the loaded file into the record table later steps use. The dialog shares one CFileImportData
' with the rest of the wizard. setGUI lays out the controls and counts fields on first activation,
' and setGUIData copies control state to and from SettingData.LdfSetting. The Next handler builds
' SettingData.ItemSetting, parses the file through Utility.Ldif.ToArray into FileData.CsvData,
' drops duplicate records for TRACK and USER, and closes with DialogResult.Yes. Back resets this
' page's settings and closes with DialogResult.No, and any other close asks for confirmation
' first.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.FFixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Base
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility.SearchItem

Namespace GUI.Ldf
    ''' <summary>
    ''' One wizard page shown as a modal dialog. Its outcome reaches the caller only through
    ''' DialogResult (Yes for next, No for back, Cancel for a confirmed close) and through the
    ''' changes it makes to the shared CFileImportData.
    ''' </summary>
    Friend Class FLdifItemSetting
        Inherits FDialog

#Region " 定数宣言 "

#End Region

#Region " 変数宣言 "
        ''' <summary>
        ''' Wizard state shared with the caller and the other pages. This page reads Request and
        ''' AppSetting from it and writes SettingData and AppSetting.Point back into the same
        ''' object.
        ''' </summary>
        Private myFileImportData As CFileImportData '// ファイルからの読込みデータ

        ''' <summary>
        ''' Becomes True after the first Activated event, so that layout and data loading run only
        ''' once even though the form is re-activated after every message box.
        ''' </summary>
        Private myActivate As Boolean

        ''' <summary>
        ''' Number of fields the current import kind can produce, counting the password slot when
        ''' one is possible. It starts at 0 and is set only by setGUI, and btnNext_Acs_Click derives
        ''' the ItemSetting array size from it.
        ''' </summary>
        Private myItemSettingCount As Integer

#End Region

#Region " コンストラクタ "

        '// 1.コンストラクタ
        Public Sub New(ByVal objFileImportData As CFileImportData)

            '===== <処理概要> =====================================================
            '   コンストラクタ（デフォルト）
            '   [書式]
            '       Public Sub New(ByVal objFileImportData As CFileImportData)
            '   [引数]
            '       ARG1 : ファイルインポート情報
            '===== </処理概要> ====================================================

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。
            myFileImportData = objFileImportData
            ' Must come after InitializeComponent, because myInit reads and sets designer-created
            ' controls.
            myInit()
        End Sub
#End Region

#Region " 内部メソッド（初期処理、最終処理） "

        '// 2.画面項目の初期化
        Private Sub myInit()

            '===== <処理概要> =====================================================
            '   画面項目の初期化
            '   [書式]
            '       Private Sub myInit()
            '===== </処理概要> ====================================================

            '// 画面項目名(LABEL、BUTTON、GROUPBOX、TAB、RADIOBUTTON、MENU)
            Me.myFormResourceSetting(Me.ToolTip1)

            ' Each of these captions is passed to ResourceUtl.setNecessary with False after the
            ' form resources have been applied to the controls.
            Call ResourceUtl.setNecessary(lblAbbrName_Acs.Text, False)
            Call ResourceUtl.setNecessary(lblTrackName_Acs.Text, False)
            Call ResourceUtl.setNecessary(lblUserName_Acs.Text, False)

            Call ResourceUtl.setNecessary(rdoPasswordComboBox_Acs.Text, False)
            Call ResourceUtl.setNecessary(rdoPasswordTextBox_Acs.Text, False)

            Call ResourceUtl.setNecessary(lblAbbrEmail_Acs.Text, False)
            Call ResourceUtl.setNecessary(lblAbbrFax_Acs.Text, False)
            Call ResourceUtl.setNecessary(lblAbbrIFax_Acs.Text, False)
            Call ResourceUtl.setNecessary(lblUserEmail_Acs.Text, False)
            Call ResourceUtl.setNecessary(lblTrackLink_Acs.Text, False)

            ' The resource string is used as a format pattern that receives the page indicator.
            ' The current page is the number of forms already in the wizard plus one; for example,
            ' two earlier forms and a FormMaxPage of 5 give "3/5".
            Me.Text = String.Format(myGetResource(44), _
                        myFileImportData.Forms.Count + 1 & "/" & _
                        myFileImportData.AppSetting.FormMaxPage)

            ' The Help link reuses this path as the help file in lnkHelp_LinkClicked.
            Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

            ' Back is only meaningful when an earlier page exists, so the first page (no earlier
            ' forms) keeps it disabled.
            btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

        End Sub

        '// 3.各項目の設定
        Private Sub mySetting()

            '===== <処理概要> =====================================================
            '   各項目の設定
            '   [書式]
            '       Private Sub mySetting()
            '===== </処理概要> ====================================================

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' setGUI must run first: it fills the combo boxes with their default lists and
            ' selections, and setGUIData(True) then overwrites the combo texts with any values
            ' saved from an earlier visit.
            Call setGUI()
            ' Setting the radio buttons here raises their CheckedChanged handlers, which enable or
            ' disable the password and code-page controls to match the restored state.
            Call setGUIData(True)

            cmbItem01.SelectAll()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Sub

        '// 4.画面の設定
        Private Sub setGUI()

            '===== <処理概要> =====================================================
            '   画面の設定
            '   [書式]
            '       Private Sub setGUI()
            '===== </処理概要> ====================================================

            With myFileImportData
                ' Each branch shows only the controls relevant to the import kind and sets
                ' myItemSettingCount. Any Case value other than the three listed leaves the layout
                ' untouched and the count at 0.
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR '宛先
                        Call updateDisplay_Name(cmbItem01)
                        Me.ToolTip1.SetToolTip(Me.cmbItem01, myGetResource(43))

                        ' In every branch, the one name label kept visible takes the position of
                        ' lblAbbrName_Acs and a width of 286, so the remaining caption always sits
                        ' in the same place.
                        lblAbbrName_Acs.Width = 286
                        lblTrackName_Acs.Visible = False
                        lblUserName_Acs.Visible = False

                        ' The send mode decides the group caption, the single label shown for the
                        ' second field and the attribute list in cmbItem03. EMAIL and IFAX both
                        ' use the e-mail attribute list.
                        Select Case .SettingData.AbbrSendModeSelected
                            Case EAbbrSendMode.EMAIL ' E-Mail
                                Me.grpItemSetting.Text = myGetResource(2)

                                lblAbbrEmail_Acs.Width = 286
                                lblAbbrFax_Acs.Visible = False
                                lblAbbrIFax_Acs.Visible = False
                                lblUserEmail_Acs.Visible = False

                                Call updateDisplay_Email(cmbItem03)
                                Me.ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(36))

                            Case EAbbrSendMode.FAX ' FAX
                                Me.grpItemSetting.Text = myGetResource(3)

                                lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                                lblAbbrFax_Acs.Width = 286
                                lblAbbrEmail_Acs.Visible = False
                                lblAbbrIFax_Acs.Visible = False
                                lblUserEmail_Acs.Visible = False

                                Call updateDisplay_Fax(cmbItem03)
                                Me.ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(37))

                            Case EAbbrSendMode.IFAX ' インターネットFAX
                                Me.grpItemSetting.Text = myGetResource(4)

                                lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                                lblAbbrIFax_Acs.Width = 286
                                lblAbbrEmail_Acs.Visible = False
                                lblAbbrFax_Acs.Visible = False
                                lblUserEmail_Acs.Visible = False

                                Call updateDisplay_Email(cmbItem03)
                                Me.ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(38))
                        End Select

                        ' ABBR shows neither the password row nor the fourth-field row. Each
                        ' hidden panel's height is taken off the inner panel, the group box and
                        ' the outer panel so the dialog closes up the gap.
                        Me.Panel312.Visible = False
                        Me.Panel314.Visible = False
                        ' These subtractions are cumulative, so they rely on setGUI running only
                        ' once, which the myActivate guard in the Activated handler ensures.
                        Me.Panel31.Height -= (Me.Panel312.Height)
                        Me.Panel31.Height -= (Me.Panel314.Height)
                        Me.grpItemSetting.Height -= (Me.Panel312.Height)
                        Me.grpItemSetting.Height -= (Me.Panel314.Height)
                        Me.Panel3.Height -= (Me.Panel312.Height)
                        Me.Panel3.Height -= (Me.Panel314.Height)

                        ' ABBR always yields exactly two fields: name and one address field.
                        myItemSettingCount = 2

                    ' TRACK keeps the name row and the password row and hides the other two.
                    Case EImportItem.TRACK '部門
                        Me.grpItemSetting.Text = myGetResource(1)

                        lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                        lblTrackName_Acs.Width = 286
                        lblAbbrName_Acs.Visible = False
                        lblUserName_Acs.Visible = False

                        Call updateDisplay_Track_1(cmbItem01)
                        Me.ToolTip1.SetToolTip(Me.cmbItem01, myGetResource(39))

                        ' The password combo is offered the same attribute list as the name combo.
                        Call updateDisplay_Track_1(cmbPassword)

                        ' With a maximum length of 8, chkData also limits typed TRACK passwords to
                        ' 8 characters, since it reads this MaxLength.
                        txtPassWord.MaxLength = 8
                        txtPassWord.Width = 98

                        Me.Panel313.Visible = False
                        Me.Panel314.Visible = False
                        Me.Panel31.Height -= (Me.Panel313.Height)
                        Me.Panel31.Height -= (Me.Panel314.Height)
                        Me.grpItemSetting.Height -= (Me.Panel313.Height)
                        Me.grpItemSetting.Height -= (Me.Panel314.Height)
                        Me.Panel3.Height -= (Me.Panel313.Height)
                        Me.Panel3.Height -= (Me.Panel314.Height)

                        ' Two slots: name and password. btnNext_Acs_Click drops the password slot
                        ' when the password box is unchecked.
                        myItemSettingCount = 2

                    Case EImportItem.USER 'ユーザ
                        Me.grpItemSetting.Text = myGetResource(1)

                        lblUserName_Acs.Location = lblAbbrName_Acs.Location
                        lblUserName_Acs.Width = 286
                        lblAbbrName_Acs.Visible = False
                        lblTrackName_Acs.Visible = False

                        Call updateDisplay_Name(cmbItem01)
                        Me.ToolTip1.SetToolTip(Me.cmbItem01, myGetResource(40))

                        ' USER builds its count step by step from the field's current value, which
                        ' is 0 because setGUI runs once: name 1, password 1 unless server
                        ' authentication is on, e-mail 1, and track 1 when TrackOnWith is set. For
                        ' example, local authentication with track gives 4, and server
                        ' authentication without track gives 2.
                        myItemSettingCount = myItemSettingCount + 1

                        ' Without server authentication a password column is possible and is
                        ' chosen from an attribute combo that accepts up to 64 characters.
                        ' Otherwise the password row is removed from the layout.
                        If Not .Request.UserRequestItems.AuthTypeServer Then

                            Call updateDisplay_Name(cmbPassword)
                            Me.cmbPassword.MaxLength = 64

                            myItemSettingCount = myItemSettingCount + 1
                            ' Only the label is hidden. txtPassWord stays on the row and remains
                            ' available through the text-box radio button.
                            lblPassWord.Visible = False
                        Else
                            ' With server authentication no password column is imported, so the
                            ' password row's height is removed from all three containers before
                            ' the row is hidden.
                            Me.Panel31.Height -= (Me.Panel312.Height)
                            Me.grpItemSetting.Height -= (Me.Panel312.Height)
                            Me.Panel3.Height -= (Me.Panel312.Height)
                            Me.Panel312.Visible = False
                        End If


                        lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                        lblUserEmail_Acs.Width = 286
                        lblAbbrEmail_Acs.Visible = False
                        lblAbbrFax_Acs.Visible = False
                        lblAbbrIFax_Acs.Visible = False

                        Call updateDisplay_Email(cmbItem03)
                        Me.ToolTip1.SetToolTip(Me.cmbItem03, myGetResource(41))

                        myItemSettingCount = myItemSettingCount + 1

                        ' The fourth row (track attribute) appears only when TrackOnWith is set.
                        ' Otherwise its height is removed the same way as the password row.
                        If .Request.UserRequestItems.TrackOnWith Then
                            Call updateDisplay_Track_2(cmbItem04)
                            Me.ToolTip1.SetToolTip(Me.cmbItem04, myGetResource(42))

                            myItemSettingCount = myItemSettingCount + 1
                        Else
                            Me.Panel31.Height -= (Me.Panel314.Height)
                            Me.grpItemSetting.Height -= (Me.Panel314.Height)
                            Me.Panel3.Height -= (Me.Panel314.Height)
                            Me.Panel314.Visible = False
                        End If

                End Select


            End With

        End Sub


        '// 画面のデータを設定
        Private Sub setGUIData(ByVal blnToGUI As Boolean)

            '===== <処理概要> =====================================================
            '   画面にデータを受け渡します。
            '   [書式]
            '       Private Sub setGUIData(ByVal blnToGUI As Boolean)
            '   [引数]
            '       ARG1 : ファイルからの受け渡しを設定します。
            '               True - Structureから画面へ。
            '               False - 画面からStructureへ。
            '   [戻り値]
            '===== </処理概要> ====================================================

            With myFileImportData.SettingData.LdfSetting
                ' True loads the saved settings into the controls and False stores the controls
                ' into the settings. The code-page names are only loaded, never stored, because
                ' the labels merely display names kept in LdfSetting by other code.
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
                    ' The default and manual code-page names are shown in labels. Their numeric
                    ' codes stay in LdfSetting and are read directly by btnNext_Acs_Click.
                    lblCodePageDefault_No.Text = .CodePageDefaultName
                    rdoCodePageManual_Acs.Checked = .CodePageManual
                    lblCodePageManual_No.Text = .CodePageManualName

                Else
                    ' Marks the stored settings as edited when the user has pressed Next.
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

#Region " [処理]次へ "
        ''' <summary>
        ''' Order matters here: validate input, size and fill ItemSetting, list the attributes to
        ''' extract, choose the code page, parse the file, remove duplicates, inject a typed
        ''' password, and only then save the control state and close. Every early exit restores the
        ''' default cursor and leaves the dialog open without saving anything from this page.
        ''' </summary>
        Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

            '===== <処理概要> =====================================================
            '   [処理]次へ
            '   [書式]
            '       Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
            '   [引数]
            '       ARG1 : 
            '   [戻り値]
            '       なし
            '===== </処理概要> ====================================================

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If Not chkData() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return
            End If

            ' Stays 0 if none of the three code-page radio buttons is checked.
            Dim lngCodePage As Integer
            ' Collects the attribute names to extract, in the same order as the ItemSetting
            ' entries built below, so extracted columns line up with item indexes.
            Dim objSearchData As New CSearchItemDataCollection
            Dim intCounter As Integer
            Dim intIndex As Integer
            Dim objLdif As New Utility.Ldif

            '// ITEMSETTINGを作成する
            With myFileImportData
                '// 必要な数を事前に保持することで、ARRAYの拡張を行わないようにする。
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR '宛先
                        ' The array is sized once from myItemSettingCount, and one slot is removed
                        ' when the password field is possible but its box is unchecked. For
                        ' example, TRACK unchecked gives count 2 minus 2, which is index 0, so one
                        ' slot for the name.
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Case EImportItem.TRACK '部門
                        If chkPassword_Acs.Checked Then
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                        Else
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                        End If
                    Case EImportItem.USER 'ユーザ
                        ' For USER, myItemSettingCount already excludes the password slot under
                        ' server authentication. One slot is therefore removed only when local
                        ' authentication is used and the password box is unchecked. For example,
                        ' local authentication with track and no password gives count 4, upper
                        ' bound 2, and slots for name, e-mail and track.
                        If Not .Request.UserRequestItems.AuthTypeServer And Not chkPassword_Acs.Checked Then
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                        Else
                            ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                        End If
                End Select

                ' Each CItemSetting receives its own array position as its index, so entry k
                ' describes column k of the parsed data.
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR '宛先
                        .SettingData.ItemSetting(0) _
                            = New CItemSetting(myGetResource(12), _
                                                EItems.ABBR_NAME, _
                                                0)

                        Select Case .SettingData.AbbrSendModeSelected
                            Case EAbbrSendMode.EMAIL ' E-Mail
                                .SettingData.ItemSetting(1) _
                                   = New CItemSetting(myGetResource(13), _
                                                   EItems.ABBR_EMAIL, _
                                                   1)
                            Case EAbbrSendMode.FAX ' FAX
                                .SettingData.ItemSetting(1) _
                                   = New CItemSetting(myGetResource(14), _
                                                   EItems.ABBR_FAX, _
                                                   1)

                            Case EAbbrSendMode.IFAX ' インターネットFAX
                                .SettingData.ItemSetting(1) _
                                   = New CItemSetting(myGetResource(15), _
                                                   EItems.ABBR_IFAX, _
                                                   1)
                        End Select

                    Case EImportItem.TRACK '部門
                        .SettingData.ItemSetting(0) _
                            = New CItemSetting(myGetResource(16), _
                                                EItems.TRACK_NAME, _
                                                0)

                        If chkPassword_Acs.Checked Then
                            .SettingData.ItemSetting(1) _
                                = New CItemSetting(myGetResource(17), _
                                                    EItems.TRACK_PASSWORD, _
                                                    1)
                        End If

                    Case EImportItem.USER 'ユーザ
                        ' intIndex starts at 0 and moves forward only for the fields actually
                        ' present, which keeps the USER entries packed without gaps in the order
                        ' name, password, e-mail, track.
                        .SettingData.ItemSetting(intIndex) _
                            = New CItemSetting(myGetResource(18), _
                                                EItems.USER_NAME, _
                                                intIndex)
                        intIndex = intIndex + 1

                        If Not .Request.UserRequestItems.AuthTypeServer Then
                            If chkPassword_Acs.Checked Then
                                .SettingData.ItemSetting(intIndex) _
                                    = New CItemSetting(myGetResource(19), _
                                                        EItems.USER_PASSWORD, _
                                                        intIndex)
                                intIndex = intIndex + 1
                            End If
                        End If

                        .SettingData.ItemSetting(intIndex) _
                            = New CItemSetting(myGetResource(20), _
                                                EItems.USER_EMAIL, _
                                                intIndex)
                        intIndex = intIndex + 1

                        If .Request.UserRequestItems.TrackOnWith Then
                            .SettingData.ItemSetting(intIndex) _
                                = New CItemSetting(myGetResource(21), _
                                                    EItems.USER_TRACK, _
                                                    intIndex)
                            intIndex = intIndex + 1
                        End If
                End Select

            End With

            '// 項目設定
            With objSearchData
                ' The field order here must match the ItemSetting order above. Password entries
                ' use getComboBoxValuePassword, which yields an empty name in text-box mode
                ' because that value is typed in rather than read from the file.
                Select Case myFileImportData.Request.ImportItem

                    Case EImportItem.ABBR '宛先
                        .AddItemName(getComboBoxValue(cmbItem01), True)

                        .AddItemName(getComboBoxValue(cmbItem03), False)

                    Case EImportItem.TRACK '部門
                        .AddItemName(getComboBoxValue(cmbItem01), False)

                        If chkPassword_Acs.Checked Then
                            .AddItemName(getComboBoxValuePassword(), True)
                        End If

                    Case EImportItem.USER 'ユーザ
                        .AddItemName(getComboBoxValue(cmbItem01), False)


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

            '// CodepageとAbbr系、アトリビュートの選択を検討する
            If rdoCodePageUtf8_Acs.Checked Then
                ' 65001 is the Windows code page identifier for UTF-8.
                lngCodePage = 65001
            ElseIf rdoCodePageDefault_Acs.Checked Then
                lngCodePage = myFileImportData.SettingData.LdfSetting.CodePageDefaultCode
            ElseIf rdoCodePageManual_Acs.Checked Then
                lngCodePage = myFileImportData.SettingData.LdfSetting.CodePageManualCode
            End If

            ' Parses the raw file data and its lines into FileData.CsvData using the collected
            ' attribute names and the chosen code page. Results 1 and 9 abort with their own
            ' warnings, and any other result lets processing continue.
            Select Case objLdif.ToArray(myFileImportData.SettingData.FileData.Data, _
                                    myFileImportData.SettingData.FileData.LineData, _
                                    objSearchData, _
                                    lngCodePage, _
                                    myFileImportData.SettingData.FileData.CsvData)
                Case 1
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Call MessageUtl.Warning(Me, myGetResource(25))
                    Me.Activate()

                    Exit Sub
                Case 9
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Call MessageUtl.Warning(Me, myGetResource(26))
                    Me.Activate()

                    Exit Sub
            End Select

            ' Duplicate removal runs only for TRACK and USER, so ABBR keeps every parsed record,
            ' including repeats. A failure reuses the warning shown for parse result 9.
            If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
                If Not cutDuplicat() Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Call MessageUtl.Warning(Me, myGetResource(26))
                    Me.Activate()

                    Exit Sub
                End If
            End If

            ' A typed password applies only where a password column exists (TRACK, or USER without
            ' server authentication) and the text-box mode is selected. In that case the same text
            ' is written into every record.
            If (myFileImportData.Request.ImportItem = EImportItem.TRACK Or _
                (myFileImportData.Request.ImportItem = EImportItem.USER And _
                    Not myFileImportData.Request.UserRequestItems.AuthTypeServer)) _
                        And (Me.chkPassword_Acs.Checked And rdoPasswordTextBox_Acs.Checked) Then
                ' CsvData is indexed (field, record). Field 1 is the password slot, because name
                ' is always slot 0 and the password directly follows it when present.
                For intCounter = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    myFileImportData.SettingData.FileData.CsvData(1, intCounter) = txtPassWord.Text
                Next
            End If

            '// 保持
            Call setGUIData(False)

            '// 画面位置を保持
            myFileImportData.AppSetting.Point = Me.Location

            '// 閉じる
            Me.DialogResult = DialogResult.Yes

        End Sub

        '//　データの正規表現チェック
        Private Function chkData() As Boolean

            ' Filled by the CheckUtl calls and passed to chkDataError so the right warning can be
            ' chosen.
            Dim enmChkErrorCode As EChkErrorCode

            ' The typed password is checked only when its row is shown, the password box is ticked
            ' and the text box is enabled, which means text-box mode. Attribute names from the
            ' combos are not validated here.
            If Me.Panel312.Visible Then
                If Me.chkPassword_Acs.Checked Then
                    If Me.txtPassWord.Enabled Then
                        ' The length limit comes from the text box itself, so it follows whatever
                        ' MaxLength setGUI or the designer gave it (8 for TRACK). The first failed
                        ' check stops validation and moves focus to the field.
                        If Not CheckUtl.chkString(Me.txtPassWord.Text, False, Me.txtPassWord.MaxLength, True, False, False, enmChkErrorCode) Then
                            Call chkDataError(txtPassWord, enmChkErrorCode)
                            Return False
                        End If
                        If Not CheckUtl.chkPassword(Me.txtPassWord.Text, enmChkErrorCode) Then
                            Call chkDataError(txtPassWord, enmChkErrorCode)
                            Return False
                        End If
                    End If
                End If
            End If

            If Me.rdoCodePageManual_Acs.Checked Then
                ' An empty label means no manual code page is chosen.
                ' btnCodePageSetting_AcsD_Click clears the name when that dialog is not confirmed,
                ' so a cancelled choice is caught here.
                If lblCodePageManual_No.Text = "" Then
                    Me.rdoCodePageManual_Acs.Focus()
                    MessageUtl.Warning(Me, myGetResource(35))
                    Return False
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' Moves focus to the failing control and then shows the warning that matches the error
        ''' code. Codes not listed show no message, though the caller still treats the input as
        ''' invalid.
        ''' </summary>
        Private Sub chkDataError(ByVal objControl As System.Windows.Forms.Control, ByVal enmChkErrorCode As EChkErrorCode)

            '===== <処理概要> =====================================================
            '   データチェックエラー
            '   [書式]
            '       Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As EChkErrorCode)
            '===== </処理概要> ====================================================

            objControl.Focus()

            Select Case enmChkErrorCode

                Case EChkErrorCode.NECESSARY
                    Call MessageUtl.Warning(Me, myGetResource(30))

                Case EChkErrorCode.MAX_LENGTH
                    Call MessageUtl.Warning(Me, myGetResource(31))

                Case EChkErrorCode.ALPHABET_OR_NUM, EChkErrorCode.ASCII
                    Call MessageUtl.Warning(Me, myGetResource(32))

                Case EChkErrorCode.YEN_ZERO
                    Call MessageUtl.Warning(Me, myGetResource(33))

                Case EChkErrorCode.PROHIBITION
                    ' The message is followed by the characters to avoid, written out literally
                    ' after a blank line.
                    Call MessageUtl.Warning(Me, myGetResource(34) & vbCrLf & vbCrLf & "<SPC> "" +")

            End Select

        End Sub

        ''' <summary>
        ''' Removes identical records from FileData.CsvData. Each record is joined into one string
        ''' with ChrW(1) between fields, the strings are sorted so equal records become adjacent,
        ''' and only the first of each run is split back into fields. As a result, the surviving
        ''' records come out in sorted order, not file order. Any exception makes it return False
        ''' and leaves CsvData unchanged.
        ''' </summary>
        Private Function cutDuplicat() As Boolean

            '===== <処理概要> =====================================================
            '   重複データ排除
            '   [書式]
            '   Private Function cutDuplicat() As Boolean
            '   [戻り値]
            '       True - 成功
            '       False - 失敗
            '===== </処理概要> ====================================================

            Try
                Dim BeCut As String
                Dim NewCsvData As String(,)
                Dim SortCsvData As String()
                Dim getBackSort As String()

                With myFileImportData.SettingData.FileData
                    ' One joined string per record (second dimension), and a result table that
                    ' starts with a single empty record column.
                    ReDim SortCsvData(.CsvData.GetUpperBound(1))
                    ReDim NewCsvData(.CsvData.GetUpperBound(0), 0)
                    BeCut = ""

                    For i As Integer = 0 To .CsvData.GetUpperBound(1)
                        SortCsvData(i) = .CsvData(0, i)

                        For j As Integer = 1 To .CsvData.GetUpperBound(0)
                            ' Example: a record with fields "a" and "x" becomes "a" & ChrW(1) &
                            ' "x". A field that itself contains ChrW(1) would split into extra
                            ' parts later, and writing past the field dimension throws, which the
                            ' Catch turns into False.
                            SortCsvData(i) += ChrW(1) + .CsvData(j, i)
                        Next j
                    Next i
                    ' Sorting puts identical joined strings next to each other, which lets a
                    ' single comparison with the previous kept string detect every duplicate.
                    Array.Sort(SortCsvData)

                    For i As Integer = 0 To .CsvData.GetUpperBound(1)
                        ' BeCut holds the last kept string, so only the first string of each run
                        ' of equal strings is copied.
                        If BeCut <> SortCsvData(i) Then
                            BeCut = SortCsvData(i)
                            getBackSort = SortCsvData(i).Split(ChrW(1))
                            For j As Integer = 0 To getBackSort.GetUpperBound(0)
                                ' Always writes into the last record column, which is the empty
                                ' spare one at this point.
                                NewCsvData(j, NewCsvData.GetUpperBound(1)) = getBackSort(j)
                            Next

                            ' Adds a fresh spare column after every kept record. Only the last
                            ' dimension can change under ReDim Preserve, which is why records are
                            ' stored along the second dimension.
                            ReDim Preserve NewCsvData(.CsvData.GetUpperBound(0), NewCsvData.GetUpperBound(1) + 1)
                        End If
                    Next i

                    ' Trims the one spare column left after the loop. For example, records (a,x),
                    ' (b,y), (a,x) sort into a,a,b, keep two, and leave columns 0 and 1.
                    ReDim Preserve NewCsvData(.CsvData.GetUpperBound(0), NewCsvData.GetUpperBound(1) - 1)

                    .CsvData = NewCsvData
                End With

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns the chosen password attribute only when the password box is ticked and combo
        ''' mode is selected. Otherwise it returns an empty string, and the password is either
        ''' absent or typed in.
        ''' </summary>
        Private Function getComboBoxValuePassword() As String
            Return If(Me.chkPassword_Acs.Checked, If(Me.rdoPasswordComboBox_Acs.Checked, getComboBoxValue(cmbPassword), ""), "")
        End Function

        Private Function getComboBoxValue(ByVal objComboBox As System.Windows.Forms.ComboBox) As String

            '===== <処理概要> =====================================================
            '   項目の設定
            '   [書式]
            '       Private Function getComboBoxValue(ByVal objComboBox As System.Windows.Forms.ComboBox) As String
            '   [引数]
            '       ARG1 : 操作するコンボボックス
            '   [戻り値]
            '       コンボボックスの現在選択中の値
            '===== </処理概要> ====================================================

            Return objComboBox.Text

        End Function

#End Region

#Region " [処理]戻る "
        ''' <summary>
        ''' Discards what this page set up so the page starts from a fresh CLdfSetting when shown
        ''' again. It keeps the window position for the next page and closes with No so the caller
        ''' goes back.
        ''' </summary>
        Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click


            '===== <処理概要> =====================================================
            '   [処理]戻る
            '   [書式]
            '       Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </処理概要> ====================================================

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            With myFileImportData
                ' The array built by a previous Next is dropped as well, because its layout
                ' depends on choices that may change when the page is revisited.
                .SettingData.ItemSetting = Nothing
                .SettingData.LdfSetting = Nothing
                .SettingData.LdfSetting = New CLdfSetting
                .AppSetting.Point = Me.Location
            End With

            Me.DialogResult = DialogResult.No

        End Sub
#End Region

#Region " キャンセル "
        ''' <summary>
        ''' Close goes through the Closing handler below, so Cancel still asks for confirmation.
        ''' </summary>
        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

            '===== <処理概要> =====================================================
            '   [処理]キャンセル
            '   [書式]
            '       Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </処理概要> ====================================================
            Call Me.Close()

        End Sub
#End Region

#Region " [閉じる]確認有り "
        ''' <summary>
        ''' DialogResult Yes or No means Next or Back has already finished its work, so the form
        ''' closes silently. Any other close, such as the Cancel button or the window's close box,
        ''' asks the user first and turns a confirmed close into DialogResult.Cancel.
        ''' </summary>
        Private Sub FLdifItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

            '===== <処理概要> =====================================================
            '   [閉じる]確認有り
            '   [書式]
            '       Private Sub FLdifItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </処理概要> ====================================================

            '// 何れかのボタンでウィンドウが閉じられていないか
            If Me.DialogResult <> DialogResult.Yes And Me.DialogResult <> DialogResult.No Then

                '// バックグランド処理 -> OK
                If MessageUtl.Question(Me, myGetResource(29)) = DialogResult.Yes Then

                    '// ユーザ操作により閉じる
                    e.Cancel = False

                    '// キャンセル
                    Me.DialogResult = DialogResult.Cancel
                Else
                    ' The close is stopped and the dialog stays open with its current input.
                    e.Cancel = True
                    Me.Activate()
                End If
            End If

        End Sub
#End Region

#Region " [処理]コンボのセットアップ "
        ''' <summary>
        ''' Offers the name attribute choices and selects the first as the default, which
        ''' setGUIData(True) may then replace with a saved value.
        ''' </summary>
        Private Sub updateDisplay_Name(ByVal objComboBox As System.Windows.Forms.ComboBox)

            '===== <<処理概要>> =====================================================
            '   [処理]コンボのセットアップ
            '   [書式]
            '       Private Sub updateDisplay_Name(ByVal objComboBox As System.Windows.Forms.ComboBox)
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </<処理概要>> ====================================================

            With objComboBox
                .Items.Clear()
                .Items.Add("cn")
                .Items.Add("givenName")
                .Items.Add("Sn")
                .SelectedIndex = 0
            End With

        End Sub

        ''' <summary>
        ''' Offers the e-mail attribute choices, used for ABBR e-mail and Internet fax and for USER
        ''' e-mail, with the first selected by default.
        ''' </summary>
        Private Sub updateDisplay_Email(ByVal objComboBox As System.Windows.Forms.ComboBox)

            '===== <<処理概要>> =====================================================
            '   [処理]コンボのセットアップ
            '   [書式]
            '       Private Sub updateDisplay_Email(ByVal objComboBox As System.Windows.Forms.ComboBox)
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </<処理概要>> ====================================================

            With objComboBox
                .Items.Clear()
                .Items.Add("mail")
                .Items.Add("rfc822Mailbox")
                .SelectedIndex = 0
            End With

        End Sub

        ''' <summary>
        ''' The fax list has a single attribute, so the fax combo starts on that one.
        ''' </summary>
        Private Sub updateDisplay_Fax(ByVal objComboBox As System.Windows.Forms.ComboBox)

            '===== <<処理概要>> =====================================================
            '   [処理]コンボのセットアップ
            '   [書式]
            '       Private Sub updateDisplay_Fax(ByVal objComboBox As System.Windows.Forms.ComboBox)
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </<処理概要>> ====================================================

            With objComboBox
                .Items.Clear()
                .Items.Add("facsimiletelephoneNumber")
                .SelectedIndex = 0
            End With

        End Sub

        ''' <summary>
        ''' Used both for the TRACK name combo and for the TRACK password combo.
        ''' </summary>
        Private Sub updateDisplay_Track_1(ByVal objComboBox As System.Windows.Forms.ComboBox)

            '===== <<処理概要>> =====================================================
            '   [処理]コンボのセットアップ
            '   [書式]
            '       Private Sub updateDisplay_Track_1(ByVal objComboBox As System.Windows.Forms.ComboBox)
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </<処理概要>> ====================================================

            With objComboBox
                .Items.Clear()
                .Items.Add("Ou")
                .Items.Add("department")
                .SelectedIndex = 0
            End With

        End Sub

        ''' <summary>
        ''' Offers the same list as updateDisplay_Track_1, but for the USER fourth field.
        ''' </summary>
        Private Sub updateDisplay_Track_2(ByVal objComboBox As System.Windows.Forms.ComboBox)

            '===== <<処理概要>> =====================================================
            '   [処理]コンボのセットアップ
            '   [書式]
            '       Private Sub updateDisplay_Track_2(ByVal objComboBox As System.Windows.Forms.ComboBox)
            '   [引数]
            '       なし
            '   [戻り値]
            '       なし
            '===== </<処理概要>> ====================================================

            With objComboBox
                .Items.Clear()
                .Items.Add("Ou")
                .Items.Add("department")
                .SelectedIndex = 0
            End With

        End Sub

#End Region

#Region " パスワード設定チックされ時の処理 "
        ''' <summary>
        ''' One handler serves the checkbox and both radio buttons, so the enabled state is
        ''' recomputed whenever any of them changes. When the box is ticked, exactly one input is
        ''' enabled: the combo in combo mode, otherwise the text box and its label, which is also
        ''' the case when neither radio button is checked.
        ''' </summary>
        Private Sub chkPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassword_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged
            If chkPassword_Acs.Checked Then
                Me.rdoPasswordComboBox_Acs.Enabled = True
                Me.cmbPassword.Enabled = Me.rdoPasswordComboBox_Acs.Checked
                Me.rdoPasswordTextBox_Acs.Enabled = True
                Me.txtPassWord.Enabled = Not Me.rdoPasswordComboBox_Acs.Checked
                Me.lblPassWord.Enabled = Not Me.rdoPasswordComboBox_Acs.Checked
            Else
                Me.rdoPasswordComboBox_Acs.Enabled = False
                Me.cmbPassword.Enabled = False
                Me.rdoPasswordTextBox_Acs.Enabled = False
                Me.txtPassWord.Enabled = False
                Me.lblPassWord.Enabled = False
            End If
        End Sub
#End Region

#Region " Activated 時の処理 "

        '// 16. [Activateイベント]
        Private Sub FLdifItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
            ' Setup runs on the first activation, not in the constructor. Later activations, for
            ' example after a warning box or Me.Activate, must not repeat it, because setGUI
            ' shrinks panel heights cumulatively and reloading would overwrite the user's edits.
            If Not myActivate Then
                '// 各項目の設定
                Call mySetting()

                Me.myActivate = True
            End If
        End Sub
#End Region

#Region " 項目設定 GOTFOCUS "

        ''' <summary>
        ''' Selecting all text on focus lets a new value replace the old one without clearing it
        ''' first, and the same applies to the handlers below.
        ''' </summary>
        Private Sub cmbItem01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem01.GotFocus
            Me.cmbItem01.SelectAll()
        End Sub

        Private Sub cmbPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassword.GotFocus
            Me.cmbPassword.SelectAll()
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

        ''' <summary>
        ''' The default code-page name is shown as enabled only while its option is chosen.
        ''' </summary>
        Private Sub rdoCodePageDefault_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageDefault_Acs.CheckedChanged
            Me.lblCodePageDefault_No.Enabled = Me.rdoCodePageDefault_Acs.Checked
        End Sub

        ''' <summary>
        ''' The manual code-page name and the button that chooses it are usable only in manual mode.
        ''' </summary>
        Private Sub rdoCodePageManual_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageManual_Acs.CheckedChanged
            Me.lblCodePageManual_No.Enabled = Me.rdoCodePageManual_Acs.Checked
            Me.btnCodePageSetting_AcsD.Enabled = Me.rdoCodePageManual_Acs.Checked
        End Sub

        ''' <summary>
        ''' Opens the code-page picker on the shared data. Any result other than OK resets the
        ''' manual code to 0 and its name to empty, and the label is refreshed from the stored name
        ''' in either case.
        ''' </summary>
        Private Sub btnCodePageSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCodePageSetting_AcsD.Click
            Dim objCodePageManualSetting As New FCodePageManualSetting(myFileImportData)
            If objCodePageManualSetting.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
                myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            objCodePageManualSetting.Dispose()

            Me.lblCodePageManual_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
        End Sub

#End Region

#Region "Help処理"
        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' Opens the help file set in myInit, at the keyword the HelpProvider holds for this
            ' form.
            System.Windows.Forms.Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
        End Sub
#End Region

    End Class
End Namespace
