' Runs one page of a multi-page import wizard that maps LDIF attribute names to the fields of a
' destination, department or user import, chooses the file's code page and converts the file. The
' constructor only localizes the form; the first Activated event builds the layout for the import
' kind in setGUI and then restores saved values with setGUIData(True). Next validates the input,
' sizes and fills SettingData.ItemSetting, lists the chosen attribute names in the same order,
' calls Ldif.ToArray, optionally removes duplicate records, then saves the controls back and
' closes with Yes. Back clears the item settings and LdfSetting and closes with No; any other
' close asks for confirmation first.
Imports Microsoft.VisualBasic.ControlChars
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Utility.SearchItem
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Data.Info.Parameter
Namespace GUI.Ldf
Friend Class FLdifItemSetting
    Inherits FDialog

    ''' <summary>
    ''' Shared wizard state: settings are read from and written back to it, and the parsed file data
    ''' ends up in SettingData.FileData.
    ''' </summary>
    Private myFileImportData As CFileImportData

    'アクティベート前処理用フラグ
    Private myActivate As Boolean
    '項目の設定数
    Private myItemSettingCount As Integer

    ''' <summary>
    ''' Only localization, help path and the Back button state are set here; building the layout and
    ''' loading saved values wait for the first activation.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As CFileImportData)

        'この呼び出しはデザイナで必要です。
        InitializeComponent()
        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData
        'データをセット
        '変数の初期化
        'GUIの初期化
        myInit()

    End Sub

    ''' <summary>
    ''' GUIの初期設定
    ''' </summary>
    ''' <remarks>ローカライズ</remarks>
    Private Sub myInit()
        'フォームのローカライズ + ヘルプのキーワード設定
        myFormResourceSetting(ToolTip1)

        '必須設定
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

        ' The title shows this page's number as the count of earlier wizard pages plus one, over
        ' the configured maximum, e.g. "3/5" when two pages came before.
        Me.Text = String.Format(myGetResource(44), myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)

        'ヘルプパス登録
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        '初めての処理かつ一枚めの時は <戻る>ボタンを使用不可にする。
        If myFileImportData.Forms.Count <= 0 Then
            ' No earlier pages means this is the first page, so there is nothing to go back to.
            btnBack_Acs.Enabled = False
        Else
            btnBack_Acs.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' フォームのデータの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mySetting()

        'カーソルの設定
        Cursor.Current = Cursors.WaitCursor
        '画面のセット
        setGUI()
        'データのセット
        setGUIData(True)
        '全選択
        cmbItem01.SelectAll()
        'カーソルの設定
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' フォームのGUIセッティングを行う。
    ''' </summary>
    ''' <remarks>各アトリビュートを表す Directory Services スキーマ オブジェクトを取り込む。</remarks>
    Private Sub setGUI()

        ' Builds the layout for the import kind, hides the panels it does not use and shrinks the
        ' containers by their heights so no gap remains; it also sets myItemSettingCount to the
        ' number of attribute rows shown. It must run only once, because it subtracts heights and
        ' adds to myItemSettingCount.
        With myFileImportData

            '取込項目による切り分け
            Select Case .Request.ImportItem

                ' Destination list: a name row and one address row whose kind depends on the send
                ' mode; the password and department rows are not used.
                Case Fixed.EImportItem.ABBR
                    '1. 宛先表

                    'Panel311
                    'Panel312
                    'Panel313 1つ目のコンボボックス
                    updateDisplay_Name(cmbItem01)
                    ' The name label is widened to fill the slot left by the hidden department and
                    ' user name labels.
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(43))
                    '宛先名表示用のデータを右詰めにする。

                    '部門名を非表示
                    'ユーザ名を非表示
                    'Panel314
                    lblAbbrName_Acs.Width = 286
                    lblTrackName_Acs.Visible = False
                    lblUserName_Acs.Visible = False

                    '宛先番号の種類による切り分け
                    Select Case .SettingData.AbbrSendModeSelected
                        ' Only one of the three address labels stays visible; the others are
                        ' hidden and, for fax or internet fax, the kept label takes the email
                        ' label's position.
                        Case FFixed.EAbbrSendMode.EMAIL
                            'E-Mail
                            grpItemSetting.Text = myGetResource(2)
                            lblAbbrEmail_Acs.Width = 286
                            lblAbbrFax_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Email(cmbItem03) 'E-Mailコンボボックス
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(36))
                        ' Fax offers a single attribute, so the combo box has just one entry.
                        Case FFixed.EAbbrSendMode.FAX
                            'ファクス番号
                            grpItemSetting.Text = myGetResource(3)
                            lblAbbrFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrIFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Fax(cmbItem03) 'ファクス番号コンボボックス
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(37))
                        ' Internet fax shares the email attribute list with plain email.
                        Case FFixed.EAbbrSendMode.IFAX
                            'インターネットファクス
                            grpItemSetting.Text = myGetResource(4)
                            lblAbbrIFax_Acs.Location = lblAbbrEmail_Acs.Location
                            lblAbbrIFax_Acs.Width = 286
                            lblAbbrEmail_Acs.Visible = False
                            lblAbbrFax_Acs.Visible = False
                            lblUserEmail_Acs.Visible = False
                            updateDisplay_Email(cmbItem03)
                            ToolTip1.SetToolTip(cmbItem03, myGetResource(38))
                    End Select

                    'Panel312を非表示
                    Panel312.Visible = False
                    ' Each hidden panel's height is removed from Panel31, the group box and
                    ' Panel3, so the form keeps no empty space.
                    Panel314.Visible = False

                    'Panel31-314の高さを変更
                    Panel31.Height -= Panel312.Height
                    Panel31.Height -= Panel314.Height
                    'グループボックスの高さを変更
                    grpItemSetting.Height -= Panel312.Height
                    grpItemSetting.Height -= Panel314.Height

                    'panel3の高さを変更
                    Panel3.Height -= Panel312.Height
                    Panel3.Height -= Panel314.Height
                    '項目数を設定
                    myItemSettingCount = 2

                ' Department: a name row plus an optional password row; the address and user
                ' department rows are not used.
                Case Fixed.EImportItem.TRACK
                    '2. 部門

                    'グループボックス1変更
                    grpItemSetting.Text = myGetResource(1)

                    'Panel311
                    '宛先名表示用のデータを右詰めにする。
                    lblTrackName_Acs.Location = lblAbbrName_Acs.Location
                    ' The department label takes the name label's position and width, because the
                    ' other name labels are hidden.
                    lblTrackName_Acs.Width = 286
                    lblAbbrName_Acs.Visible = False
                    lblUserName_Acs.Visible = False
                    'Panel312
                    'コンボボックス1
                    updateDisplay_Track_1(cmbItem01)
                    ' The password combo box offers the same attributes as the department name.
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(39))
                    'コンボボックス2
                    updateDisplay_Track_1(cmbPassword)
                    '最大文字数を 8 に変更
                    txtPassWord.MaxLength = 8
                    ' This limit is also what chkData passes to CheckUtl.chkString as the maximum
                    ' length.
                    txtPassWord.Width = 98


                    'Panel313を非表示にする
                    Panel313.Visible = False
                    ' Panel312 stays visible here, so chkData checks the password for department
                    ' imports.
                    Panel314.Visible = False


                    'Panel31-314の高さを変更
                    Panel31.Height -= Panel313.Height
                    Panel31.Height -= Panel314.Height
                    'グループボックスの高さを変更
                    grpItemSetting.Height -= Panel313.Height
                    grpItemSetting.Height -= Panel314.Height

                    'panel3の高さを変更
                    Panel3.Height -= Panel313.Height
                    Panel3.Height -= Panel314.Height
                    '項目数を設定
                    myItemSettingCount = 2

                ' User: the count starts at zero and grows by one per row shown, from 2 (name and
                ' email) up to 4 (name, password, email and department).
                Case Fixed.EImportItem.USER
                    'USER。
                    grpItemSetting.Text = myGetResource(1)


                    'Panel311
                    '宛先名表示用のデータを右詰めにする。
                    lblUserName_Acs.Location = lblAbbrName_Acs.Location
                    ' The user name label takes the name label's position and width.
                    lblUserName_Acs.Width = 286
                    lblAbbrName_Acs.Visible = False
                    lblTrackName_Acs.Visible = False
                    'Panel312
                    '項目数にプラス
                    updateDisplay_Name(cmbItem01)
                    ToolTip1.SetToolTip(cmbItem01, myGetResource(40))
                    ' The password row is offered only when the authentication type is not
                    ' server-integrated; otherwise Panel312 is hidden and its height removed.
                    myItemSettingCount += 1

                    '認証タイプ情報がサーバーインテグレーテッドじゃなかったら
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        'コンボボックスにセット
                        updateDisplay_Name(cmbPassword)
                        'パスワードの最大文字数を元に戻す
                        cmbPassword.MaxLength = 64
                        '項目数にプラス
                        myItemSettingCount += 1
                        'ラベル消す
                        lblPassWord.Visible = False
                    Else 'サーバーインテグレーテッドだったら、パスワード要らない
                        'Panel312の高さを変更
                        Panel31.Height -= Panel312.Height
                        'グループボックスの高さを変更
                        grpItemSetting.Height -= Panel312.Height

                        'panel3の高さを変更
                        Panel3.Height -= Panel312.Height
                        ' With Panel312 hidden, chkData skips the password check and Next adds no
                        ' password item.
                        Panel312.Visible = False
                    End If


                    'Panel313
                    'E-Mailコンボボックス
                    lblUserEmail_Acs.Location = lblAbbrEmail_Acs.Location
                    ' The user email label replaces the destination address labels in the same
                    ' slot.
                    lblUserEmail_Acs.Width = 286
                    lblAbbrEmail_Acs.Visible = False
                    lblAbbrFax_Acs.Visible = False
                    lblAbbrIFax_Acs.Visible = False
                    updateDisplay_Email(cmbItem03)
                    ToolTip1.SetToolTip(cmbItem03, myGetResource(41))
                    '項目数にプラス
                    myItemSettingCount += 1

                    'Panel314
                    '部署を含めて取り込むだったら
                    If .Request.UserRequestItems.TrackOnWith Then
                        'コンボボックスを設定
                        updateDisplay_Track_2(cmbItem04)
                        ' The department row appears only when users are imported together with
                        ' their department.
                        ToolTip1.SetToolTip(cmbItem04, myGetResource(42))
                        '項目数にプラス
                        myItemSettingCount += 1
                    Else
                        'Panel314の高さを変更
                        Panel31.Height -= Panel314.Height
                        'グループボックスの高さを変更
                        grpItemSetting.Height -= Panel314.Height

                        'panel3の高さを変更
                        Panel3.Height -= Panel314.Height
                        ' Without a department row, Panel314 is hidden and its height removed like
                        ' the other unused panels.
                        Panel314.Visible = False
                    End If

            End Select

        End With
    End Sub

    ''' <summary>
    ''' フォームのデータセットを行う。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        ' The flag chooses the direction: True copies the stored LdfSetting values into the
        ' controls, False copies the controls back into LdfSetting and marks it edited.
        With myFileImportData.SettingData.LdfSetting

            ' This runs after setGUI has filled the combo boxes and selected their first entries,
            ' so a stored text replaces that default.
            If blnToGUI Then
                '画面になっている値のセット

                'CmbItem01
                cmbItem01.Text = .CmbItem01

                'ChkPassword
                chkPassword_Acs.Checked = .ChkPassword

                'RdoPasswordComboBox
                rdoPasswordComboBox_Acs.Checked = .RdoPasswordComboBox

                'CmbPassword
                cmbPassword.Text = .CmbPassword

                'RdoPasswordTextBox
                rdoPasswordTextBox_Acs.Checked = .RdoPasswordTextBox

                'TxtPassWord
                txtPassWord.Text = .TxtPassWord

                'CmbItem03
                cmbItem03.Text = .CmbItem03

                'CmbItem04
                cmbItem04.Text = .CmbItem04

                'CodePageUtf8
                rdoCodePageUtf8_Acs.Checked = .CodePageUtf8

                'CodePageDefault
                rdoCodePageDefault_Acs.Checked = .CodePageDefault
                ' The code page names are shown here but are not copied back in the other branch;
                ' the manual name is written into LdfSetting by the code page dialog handler.
                lblCodePageDefault_No.Text = .CodePageDefaultName

                'CodePageManual
                rdoCodePageManual_Acs.Checked = .CodePageManual
                lblCodePageManual_No.Text = .CodePageManualName

            Else
                '値の設定
                .Edit = True

                'CmbItem01
                .CmbItem01 = cmbItem01.Text

                'ChkPassword
                .ChkPassword = chkPassword_Acs.Checked

                'RdoPasswordComboBox
                .RdoPasswordComboBox = rdoPasswordComboBox_Acs.Checked

                'CmbPassword
                .CmbPassword = cmbPassword.Text

                'RdoPasswordTextBox
                .RdoPasswordTextBox = rdoPasswordTextBox_Acs.Checked

                'TxtPassWord
                .TxtPassWord = txtPassWord.Text

                'CmbItem03
                .CmbItem03 = cmbItem03.Text

                'CmbItem04
                .CmbItem04 = cmbItem04.Text

                'CodePageUtf8
                .CodePageUtf8 = rdoCodePageUtf8_Acs.Checked

                'CodePageDefault
                .CodePageDefault = rdoCodePageDefault_Acs.Checked

                'CodePageManual
                .CodePageManual = rdoCodePageManual_Acs.Checked

            End If

        End With

    End Sub

    ''' <summary>
    ''' Next: validate, build the item list and attribute names, convert the file with Ldif.ToArray,
    ''' then on success remove duplicates, apply a typed password and close the page with Yes.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click

        'カーソルの設定
        Cursor.Current = Cursors.WaitCursor

        Dim mySearchItemDataCollection As CSearchItemDataCollection
        Dim myCodePage As Integer
        Dim myIndex As Integer

        'データチェック(必須チェック、範囲外チェック、文字コードチェック)
        If Not chkData() Then
            Cursor.Current = Cursors.Default
            ' On a failed check, chkData has already shown its message and moved focus, so only
            ' the cursor is reset.
            Exit Sub
        End If

        'CSearchItemDataCollection作成
        mySearchItemDataCollection = New CSearchItemDataCollection
        Dim myLdifData As Ldif

        myLdifData = New Ldif

        'サイズ設定
        With myFileImportData
            ' The array is sized to the items this click will fill. Example for a user import that
            ' is not server-integrated and has a department: the count is 4, so with the password
            ' box ticked the upper bound is 3 (4 slots), and unticked it is 2 (name, email,
            ' department).
            Select Case .Request.ImportItem
                Case Fixed.EImportItem.ABBR
                    ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                Case Fixed.EImportItem.TRACK
                    If chkPassword_Acs.Checked Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    End If
                Case Fixed.EImportItem.USER
                    ' This branch also runs for server-integrated users, where setGUI never
                    ' counted a password row, so subtracting one already gives the right upper
                    ' bound.
                    If Not .Request.UserRequestItems.AuthTypeServer And chkPassword_Acs.Checked = False Then
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 2)
                    Else
                        ReDim .SettingData.ItemSetting(myItemSettingCount - 1)
                    End If
            End Select

            'ItemSetting作成
            '取込項目による切り分け
            Select Case .Request.ImportItem

                ' Each CItemSetting gets a localized label, the item kind and its position, which
                ' matches its index in the array.
                Case Fixed.EImportItem.ABBR
                    '1. 宛先表
                    .SettingData.ItemSetting(0) = New CItemSetting(myGetResource(12), FFixed.EItems.ABBR_NAME, 0)
                    '宛先番号の種類による切り分け
                    Select Case .SettingData.AbbrSendModeSelected
                        Case FFixed.EAbbrSendMode.EMAIL
                            'E-Mail
                            .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(13), FFixed.EItems.ABBR_EMAIL, 1)
                        Case FFixed.EAbbrSendMode.FAX
                            'ファクス番号
                            .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(14), FFixed.EItems.ABBR_FAX, 1)
                        Case FFixed.EAbbrSendMode.IFAX
                            .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(15), FFixed.EItems.ABBR_IFAX, 1)
                    End Select

                Case Fixed.EImportItem.TRACK
                    '2. 部門
                    .SettingData.ItemSetting(0) = New CItemSetting(myGetResource(16), FFixed.EItems.TRACK_NAME, 0)
                    'パスワードを取り込む場合のみ
                    If chkPassword_Acs.Checked Then
                        ' Without a password the department import has a single item, matching the
                        ' one-slot array sized above.
                        .SettingData.ItemSetting(1) = New CItemSetting(myGetResource(17), FFixed.EItems.TRACK_PASSWORD, 1)
                    End If

                ' myIndex starts at zero and moves only past the items actually added, so
                ' positions stay contiguous whichever optional items are left out.
                Case Fixed.EImportItem.USER
                    'USER

                    .SettingData.ItemSetting(myIndex) = New CItemSetting(myGetResource(18), FFixed.EItems.USER_NAME, myIndex)
                    myIndex += 1

                    'パスワードを取り込む場合のみ password
                    '認証タイプ情報がサーバーインテグレーテッドじゃなかったら
                    If Not .Request.UserRequestItems.AuthTypeServer Then
                        '選択された場合
                        If chkPassword_Acs.Checked Then
                            ' The password item follows the same two conditions as the sizing
                            ' above, so it never writes past the array.
                            .SettingData.ItemSetting(myIndex) = New CItemSetting(myGetResource(19), FFixed.EItems.USER_PASSWORD, myIndex)
                            myIndex += 1
                        End If
                    End If

                    .SettingData.ItemSetting(myIndex) = New CItemSetting(myGetResource(20), FFixed.EItems.USER_EMAIL, myIndex)
                    myIndex += 1


                    '部署を含めて取り込むだったら
                    If .Request.UserRequestItems.TrackOnWith Then
                        .SettingData.ItemSetting(myIndex) = New CItemSetting(myGetResource(21), FFixed.EItems.USER_TRACK, myIndex)
                        myIndex += 1
                    End If

            End Select

        End With

        '項目の文字列をCSearchItemDataCollectionに設定
        With mySearchItemDataCollection
            '取込み項目による設定
            Select Case myFileImportData.Request.ImportItem

                ' The attribute names are added under the same conditions and in the same order as
                ' the ItemSetting array built above.
                Case Fixed.EImportItem.ABBR
                    '1. 宛先表
                    .AddItemName(getComboBoxValue(cmbItem01), True) '第1項目
                    .AddItemName(getComboBoxValue(cmbItem03), False) '第2項目

                ' The password name comes from getComboBoxValuePassword, which gives an empty
                ' string when the password is typed into the text box instead of read from an
                ' attribute.
                Case Fixed.EImportItem.TRACK
                    '2. 部門
                    .AddItemName(getComboBoxValue(cmbItem01), False) '第1項目
                    'パスワードを取り込む場合のみ
                    If chkPassword_Acs.Checked Then
                        '選択された場合
                        .AddItemName(getComboBoxValuePassword(), True)
                    End If

                Case Fixed.EImportItem.USER
                    '3. USER
                    '第1項目
                    .AddItemName(getComboBoxValue(cmbItem01), False)

                    'パスワードを取り込む場合のみ
                    '認証タイプ情報がサーバーインテグレーテッドじゃなかったら
                    If Not myFileImportData.Request.UserRequestItems.AuthTypeServer Then
                        '選択された場合
                        If chkPassword_Acs.Checked Then
                            .AddItemName(getComboBoxValuePassword(), True)
                        End If
                    End If

                    '第2項目
                    .AddItemName(getComboBoxValue(cmbItem03), True)

                    '部署を含めて取り込むだったら
                    If myFileImportData.Request.UserRequestItems.TrackOnWith Then
                        '第3項目
                        .AddItemName(getComboBoxValue(cmbItem04), True)
                    End If
            End Select

        End With

        'コードページの取得
        If rdoCodePageUtf8_Acs.Checked Then
            ' UTF-8 is the fixed Windows code page 65001; the other two options take the code
            ' number stored in LdfSetting, and if no option is checked the value stays zero.
            myCodePage = 65001
        ElseIf rdoCodePageDefault_Acs.Checked Then
            myCodePage = myFileImportData.SettingData.LdfSetting.CodePageDefaultCode
        ElseIf rdoCodePageManual_Acs.Checked Then
            myCodePage = myFileImportData.SettingData.LdfSetting.CodePageManualCode
        End If

        ' ToArray reads the file data with the listed attributes and code page and fills the CSV
        ' array; its result chooses between the two warning cases and the success path.
        Select Case myLdifData.ToArray(myFileImportData.SettingData.FileData.Data, myFileImportData.SettingData.FileData.LineData, mySearchItemDataCollection, myCodePage, myFileImportData.SettingData.FileData.CsvData)
            Case 1
                'カーソルの設定
                Cursor.Current = Cursors.Default
                'ユーザがstart属性で取り込まれなかった行がある場合、戻す
                MessageUtl.Warning(Me, myGetResource(25))
                ' The page stays open after a warning, so the user can change the settings and
                ' press Next again.
                Activate()
            Case 9
                'カーソルの設定
                Cursor.Current = Cursors.Default
                '一回目のチェックでは問題のなかった同じuidの【兼務】担当業務が異なる時にエラーにする
                MessageUtl.Warning(Me, myGetResource(26))
                Activate()
            Case Else
                '重複処理
                If myFileImportData.Request.ImportItem <> Fixed.EImportItem.ABBR Then
                    ' Destination lists keep duplicate records; department and user imports drop
                    ' them, and a failed removal is reported with the same message as return code
                    ' 9.
                    If Not cutDuplicat() Then
                        'カーソルの設定
                        Cursor.Current = Cursors.Default
                        MessageUtl.Warning(Me, myGetResource(26))
                        Activate()

                        Exit Sub
                    End If
                End If

                'トラック画面//ユーザー画面でパスワードを設定する場合
                If myFileImportData.Request.ImportItem = Fixed.EImportItem.TRACK Or _
                  (myFileImportData.Request.ImportItem = Fixed.EImportItem.USER And Not myFileImportData.Request.UserRequestItems.AuthTypeServer) Then
                    '取り込む場合
                    If (chkPassword_Acs.Checked = True And rdoPasswordTextBox_Acs.Checked = True) Then
                        ' The CSV array is indexed field first, record second, and the password is
                        ' the second field in both the department and the user layout whenever it
                        ' is imported. A typed password is written into that field of every
                        ' record.
                        For i As Integer = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                            '記録する
                            myFileImportData.SettingData.FileData.CsvData(1, i) = txtPassWord.Text
                        Next
                    End If
                End If

                'データをセットする。
                setGUIData(False)
                ' The position is stored so the next wizard page can open at the same place.
                myFileImportData.AppSetting.Point = Me.Location
                ' Setting the result closes the modal form; because it is Yes, the Closing handler
                ' does not ask for confirmation.
                Me.DialogResult = Windows.Forms.DialogResult.Yes
        End Select

    End Sub

    ''' <summary>
    ''' データチェック
    ''' </summary>
    ''' <returns>検査結果(True:検査OK)</returns>
    ''' <remarks></remarks>
    Private Function chkData() As Boolean
        ' Filled in by the CheckUtl calls and passed to chkDataError to choose the message.
        Dim enmChkErrorCode As FFixed.EChkErrorCode

        'password
        If Panel312.Visible Then
            'パスワードは、チェックOFF状態、無効の場合、チェック対象外
            If chkPassword_Acs.Checked And txtPassWord.Enabled Then
                '必須チェック
                If Not CheckUtl.chkString(txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmChkErrorCode) Then
                    ' The required and length check runs first, so an empty or too long password
                    ' is reported before its characters are checked.
                    chkDataError(txtPassWord, enmChkErrorCode)
                    Return False
                End If
                'パスワードに半角英数8文字以内チェック
                If Not CheckUtl.chkPassword(txtPassWord.Text, enmChkErrorCode) Then
                    chkDataError(txtPassWord, enmChkErrorCode)
                    Return False
                End If
            End If
        End If

        'code page
        If rdoCodePageManual_Acs.Checked Then
            ' The name is cleared whenever the code page dialog is not confirmed, so an empty
            ' label means no manual code page has been chosen.
            If lblCodePageManual_No.Text = "" Then
                rdoCodePageManual_Acs.Focus()
                MessageUtl.Warning(Me, myGetResource(35))
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Moves focus to the failing control and shows the message that matches the error code; a code
    ''' not listed here shows nothing.
    ''' </summary>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As FFixed.EChkErrorCode)

        objControl.Focus()
        'エラーの種類によりメッセージを変更する。
        Select Case enmChkErrorCode
            Case FFixed.EChkErrorCode.NECESSARY
                '239.必須です。
                MessageUtl.Warning(Me, myGetResource(30))

            Case FFixed.EChkErrorCode.MAX_LENGTH
                '230.文字数が %d 文字を超えています。
                MessageUtl.Warning(Me, myGetResource(31))

            Case FFixed.EChkErrorCode.ALPHABET_OR_NUM
                ' Letters-or-digits errors and ASCII errors show the same message.
                MessageUtl.Warning(Me, myGetResource(32))

            Case FFixed.EChkErrorCode.ASCII
                '231.使用できない文字が含まれています。
                MessageUtl.Warning(Me, myGetResource(32))

            Case FFixed.EChkErrorCode.YEN_ZERO
                '106.￥0 10e 以外の文字とスペース、半角スペース、>、\t、<、" 以外を入力してください。
                MessageUtl.Warning(Me, myGetResource(33))

            ' The characters that are not allowed are added after a blank line at the end of the
            ' message.
            Case FFixed.EChkErrorCode.PROHIBITION
                '232. 入力してはいけない文字が含まれています。
                MessageUtl.Warning(Me, myGetResource(34) & vbCrLf & vbCrLf _
                                    & "<SPC> "" +")

        End Select

    End Sub

    ''' <summary>
    ''' 重複があればカットする。
    ''' </summary>
    ''' <returns>True:OK,False:NG</returns>
    ''' <remarks></remarks>
    Private Function cutDuplicat() As Boolean
        ' Sorts the records and keeps one copy of each distinct record, so the surviving records
        ' come out in sorted order. Any exception makes it return False instead of raising.
        Dim strWk As String
        Dim arrStr As String(,)
        Dim gridWk As String()
        Dim arrStrWk As String()
        Dim i As Integer

        Try
            ' Example with records ("a","x"), ("b","y"), ("a","x"): they are joined as "a|x",
            ' "b|y", "a|x" (with Chr(1) in place of the bar), sorted so the equal records sit next
            ' to each other, and the two distinct ones are written back.
            With myFileImportData.SettingData.FileData
                'ソートする。
                ReDim gridWk(.CsvData.GetUpperBound(1))
                ' The result starts with one record column and gains one more for each distinct
                ' record found.
                ReDim arrStr(.CsvData.GetUpperBound(0), 0)

                ' Holds the previous joined record; because sorting puts equal records side by
                ' side, comparing with it is enough to find duplicates.
                strWk = "" '重複チェック用文字列

                'ソート用文字列を作成
                For pos As Integer = 0 To .CsvData.GetUpperBound(1)

                    'アスキーコード１の文字をセパレータとする文字列を作成
                    gridWk(pos) = .CsvData(0, pos)
                    For i = 1 To .CsvData.GetUpperBound(0)
                        ' Chr(1) joins the fields so the whole record can be sorted and compared
                        ' as one string and split back later.
                        gridWk(pos) &= Chr(1) & .CsvData(i, pos)
                    Next

                Next

                'ソートする。
                Array.Sort(gridWk)

                For pos As Integer = 0 To .CsvData.GetUpperBound(1)

                    '重複なし。

                    If Not strWk = gridWk(pos) Then

                        strWk = gridWk(pos)


                        'アスキーコード１の文字をセパレータとしているため、取り出す。
                        arrStrWk = gridWk(pos).Split(Chr(1))


                        '格納
                        For i = 0 To arrStrWk.GetUpperBound(0)
                            ' The fields go into the current last column, which is always the
                            ' empty spare one.
                            arrStr(i, arrStr.GetUpperBound(1)) = arrStrWk(i)
                        Next

                        '格納領域を追加
                        ReDim Preserve arrStr(.CsvData.GetUpperBound(0), arrStr.GetUpperBound(1) + 1)

                    End If

                Next

                '最後の一行は不要。
                ReDim Preserve arrStr(.CsvData.GetUpperBound(0), arrStr.GetUpperBound(1) - 1)

                'データをセット
                .CsvData = arrStr
            End With

            ' The CSV array has been replaced by the deduplicated, sorted copy.
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' パスワードに設定されている文字列を返す。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValuePassword() As String
        ' Returns the password combo box text only when the password is imported from an
        ' attribute; in text box mode the empty name is filled in later from the typed text.
        If chkPassword_Acs.Checked Then
            'コンボボックスのいずれかを使う場合
            If rdoPasswordComboBox_Acs.Checked Then
                Return getComboBoxValue(cmbPassword)
            Else
                Return ""
            End If
        Else
            'フラグがオフ場合
            Return ""
        End If
    End Function

    ''' <summary>
    ''' コンボボックスに設定されている文字列を返す。
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getComboBoxValue(ByVal objComboBox As ComboBox) As String
        With objComboBox
            ' The plain text is returned, so an attribute typed by hand that is not in the list is
            ' also accepted.
            Return .Text
        End With
    End Function

    ''' <summary>
    ''' 戻るボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
        'カーソルの設定
        Cursor.Current = Cursors.WaitCursor

        '取込項目なし。
        myFileImportData.SettingData.ItemSetting = Nothing
        ' A fresh CLdfSetting replaces the old one, so this page starts from defaults when it is
        ' opened again.
        myFileImportData.SettingData.LdfSetting = Nothing
        myFileImportData.SettingData.LdfSetting = New CLdfSetting
        ' Result No closes the form without the confirmation prompt in the Closing handler.
        myFileImportData.AppSetting.Point = Me.Location
        '画面を閉じる。(Cancel)
        Me.DialogResult = Windows.Forms.DialogResult.No


    End Sub

    ''' <summary>
    ''' キャンセルボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Close raises Closing with no Yes or No result set, so Cancel always goes through the
        ' confirmation prompt.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 閉じる(×)を押した場合。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FLdifItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim dlgRes As DialogResult

        ' Yes and No are set by Next and Back; any other close (Cancel or the window's close box)
        ' needs the user's confirmation.
        If Not Me.DialogResult = Windows.Forms.DialogResult.Yes _
           And Not Me.DialogResult = Windows.Forms.DialogResult.No Then

            dlgRes = MessageUtl.Question(Me, myGetResource(29))

            '画面を閉じる。(Yes)
            If dlgRes = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                ' The Cancel result tells the caller the wizard was abandoned rather than moved
                ' forward or back.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                '画面を閉じない。
                e.Cancel = True
                ' The close is cancelled and the form is brought back to the front.
                Me.Activate()
            End If

        End If

    End Sub

    ''' <summary>
    ''' ソートキー１用　コンボボックス設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Name(ByVal objComboBox As ComboBox)
        ' Name rows offer cn, givenName and Sn; the first entry is selected until setGUIData
        ' restores a saved text.
        With objComboBox
            .Items.Clear()
            .Items.Add("cn")
            .Items.Add("givenName")
            .Items.Add("Sn")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' ソートキー3またはソートキー4用　コンボボックス設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Email(ByVal objComboBox As ComboBox)
        ' Email rows offer mail and rfc822Mailbox, with mail as the default.
        With objComboBox
            .Items.Clear()
            .Items.Add("mail")
            .Items.Add("rfc822Mailbox")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' ソートキー3用　コンボボックス設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Fax(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add("facsimiletelephoneNumber")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' 部門取込用　コンボボックス設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_1(ByVal objComboBox As ComboBox)
        ' Department and password rows offer Ou and department, with Ou as the default.
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' ソートキー4用　コンボボックス設定
    ''' </summary>
    ''' <param name="objComboBox"></param>
    ''' <remarks></remarks>
    Private Sub updateDisplay_Track_2(ByVal objComboBox As ComboBox)
        ' The same list as updateDisplay_Track_1, used for the department row of user imports.
        With objComboBox
            .Items.Clear()
            .Items.Add("Ou")
            .Items.Add("department")
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' パスワード欄切り分け、（Panel312欄の設定）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' パスワード欄をPanel312に記載。
    ''' パスワードセット欄は、左下に「パスワードの設定」にした。
    ''' Panel312のGUI設定処理を追加する。 
    ''' 「パスワードの取込みを行う」がON時、普通にコンボボックス名<cmbPassword>とテキストボックス名<txtPassWord>をONにし、
    ''' 「パスワードの取込みを行う」がOFFの場合、コンボボックス名<cmbPassword>とテキストボックス名<txtPassWord>と他の関連記述もグレーアウト表示にする。
    ''' </remarks>
    Private Sub chkPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPasswordComboBox_Acs.CheckedChanged, chkPassword_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged

        ' One handler serves the password check box and both radio buttons, so any change among
        ' them updates every related control.
        If chkPassword_Acs.Checked Then
            'チェックON時
            rdoPasswordComboBox_Acs.Enabled = True
            ' Only the input belonging to the checked radio button is enabled: the combo box for
            ' combo mode, the text box and its label otherwise.
            cmbPassword.Enabled = rdoPasswordComboBox_Acs.Checked

            'Panel312
            rdoPasswordTextBox_Acs.Enabled = True
            txtPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
            lblPassWord.Enabled = Not rdoPasswordComboBox_Acs.Checked
        Else
            'チェックOFF時
            rdoPasswordComboBox_Acs.Enabled = False
            ' With password import off, the whole password group is disabled, which also makes
            ' chkData skip the password check.
            cmbPassword.Enabled = False

            'Panel312
            rdoPasswordTextBox_Acs.Enabled = False
            txtPassWord.Enabled = False
            lblPassWord.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' アクティベート時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FLdifItemSetting_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Setup waits for the first activation and runs once, because setGUI shrinks the panels
        ' and raises the item count each time it runs; mySetting calls setGUI before setGUIData,
        ' so saved texts replace the default selections.
        If Not myActivate Then
            mySetting()
            myActivate = True
        End If
    End Sub

    ''' <summary>
    ''' 項目1 フォーカスを取得する時、値を全選択する。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem01_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItem01.GotFocus
        cmbItem01.SelectAll()
    End Sub

    ''' <summary>
    ''' パスワード フォーカスを取得する時、値を全選択する。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbPassword_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPassword.GotFocus
        cmbPassword.SelectAll()
    End Sub

   
    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassWord.GotFocus
        txtPassWord.SelectAll()
    End Sub


    ''' <summary>
    ''' 項目3 フォーカスを取得する時、値を全選択する。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem03_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItem03.GotFocus
        cmbItem03.SelectAll()
    End Sub

    ''' <summary>
    ''' 項目4 フォーカスを取得する時、値を全選択する。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbItem04_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItem04.GotFocus
        cmbItem04.SelectAll()
    End Sub

    ''' <summary>
    ''' デフォルト文字コード選択時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoCodePageDefault_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageDefault_Acs.CheckedChanged
        ' The default code page name is greyed out unless its option is chosen.
        lblCodePageDefault_No.Enabled = rdoCodePageDefault_Acs.Checked
    End Sub

    ''' <summary>
    ''' 任意文字コード選択時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoCodePageManual_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCodePageManual_Acs.CheckedChanged
        lblCodePageManual_No.Enabled = rdoCodePageManual_Acs.Checked
        ' The setting button works only while the manual code page option is chosen.
        btnCodePageSetting_AcsD.Enabled = rdoCodePageManual_Acs.Checked
    End Sub

    Private Sub btnCodePageSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodePageSetting_AcsD.Click

        Dim oFCodePageManualSetting As FCodePageManualSetting

        ' The dialog receives the shared data and stores the chosen code page in LdfSetting
        ' itself.
        oFCodePageManualSetting = New FCodePageManualSetting(myFileImportData)
        If Not oFCodePageManualSetting.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' If the dialog is not confirmed, the manual code page is reset to code 0 with an
            ' empty name, which chkData then reports as not chosen.
            myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
            myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
        End If
        oFCodePageManualSetting.Dispose()
        ' The label always shows the stored name after the dialog, whether it was confirmed or
        ' reset.
        lblCodePageManual_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
    End Sub

    ''' <summary>
    ''' ヘルプリンクをクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' The help opens at the help file path set in myInit, using the form's help keyword.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
