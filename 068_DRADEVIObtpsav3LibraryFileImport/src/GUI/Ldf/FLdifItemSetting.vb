' Step of a file import wizard where the user maps LDAP attribute names to the fields of the item
' being imported (ABBR, TRACK or USER), chooses how passwords are supplied and picks a code page,
' then converts the loaded file. On the first activation, setGUI builds the attribute choices and
' collapses panels the import item does not use, counting the item settings in myItemSettingCount.
' setGUIData(True) then restores earlier choices from the shared LdfSetting. Next validates with
' chkData, sizes and fills SettingData.ItemSetting, builds a CSearchItemDataCollection, converts
' the file through Utility.Ldif.ToArray, removes duplicate records with cutDuplicat and writes the
' control values back. All state lives in the CFileImportData passed to the constructor, which is
' also handed to the code page dialog.
Imports System.ComponentModel

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility.SearchItem

Namespace GUI.Ldf
''' <summary>
''' Dialog results: Yes from Next after a successful conversion, No from Back, and Cancel from a
''' close the user confirms.
''' </summary>
Friend Class FLdifItemSetting
    Inherits Base.FDialog

#Region " プライベート変数定義 "
    ''' <summary>
    ''' Shared import state. The dialog reads the request and saved settings from it, and writes
    ''' item settings, converted data, LDIF choices and its window position back into it.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData
    ''' <summary>
    ''' One-shot guard so the layout is built only once. setGUI shrinks panel heights by
    ''' subtraction, so running it a second time would shrink them again.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' Number of item-setting slots for the import item, set by setGUI and used by Next to size
    ''' ItemSetting. USER builds it with +=, so it relies on setGUI running only once.
    ''' </summary>
    Private myItemSettingCount As Integer
#End Region

#Region " コンストラクタ "

    '//****************************************************************************************************
    '//  機能      : コンストラクタ
    '//  戻り値    :   
    '//****************************************************************************************************
    Public Sub New(ByVal objFileImportData As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.CFileImportData)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()


        'InitializeComponent() 呼び出しの後で初期化処理を追加します
        myFileImportData = objFileImportData
        ' Must follow InitializeComponent and the field assignment, because myInit reads
        ' myFileImportData and writes to controls.
        myInit()


    End Sub

#End Region

#Region " イベント処理 "

#Region " Form "

#Region " Load "

#Region " Activated "

    '//****************************************************************************************************
    '//  機能      : フォームがアクティブになった時に実行する処理
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub FLdifItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires again whenever the dialog regains focus, for example after a message box
        ' or the code page dialog. Only the first activation builds the layout and loads saved
        ' values, so later ones do not overwrite what the user has typed.
        If myActivate = False Then
            mySetting()
            myActivate = True
        End If
    End Sub

#End Region

#End Region

#Region " Closing "

    '//****************************************************************************************************
    '//  機能      : 閉じるでの処理
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub FLdifItemSetting_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        ' Next and Back set Yes and No, so those closes pass through without a question. Any other
        ' close, such as the Cancel button or the window's close box, asks first.
        If Me.DialogResult <> Windows.Forms.DialogResult.Yes And Me.DialogResult <> Windows.Forms.DialogResult.No Then
            ' Confirmed closes go ahead with Cancel as the result. Declined closes are cancelled
            ' and the dialog is brought back to the front.
            If Utility.MessageUtl.Question(Me, myGetResource(29)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

#End Region

#End Region

#Region " GotFocus "

    '//****************************************************************************************************
    '//  機能      : ドロップダウンのフォーカス取得時、テキスト全選択
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub cmbItem01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem01.GotFocus
        ' Selects the whole text when the control gets focus, so typing replaces the current
        ' attribute name. The GotFocus handlers below do the same for their own controls.
        cmbItem01.SelectAll()
    End Sub

    '//****************************************************************************************************
    '//  機能      : ドロップダウンのフォーカス取得時、テキスト全選択
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub cmbPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassword.GotFocus
        cmbPassword.SelectAll()
    End Sub

    '//****************************************************************************************************
    '//  機能      : テキストボックスのフォーカス取得時、テキスト全選択
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus
        txtPassWord.SelectAll()
    End Sub

    '//****************************************************************************************************
    '//  機能      : ドロップダウンのフォーカス取得時、テキスト全選択
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem03.GotFocus
        cmbItem03.SelectAll()
    End Sub

    '//****************************************************************************************************
    '//  機能      : ドロップダウンのフォーカス取得時、テキスト全選択
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItem04.GotFocus
        cmbItem04.SelectAll()
    End Sub

#End Region

#Region " CheckedChanged "

    '//****************************************************************************************************
    '//  機能      : ラジオボタン_チェックOFF処理
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub rdoCodePageDefault_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCodePageDefault_Acs.CheckedChanged

        ' The default code page name label is greyed out unless its radio button is selected. The
        ' handler runs both when the button gains the check and when it loses it.
        lblCodePageDefault_No.Enabled = rdoCodePageDefault_Acs.Checked

    End Sub


    '//****************************************************************************************************
    '//  機能      : ラジオボタン_チェックOFF処理
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub rdoCodePageManual_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCodePageManual_Acs.CheckedChanged

        ' The manual code page name and its setting button are usable only while the manual radio
        ' button is selected.
        lblCodePageManual_No.Enabled = rdoCodePageManual_Acs.Checked
        btnCodePageSetting_AcsD.Enabled = rdoCodePageManual_Acs.Checked

    End Sub

#End Region

#Region " Click "

    '//****************************************************************************************************
    '//  機能      : 次へボタン_クリック時、項目設定とデータ変換を行い次の画面へ進む
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click
        ' The wait cursor stays on until a failure path restores the default. On success the
        ' dialog closes instead.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        'データチェック
        If Not chkData() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default

            Exit Sub
        End If


        Dim dataResult As Int32
        Dim myLdif As Utility.Ldif
        Dim mySearchItemData As CSearchItemDataCollection
        ' Starts at 0. In the USER branch it is the next free ItemSetting slot.
        Dim intIndex As Int32


        mySearchItemData = New CSearchItemDataCollection
        myLdif = New Utility.Ldif


        '選択値を格納
        Select Case myFileImportData.Request.ImportItem
            Case Constant.Fixed.EImportItem.ABBR
                ' ABBR always has two slots: the name and the address for the chosen send mode.
                ReDim myFileImportData.SettingData.ItemSetting(myItemSettingCount - 1)

            Case Constant.Fixed.EImportItem.TRACK
                If chkPassword_Acs.Checked Then
                    ReDim myFileImportData.SettingData.ItemSetting(myItemSettingCount - 1)
                Else
                    ReDim myFileImportData.SettingData.ItemSetting(myItemSettingCount - 2)
                End If

            Case Constant.Fixed.EImportItem.USER
                ' Not binds looser than =, so this reads (AuthTypeServer is False) And (password
                ' not checked).
                If Not myFileImportData.Request.UserRequestItems.AuthTypeServer = True And Not chkPassword_Acs.Checked Then
                    ReDim myFileImportData.SettingData.ItemSetting(myItemSettingCount - 2)
                Else
                    ReDim myFileImportData.SettingData.ItemSetting(myItemSettingCount - 1)
                End If
        End Select


        '項目名設定
        Select Case myFileImportData.Request.ImportItem
            Case Constant.Fixed.EImportItem.ABBR
                myFileImportData.SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting( _
                                                                        myGetResource(12) _
                                                                      , Constant.FFixed.EItems.ABBR_NAME _
                                                                      , 0 _
                                                                      )

                ' The send mode chosen earlier decides whether slot 1 holds the email, fax or IFAX
                ' item. This matches the attribute list that setGUI put into cmbItem03.
                Select Case myFileImportData.SettingData.AbbrSendModeSelected
                    Case Constant.FFixed.EAbbrSendMode.EMAIL
                        myFileImportData.SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting( _
                                                                                myGetResource(13) _
                                                                              , Constant.FFixed.EItems.ABBR_EMAIL _
                                                                              , 1 _
                                                                              )
                    Case Constant.FFixed.EAbbrSendMode.FAX
                        myFileImportData.SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting( _
                                                                                myGetResource(14) _
                                                                              , Constant.FFixed.EItems.ABBR_FAX _
                                                                              , 1 _
                                                                              )
                    Case Constant.FFixed.EAbbrSendMode.IFAX
                        myFileImportData.SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting( _
                                                                                myGetResource(15) _
                                                                              , Constant.FFixed.EItems.ABBR_IFAX _
                                                                              , 1 _
                                                                              )
                End Select


            Case Constant.Fixed.EImportItem.TRACK
                myFileImportData.SettingData.ItemSetting(0) = New Data.Info.Parameter.CItemSetting( _
                                                                        myGetResource(16) _
                                                                      , Constant.FFixed.EItems.TRACK_NAME _
                                                                      , 0 _
                                                                      )

                ' Without a password mapping the TRACK array was sized to slot 0 only.
                If chkPassword_Acs.Checked Then
                    myFileImportData.SettingData.ItemSetting(1) = New Data.Info.Parameter.CItemSetting( _
                                                                            myGetResource(17) _
                                                                          , Constant.FFixed.EItems.TRACK_PASSWORD _
                                                                          , 1 _
                                                                          )
                End If


            ' USER slots are packed with intIndex, so a skipped password or track leaves no gap.
            ' The password needs both no server authentication and the checkbox, mirroring the
            ' sizing above. The email attribute in cmbItem03 gets no ItemSetting entry, although
            ' it is added to the search items below.
            Case Constant.Fixed.EImportItem.USER
                myFileImportData.SettingData.ItemSetting(intIndex) = New Data.Info.Parameter.CItemSetting( _
                                                                                        myGetResource(18) _
                                                                                      , Constant.FFixed.EItems.USER_NAME _
                                                                                      , intIndex _
                                                                                      )
                intIndex += 1
                If Not myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                    If chkPassword_Acs.Checked Then
                        myFileImportData.SettingData.ItemSetting(intIndex) = New Data.Info.Parameter.CItemSetting( _
                                                                                                myGetResource(19) _
                                                                                              , Constant.FFixed.EItems.USER_PASSWORD _
                                                                                              , intIndex _
                                                                                              )
                        intIndex += 1
                    End If
                End If
                If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                    myFileImportData.SettingData.ItemSetting(intIndex) = New Data.Info.Parameter.CItemSetting( _
                                                                                            myGetResource(21) _
                                                                                          , Constant.FFixed.EItems.USER_TRACK _
                                                                                          , intIndex _
                                                                                          )
                    intIndex += 1
                End If
        End Select

        '選択値を格納

        With mySearchItemData
            ' Search items are added in field order. For TRACK and USER, a password entry is added
            ' only when mapped, and it is then always the second field. The text-box fill after
            ' conversion relies on that position.
            Select Case myFileImportData.Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    .AddItemName(getComboBoxValue(cmbItem01), True)
                    .AddItemName(getComboBoxValue(cmbItem03), False)

                Case Constant.Fixed.EImportItem.TRACK
                    .AddItemName(getComboBoxValue(cmbItem01), False)
                    If chkPassword_Acs.Checked Then
                        ' getComboBoxValuePassword returns an empty name when the text box is
                        ' chosen. The slot is still added so the typed password can be written
                        ' into that field after conversion.
                        .AddItemName(getComboBoxValuePassword(), True)
                    End If

                Case Constant.Fixed.EImportItem.USER
                    .AddItemName(getComboBoxValue(cmbItem01), False)
                    If Not myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                        If chkPassword_Acs.Checked Then
                            .AddItemName(getComboBoxValuePassword(), True)
                        End If
                    End If
                    ' For USER, cmbItem03 holds the email attribute. The track attribute in
                    ' cmbItem04 follows only when TrackOnWith is set.
                    .AddItemName(getComboBoxValue(cmbItem03), True)
                    If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                        .AddItemName(getComboBoxValue(cmbItem04), True)
                    End If
            End Select
        End With


        'コードページ番号を取得
        Dim Encode As Integer

        ' 65001 is the Windows code page number for UTF-8. The default and manual choices use
        ' codes stored in LdfSetting. If no radio button is checked, Encode keeps its initial 0.
        If rdoCodePageUtf8_Acs.Checked Then
            Encode = 65001
        ElseIf rdoCodePageDefault_Acs.Checked Then
            Encode = myFileImportData.SettingData.LdfSetting.CodePageDefaultCode
        ElseIf rdoCodePageManual_Acs.Checked Then
            Encode = myFileImportData.SettingData.LdfSetting.CodePageManualCode
        End If


        ' Converts the loaded file using the chosen attributes and code page. The following steps
        ' read CsvData as a fields-by-records array, with fields in dimension 0 and records in
        ' dimension 1.
        dataResult = myLdif.ToArray( _
                            myFileImportData.SettingData.FileData.Data _
                          , myFileImportData.SettingData.FileData.LineData _
                          , mySearchItemData _
                          , Encode _
                          , myFileImportData.SettingData.FileData.CsvData _
                          )
        ' Results 1 and 9 each show their own warning and leave the dialog open for another try.
        ' Any other value is treated as success.
        Select Case dataResult
            Case 1
                System.Windows.Forms.Cursor.Current = Cursors.Default

                Utility.MessageUtl.Warning(Me, myGetResource(25))
                Me.Activate()


            Case 9
                System.Windows.Forms.Cursor.Current = Cursors.Default

                Utility.MessageUtl.Warning(Me, myGetResource(26))
                Me.Activate()


            Case Else
                ' ABBR data is kept as converted. Other import items have exact duplicate records
                ' removed, and a failure there shows the same warning as result 9.
                If myFileImportData.Request.ImportItem <> Constant.Fixed.EImportItem.ABBR Then
                    If Not cutDuplicat() Then
                        System.Windows.Forms.Cursor.Current = Cursors.Default

                        Utility.MessageUtl.Warning(Me, myGetResource(26))
                        Me.Activate()
                        Exit Sub
                    End If
                End If


                'パスワードの設定が[入力値を設定]の時の処理
                If ((myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.TRACK) Or _
                                (myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.USER) And _
                                (myFileImportData.Request.UserRequestItems.AuthTypeServer = False)) And _
                                (chkPassword_Acs.Checked = True And rdoPasswordTextBox_Acs.Checked = True) Then
                    For i As Integer = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                        myFileImportData.SettingData.FileData.CsvData(1, i) = txtPassWord.Text
                    Next

                End If


                ' Copies the control values into LdfSetting so they are restored the next time
                ' setGUIData(True) runs on them.
                setGUIData(False)

                myFileImportData.AppSetting.Point = Me.Location
                ' Setting DialogResult closes the modal dialog, and the Closing handler lets Yes
                ' through without asking.
                Me.DialogResult = Windows.Forms.DialogResult.Yes

        End Select
    End Sub

    '//****************************************************************************************************
    '//  機能      : 戻るボタン_クリック時、設定を破棄して前の画面へ戻る
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        ' Back discards this page's item settings and replaces LdfSetting with a new CLdfSetting,
        ' so the choices made here are lost, including the code page names.
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.SettingData.LdfSetting = Nothing
        myFileImportData.SettingData.LdfSetting = New Data.Info.Parameter.CLdfSetting


        myFileImportData.AppSetting.Point = Me.Location
        ' No also passes the Closing handler without the confirmation question.
        Me.DialogResult = Windows.Forms.DialogResult.No

    End Sub

    '//****************************************************************************************************
    '//  機能      : キャンセルボタン_クリック時、フォームを閉じる
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Goes through the Closing handler, which asks for confirmation and sets the Cancel
        ' result.
        Me.Close()
    End Sub

    '//****************************************************************************************************
    '//  機能      : コードページ設定ボタン_クリック時、設定画面を表示
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub btnCodePageSetting_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCodePageSetting_AcsD.Click
        '選択肢コード部品設定画面
        Dim mySetting As FCodePageManualSetting


        ' The code page dialog works on the same shared import data.
        mySetting = New FCodePageManualSetting(myFileImportData)

        ' Any result other than OK clears the manual code and name. The label then shows whatever
        ' name is stored, so an empty name makes chkData reject Next while the manual option is
        ' selected.
        If mySetting.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            myFileImportData.SettingData.LdfSetting.CodePageManualCode = Nothing
            myFileImportData.SettingData.LdfSetting.CodePageManualName = ""

        End If
        ' ShowDialog does not dispose the form when it closes, so it is disposed here.
        mySetting.Dispose()

        lblCodePageManual_No.Text() = myFileImportData.SettingData.LdfSetting.CodePageManualName

    End Sub


    '//****************************************************************************************************
    '//  機能      : LinkLable_クリック時、ヘルプリンクを起動
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file whose path myInit took from the request, at the keyword registered
        ' for this form.
        System.Windows.Forms.Help.ShowHelp(Me _
                                                , Me.HelpProvider1.HelpNamespace _
                                                , Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

#End Region


#Region " プライベート定数定義 "


#End Region

#Region " プライベートメソッド定義 "

    '//****************************************************************************************************
    '//  機能      : 初期処理
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub myInit()

        '//*******************************************************************************************
        '//  共通処理
        '//*******************************************************************************************
        'フォームリソース設定（※共通部品としてコントロール以外のリソーススッドする）
        myFormResourceSetting(ToolTip1)

        '必須表示
        Utility.ResourceUtl.setNecessary(lblAbbrName_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblTrackName_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblUserName_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(rdoPasswordComboBox_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(rdoPasswordTextBox_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrEmail_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrFax_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblAbbrIFax_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblUserEmail_Acs.Text, False)
        Utility.ResourceUtl.setNecessary(lblTrackLink_Acs.Text, False)

        'フォームの'キャプション'設定
        Me.Text = String.Format(myGetResource(44), ((myFileImportData.Forms.Count + 1) & "/" & myFileImportData.AppSetting.FormMaxPage))

        'オンラインヘルプ
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        'btnBack_Acs(戻る)の制御
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub

    '//****************************************************************************************************
    '//  機能      : 設定内容からGUI内容を生成
    '//  戻り値    :  
    '//****************************************************************************************************
    Private Sub mySetting()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' setGUI must run first: it fills the combo lists and selects their first entries.
        ' setGUIData(True) then overwrites the combo texts with saved values.
        setGUI()
        setGUIData(True)

        ' Leaves the name combo's text selected so the first keystroke replaces it.
        cmbItem01.SelectAll()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    '//****************************************************************************************************
    '//  機能      : 設定内容からGUI内容を生成
    '//  戻り値    :  
    '//****************************************************************************************************
    Private Sub setGUI()
        With myFileImportData

            ' Each import item shows only its own label, moves it into the first label's slot at a
            ' width of 286, and hides panels it does not use. The heights of hidden panels are
            ' subtracted from Panel31, grpItemSetting and Panel3 so the dialog closes up the gap.
            Select Case .Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(43))

                    lblAbbrName_Acs.Width = 286

                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    Select Case .SettingData.AbbrSendModeSelected
                        Case Constant.FFixed.EAbbrSendMode.EMAIL
                            grpItemSetting.Text = myGetResource(2)

                            lblAbbrEmail_Acs.Width = 286

                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(36))

                        Case Constant.FFixed.EAbbrSendMode.FAX
                            grpItemSetting.Text = myGetResource(3)

                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 286

                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            updateDisplay_Fax(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(37))

                        Case Constant.FFixed.EAbbrSendMode.IFAX
                            grpItemSetting.Text = myGetResource(4)

                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 286

                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False

                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(38))

                    End Select

                    Panel312.Visible = False
                    Panel314.Visible = False

                    Panel31.Height -= Panel312.Height
                    Panel31.Height -= Panel314.Height
                    grpItemSetting.Height -= Panel312.Height
                    grpItemSetting.Height -= Panel314.Height
                    Panel3.Height -= Panel312.Height
                    Panel3.Height -= Panel314.Height

                    ' ABBR: the name plus one send-mode address.
                    myItemSettingCount = 2

                Case Constant.Fixed.EImportItem.TRACK
                    Me.grpItemSetting.Text = myGetResource(1)


                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    lblTrackName_Acs.Width = 286

                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    ' For TRACK the password combo offers the same attributes as the name. A typed
                    ' password is limited to 8 characters, and chkData uses that limit.
                    updateDisplay_Track_1(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(39))
                    updateDisplay_Track_1(cmbPassword)
                    txtPassWord.MaxLength = 8
                    txtPassWord.Width = 98

                    Panel313.Visible = False
                    Panel314.Visible = False

                    Panel31.Height -= Panel313.Height
                    Panel31.Height -= Panel314.Height
                    grpItemSetting.Height -= Panel313.Height
                    grpItemSetting.Height -= Panel314.Height
                    Panel3.Height -= Panel313.Height
                    Panel3.Height -= Panel314.Height

                    ' TRACK: the name plus an optional password.
                    myItemSettingCount = 2

                Case Constant.Fixed.EImportItem.USER
                    grpItemSetting.Text = myGetResource(1)

                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    lblUserName_Acs.Width = 286

                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False

                    updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(40))

                    ' The USER count starts with the name; the email in cmbItem03 is not counted.
                    ' Example: no server authentication plus TrackOnWith gives 1 + 1 + 1 = 3.
                    myItemSettingCount += 1

                    ' Without server authentication, the password panel stays, its combo offers
                    ' the name attributes with a 64-character limit, and the text box label is
                    ' hidden. With server authentication, the password panel is removed from the
                    ' layout.
                    If .Request.UserRequestItems.AuthTypeServer = False Then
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

                    Panel313.Visible = False

                    ' The track combo and its slot appear only when TrackOnWith is set; otherwise
                    ' its panel is collapsed.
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

    '//****************************************************************************************************
    '//  機能      : データ⇔GUI間のコピーと変換
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub setGUIData(ByVal blnToGUI As Boolean)
        With myFileImportData.SettingData.LdfSetting

            ' True copies LdfSetting into the controls; False copies the controls back. Code page
            ' names go to the labels but are never read back from them.
            If blnToGUI Then
                '"ToGUI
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
                '""ToGUI

            Else
                '"FromGUI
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
                '""FromGUI
            End If

        End With
    End Sub


    '//****************************************************************************************************
    '//  機能      :   データチェック
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Function chkData() As Boolean
        Dim enmChkErrorCode As Constant.FFixed.EChkErrorCode


        ' The typed password is checked only when it can be used: the password panel is shown, the
        ' password is mapped, and the text box is enabled. chkPassword_CheckedChanged enables the
        ' text box only when the combo radio button is not selected. The text box MaxLength is
        ' passed as the length limit.
        If Panel312.Visible Then
            If chkPassword_Acs.Checked Then
                If txtPassWord.Enabled Then
                    If Not Utility.CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmChkErrorCode) Then
                        chkDataError(txtPassWord, enmChkErrorCode)

                        Return False
                    End If

                    ' Runs only after the general string check passes. Each failure focuses the
                    ' text box and shows a message matched to the error code.
                    If Not Utility.CheckUtl.chkPassword(txtPassWord.Text, enmChkErrorCode) Then
                        chkDataError(txtPassWord, enmChkErrorCode)

                        Return False
                    End If
                End If
            End If
        End If

        ' The manual code page needs a name chosen through the code page dialog.
        If rdoCodePageManual_Acs.Checked Then
            If lblCodePageManual_No.Text = "" Then
                rdoCodePageManual_Acs.Focus()
                Utility.MessageUtl.Warning(Me, myGetResource(35))

                Return False
            End If
        End If

        ' Returning True lets Next go on to building the item settings and converting the file.
        Return True
    End Function

    '//****************************************************************************************************
    '//  機能      :   データチェックエラー表示
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As Constant.FFixed.EChkErrorCode)
        ' The control is focused before the warning appears. Error codes not listed below show no
        ' message at all.
        objControl.Focus()

        Select Case enmChkErrorCode
            Case Constant.FFixed.EChkErrorCode.NECESSARY
                Utility.MessageUtl.Warning(Me _
                                                , myGetResource(30))


            Case Constant.FFixed.EChkErrorCode.MAX_LENGTH
                Utility.MessageUtl.Warning(Me _
                                                , myGetResource(31))


            ' Both character-class errors share one message.
            Case Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM, _
                    Constant.FFixed.EChkErrorCode.ASCII
                Utility.MessageUtl.Warning(Me _
                                                , myGetResource(32))


            Case Constant.FFixed.EChkErrorCode.YEN_ZERO
                Utility.MessageUtl.Warning(Me _
                                                , myGetResource(33))


            ' The prohibited-character message is followed by a literal list of those characters.
            Case Constant.FFixed.EChkErrorCode.PROHIBITION
                Utility.MessageUtl.Warning(Me _
                                                , myGetResource(34) & vbNewLine & vbNewLine & _
                                                    "<SPC> """ & " +")

        End Select
    End Sub

    '//****************************************************************************************************
    '//  機能      :   データ重複チェック
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Function cutDuplicat() As Boolean
        Dim mylstDataStock As String
        Dim myDataStackArray(,) As String
        Dim mylstDataArray() As String, mylstDataArraySub() As String
        Dim intCountItem As Integer, intCountRecode As Integer, intCountTerm As Integer, intTermCountr As Integer

        ' Any exception makes the check return False and leaves CsvData unchanged. One example is
        ' a field value containing ChrW(1), which splits into more parts than there are fields.
        Try
            With myFileImportData.SettingData.FileData
                ' One key string is built per record, so the key array is indexed by record.
                ReDim mylstDataArray(.CsvData.GetUpperBound(1))
                ReDim myDataStackArray(.CsvData.GetUpperBound(0), 0)
                mylstDataStock = ""

                'データをソート用の一時配列に格納
                For intCountItem = 0 To .CsvData.GetUpperBound(1)
                    mylstDataArray(intCountItem) = .CsvData(0, intCountItem)

                    For intCountRecode = 1 To .CsvData.GetUpperBound(0)
                        ' Fields are joined with ChrW(1) between them, so a whole record can be
                        ' sorted and compared as one string.
                        mylstDataArray(intCountItem) = mylstDataArray(intCountItem) & ChrW(1) & .CsvData(intCountRecode, intCountItem)
                    Next

                Next

                'データソート
                System.Array.Sort(mylstDataArray)

                'データを変数に格納
                For intTermCountr = 0 To .CsvData.GetUpperBound(1)
                    ' Example: records (a,x), (b,y), (a,x) sort to a·x, a·x, b·y. The second a·x
                    ' equals the previous key and is skipped, leaving two records.
                    If mylstDataStock <> mylstDataArray(intTermCountr) Then
                        mylstDataStock = mylstDataArray(intTermCountr)
                        mylstDataArraySub = mylstDataArray(intTermCountr).Split(ChrW(1))

                        For intCountTerm = 0 To mylstDataArraySub.GetUpperBound(0)
                            myDataStackArray(intCountTerm, myDataStackArray.GetUpperBound(1)) = _
                                mylstDataArraySub(intCountTerm)
                        Next

                        ' ReDim Preserve can only grow the last dimension, which is why records
                        ' live in dimension 1. An empty column is added after every write, ready
                        ' for the next one.
                        ReDim Preserve myDataStackArray(.CsvData.GetUpperBound(0), myDataStackArray.GetUpperBound(1) + 1)
                    End If
                Next

                ' Drops the trailing empty column left by the last append.
                ReDim Preserve myDataStackArray(.CsvData.GetUpperBound(0), myDataStackArray.GetUpperBound(1) - 1)

                ' Replaces the converted data with the de-duplicated, sorted records.
                .CsvData = myDataStackArray
            End With

            Return True


        Catch ex As Exception
            Return False

        End Try

    End Function

    '//****************************************************************************************************
    '//  機能      :   comboBox値を取得（password用）
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Function getComboBoxValuePassword() As String
        ' Returns the combo text only when the password is mapped and the combo is chosen. The
        ' text-box choice and an unmapped password both give an empty name.
        If chkPassword_Acs.Checked = True Then
            If rdoPasswordComboBox_Acs.Checked = True Then
                getComboBoxValuePassword = getComboBoxValue(cmbPassword)
            Else
                getComboBoxValuePassword = ""
            End If
        Else
            getComboBoxValuePassword = ""
        End If
    End Function

    '//****************************************************************************************************
    '//  機能      : comboBox値を取得
    '//  戻り値    :   comboBox値
    '//****************************************************************************************************
    Private Function getComboBoxValue(ByVal objComboBox As System.Windows.Forms.ComboBox) As String
        ' Reads Text, so a typed attribute name that is not in the list is accepted too.
        getComboBoxValue = objComboBox.Text
    End Function

#Region " 選択値表示更新用 "

    '//****************************************************************************************************
    '//  機能      : 名前の選択肢
    '//  戻り値    :   objComboBox - 選択した値を表示するコンポーネント
    '//****************************************************************************************************
    Private Sub updateDisplay_Name(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' Replaces any earlier list and preselects the first entry. The saved text applied later
        ' by setGUIData can still change the shown value.
        With objComboBox
            .Items.Clear()
            .Items.Add("cn")
            .Items.Add("givenName")
            .Items.Add("Sn")
            .SelectedIndex = 0
        End With
    End Sub

    '//****************************************************************************************************
    '//  機能      : メール宛先の選択肢
    '//  戻り値    :   objComboBox - 選択した値を表示するコンポーネント
    '//****************************************************************************************************
    Private Sub updateDisplay_Email(ByVal objComboBox As System.Windows.Forms.ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("mail")
            .Items.Add("rfc822Mailbox")
            .SelectedIndex = 0
        End With
    End Sub

    '//****************************************************************************************************
    '//  機能      : ファクス宛先の選択肢
    '//  戻り値    :   objComboBox - 選択した値を表示するコンポーネント
    '//****************************************************************************************************
    Private Sub updateDisplay_Fax(ByVal objComboBox As System.Windows.Forms.ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("facsimiletelephoneNumber")
            .SelectedIndex = 0
        End With
    End Sub

    '//****************************************************************************************************
    '//  機能      : 部門の選択肢
    '//  戻り値    :   objComboBox - 選択した値を表示するコンポーネント
    '//****************************************************************************************************
    Private Sub updateDisplay_Track_1(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' Used for both the TRACK name combo and the TRACK password combo.
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub

    '//****************************************************************************************************
    '//  機能      : 部門の選択肢
    '//  戻り値    :   objComboBox - 選択した値を表示するコンポーネント
    '//****************************************************************************************************
    Private Sub updateDisplay_Track_2(ByVal objComboBox As System.Windows.Forms.ComboBox)
        ' Same list as updateDisplay_Track_1; this one fills the USER track combo in cmbItem04.
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub

#End Region

    '//****************************************************************************************************
    '//  機能      : パスワードの設定複数のディスプレイ制御
    '//  戻り値    :   
    '//****************************************************************************************************
    Private Sub chkPassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPasswordTextBox_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged, chkPassword_Acs.CheckedChanged
        ' One handler for the checkbox and both radio buttons, so any change re-evaluates all of
        ' them. When checked, both radio buttons are usable, the combo only while its radio button
        ' is selected, and the text box and its label otherwise. When unchecked, all are disabled,
        ' which also skips the password check in chkData because that check tests
        ' txtPassWord.Enabled.
        If chkPassword_Acs.Checked Then
            'パスワードの設定を行う
            rdoPasswordComboBox_Acs.Enabled = True
            cmbPassword.Enabled = rdoPasswordComboBox_Acs.Checked
            rdoPasswordTextBox_Acs.Enabled = True
            txtPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
            lblPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
        Else
            'パスワードの設定を行わない
            rdoPasswordComboBox_Acs.Enabled = False
            cmbPassword.Enabled = False
            rdoPasswordTextBox_Acs.Enabled = False
            txtPassWord.Enabled = False
            lblPassWord.Enabled = False
        End If
    End Sub

#End Region

End Class
End Namespace
