' A dialog that edits the password and tracking settings inside a shared CLDAPImportData object
' and hands the result back through DialogResult. The constructor stores the data and runs myInit;
' the first Activated event runs mySetting, which shapes the screen from the request options,
' fills the combo boxes and copies the stored settings into the controls with setGUIData(True).
' Next validates with chkData, writes the controls back with setGUIData(False), saves the form
' location and returns Yes. Back replaces the settings with a new instance and returns No. Any
' other close asks for confirmation and returns Cancel.
Imports System.ComponentModel

Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant

Namespace GUI.AbbrUser
Friend Class FUserPasswordTrackSetting : Inherits FDialog
#Region "メンバー変数の宣言"
    ''' <summary>
    ''' Shared import data passed in by the caller; the form reads request options and settings from
    ''' it, and Next and Back write back into it, so the caller sees the changes through the same
    ''' object.
    ''' </summary>
    Private myLDAPImportData As CLDAPImportData
    ''' <summary>
    ''' Set after the first activation so that mySetting runs only once; without it, every
    ''' reactivation (for example the Activate call after a declined close prompt) would reload the
    ''' stored values over the user's edits.
    ''' </summary>
    Private myActivate As Boolean
#End Region

#Region "[New]新規作成時処理"
    Public Sub New(ByVal objLDAPImportData As CLDAPImportData)
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　新規作成時に行なう処理を記述します。
        ' [引数]　objLDAPImportData   CLDAPImportData        IN      データ
        ' [備考]　
        '-----------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------
        ' Windows フォーム デザイナのサポートに必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        'LDAPImportデータ
        myLDAPImportData = objLDAPImportData
        '初期設定
        myInit()
    End Sub

#End Region

#Region "フォームロード（CLOSING）時の処理"
    ''' <summary>
    ''' Yes and No are set only by Next and Back, so those close without a prompt; any other close
    ''' (the window's close box, or Close being called) goes through the confirmation question.
    ''' </summary>
    Private Sub FUserPasswordTrackSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　フォームロード（FormClosing）時に行なう処理を記述します。
        ' [引数]　sender 　　As System.Object                 IN      イベントの発行元
        '         e   　 　　As System.ComponentModel.CancelEventArgs
        '                                                           IN      標準イベントデータ
        ' [備考]　
        '-----------------------------------------------------------------------------------------------------
        If DialogResult <> DialogResult.Yes And DialogResult <> DialogResult.No Then
            '終了確認メッセージ
            If MessageUtl.Question(Me, Me.myGetResource(1)) = DialogResult.Yes Then
                'OK
                e.Cancel = False
                ' Forces Cancel so the caller can tell a confirmed abort from Next or Back, even
                ' though DialogResult may have been None before.
                Me.DialogResult = DialogResult.Cancel
            Else
                'キャンセル
                e.Cancel = True
                ' Declining keeps the form open and brings it forward again; myActivate stops this
                ' activation from reloading data.
                Me.Activate()
            End If
        End If
    End Sub
#End Region

#Region "１－５．アクティブ処理"
    ''' <summary>
    ''' Deferring the data load to the first activation means the load runs after the form is shown
    ''' rather than in the constructor.
    ''' </summary>
    Private Sub FUserPasswordTrackSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　アクティブ時に行なう処理を記述します。
        ' [引数]　sender　　 As System.Object     IN      イベントの発行元
        '         e   　　　 As System.EventArgs    　IN      標準イベントデータ
        ' [戻値]　なし
        ' [機能説明]
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        '初期表示
        If myActivate = False Then
            mySetting()
            myActivate = True
        End If
    End Sub
#End Region

#Region "初期設定処理"
    ''' <summary>
    ''' Runs from the constructor, before the form is shown; the help namespace set here is what
    ''' lnkHelp_LinkClicked later passes to Help.ShowHelp.
    ''' </summary>
    Private Sub myInit()
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　初期設定処理を行います。
        ' [引数]　なし
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        'リソース設定
        myFormResourceSetting(Me.ToolTip1)
        'HELP
        Me.HelpProvider1.HelpNamespace = Me.myLDAPImportData.Request.CommonSetting.HelpPath
        '項目が必須ならば [*]を付ける
        With Me.rdoPasswordTextBox_Acs
            Utility.ResourceUtl.setNecessary(.Text, False)
        End With
    End Sub
#End Region

#Region "画面表示（データセット）処理"
    ''' <summary>
    ''' The order matters: panel visibility is set first, the combo boxes are filled with a default
    ''' selection, and only then does setGUIData overwrite them with the stored values, so stored
    ''' text wins over the default first item.
    ''' </summary>
    Private Sub mySetting()
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　画面表示時に行なう処理を記述します。
        ' [引数]　なし
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor

        '最大取得件数制限が制限なしでない場合
        If Me.myLDAPImportData.Request.ImportLimitSetting.Limit <> Constant.Fixed.ELimit.LIMIT_NO Then
            '　2/4 ⇒ 2/3
            Me.Text = Me.myGetResource(7)
            '　<戻るボタンを使用不可
            btnBack_Acs.Enabled = False
        End If

        ' Panel visibility set here also drives validation, because chkData only checks the
        ' password text box while pnlPasswordSetting is visible.
        Dim objUserRequestItems As Info.CUserRequestItems = Me.myLDAPImportData.Request.UserRequestItems
        'サーバ認証を使用する場合
        '　パスワードを使用しない
        Me.pnlPasswordSetting.Visible = Not objUserRequestItems.AuthTypeServer
        '　管理部門を使用する場合
        Me.pnlTrackSetting.Visible = objUserRequestItems.TrackOnWith

        ' Each combo box is refilled and set to index 0, so it shows a valid attribute even when
        ' nothing is stored yet.
        updateDisplay_User(Me.cmbPassword)
        updateDisplay_Track(Me.cmbTrackFromAttribute)
        'データ取得
        Me.setGUIData(True)

        'サーバ認証を使用する場合　管理部門のチェックボックスにフォーカス
        If Me.myLDAPImportData.Request.UserRequestItems.AuthTypeServer Then
            ' With server authentication the password panel is hidden, so focus goes to the
            ' tracking checkbox, the first visible input.
            Me.chkTrack_Acs.Focus()
        End If

        ' Restores the cursor set at the start of this method; no early return sits between the
        ' two.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the nine fields of the shared setting object to or from the matching controls, one to
    ''' one, in the same order both ways; to add a field, add it to both branches or it will be
    ''' shown but never saved, or the reverse.
    ''' </summary>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　データをフォーマットする
        ' [引数]　blnToGUI                  Boolean    IN  True  DATA ⇒ GUI
        '                                                      False GUI  ⇒ DATA
        ' [戻値]　なし
        ' [機能説明]
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        Dim objUserPasswordTrackSetting As Info.Parameter.CUserPasswordTrackSetting = _
            Me.myLDAPImportData.SettingData.UserPasswordTrackSetting

        ' Setting Checked here raises the CheckedChanged handlers, which enable or disable the
        ' dependent controls to match the loaded values.
        If blnToGUI = True Then
            Me.chkPassword_Acs.Checked = objUserPasswordTrackSetting.Password
            Me.rdoPasswordComboBox_Acs.Checked = objUserPasswordTrackSetting.PasswordToAttribute
            Me.cmbPassword.Text = objUserPasswordTrackSetting.PasswordToAttributeValue
            Me.rdoPasswordTextBox_Acs.Checked = objUserPasswordTrackSetting.PasswordToText
            Me.txtPassWord.Text = objUserPasswordTrackSetting.PasswordToTextValue
            Me.chkTrack_Acs.Checked = objUserPasswordTrackSetting.Track
            Me.rdoTrackFromOU_Acs.Checked = objUserPasswordTrackSetting.TrackToOU
            Me.rdoTrackFromAttribute_Acs.Checked = objUserPasswordTrackSetting.TrackToAttribute
            Me.cmbTrackFromAttribute.Text = objUserPasswordTrackSetting.TrackToAttributeValue
        Else
            ' Edit is set to True on every save from the GUI, whether or not any value changed.
            objUserPasswordTrackSetting.Edit = True
            objUserPasswordTrackSetting.Password = Me.chkPassword_Acs.Checked
            objUserPasswordTrackSetting.PasswordToAttribute = Me.rdoPasswordComboBox_Acs.Checked
            objUserPasswordTrackSetting.PasswordToAttributeValue = Me.cmbPassword.Text
            objUserPasswordTrackSetting.PasswordToText = Me.rdoPasswordTextBox_Acs.Checked
            objUserPasswordTrackSetting.PasswordToTextValue = Me.txtPassWord.Text
            objUserPasswordTrackSetting.Track = Me.chkTrack_Acs.Checked
            objUserPasswordTrackSetting.TrackToOU = Me.rdoTrackFromOU_Acs.Checked
            objUserPasswordTrackSetting.TrackToAttribute = Me.rdoTrackFromAttribute_Acs.Checked
            objUserPasswordTrackSetting.TrackToAttributeValue = Me.cmbTrackFromAttribute.Text
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Three user attributes are offered and the first is preselected, so the combo box never
    ''' starts empty before setGUIData assigns the stored text.
    ''' </summary>
    Private Sub updateDisplay_User(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add(Parameter.Attributes.CN)
            .Items.Add(Parameter.Attributes.SN)
            .Items.Add(Parameter.Attributes.GIVENNAME)
            .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Two attributes are offered for tracking, again with the first preselected.
    ''' </summary>
    Private Sub updateDisplay_Track(ByVal objComboBox As ComboBox)
        With objComboBox
            .Items.Clear()
            .Items.Add(Parameter.Attributes.OU)
            .Items.Add(Parameter.Attributes.DEPARTMENT)
            .SelectedIndex = 0
        End With
    End Sub
#Region "[次へ]ボタンクリック時処理"
    ''' <summary>
    ''' DialogResult is set only after validation passes and the data is written, so a failed check
    ''' leaves the form open with the stored settings unchanged.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        '-----------------------------------------------------------------------------------------------------
        ' [機能]　ボタンクリック時に行なう処理を記述します。
        ' [引数]　sender　　As System.Object   IN      イベントの発行元
        '         e   　　　As System.EventArgs IN      標準イベントデータ
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        'ウエイトカーソル表示
        Cursor.Current = Cursors.WaitCursor

        'チェック
        If chkData() = False Then
            ' The form stays open after a failed check, so the wait cursor must be reset here as
            ' well.
            Cursor.Current = Cursors.Default
            Return
        End If

        'データセット
        setGUIData(False)
        'クラスにより取得している場合
        '　位置
        Me.myLDAPImportData.AppSetting.Point = Me.Location

        '次のフォームへ
        DialogResult = DialogResult.Yes
    End Sub
    ''' <summary>
    ''' Only the free-text password is validated, and only when the password panel is visible, the
    ''' import checkbox is checked and the text box is enabled (that is, the text radio button is
    ''' chosen). Hidden panels, an unchecked box or the combo-box choice all return True. The check
    ''' stops at the first error.
    ''' </summary>
    Private Function chkData() As Boolean
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　フォーマットのチェック
        ' [引数]　なし
        ' [戻値]　True:正常　False:異常
        ' [機能説明]
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        Dim enmChkErrorCode As Constant.FFixed.EChkErrorCode
        'パスワード設定使用
        '　値が使用可能である場合
        If (Me.pnlPasswordSetting.Visible = True) Then
            '　パスワードの取込みを行う　チェックあり
            If Me.chkPassword_Acs.Checked = True Then
                'テキストを使用する
                If Me.txtPassWord.Enabled Then
                    ' The general string check runs first, limited by the text box's own
                    ' MaxLength; on failure the error code it reports selects the message in
                    ' chkDataError.
                    If CheckUtl.chkString(Me.txtPassWord.Text, False, Me.txtPassWord.MaxLength, True, False, False, enmChkErrorCode) = False Then
                        chkDataError(Me.txtPassWord, enmChkErrorCode)
                        Return False
                    End If
                    ' The password-specific check runs only after the general string check has
                    ' passed, so each failure shows exactly one message.
                    If CheckUtl.chkPassword(Me.txtPassWord.Text, enmChkErrorCode) = False Then
                        chkDataError(Me.txtPassWord, enmChkErrorCode)
                        Return False
                    End If
                End If
            End If
        End If
        Return True
    End Function
#End Region

#Region "エラー設定"
    ''' <summary>
    ''' Maps a check error code to a warning message from the form's resources after moving focus to
    ''' the failing control; codes not listed in the Select Case show no message, but the caller
    ''' still returns False.
    ''' </summary>
    Private Sub chkDataError(ByVal objControl As Control, ByVal enmChkErrorCode As Constant.FFixed.EChkErrorCode)
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　フォーマットのチェック
        ' [引数]　objControl                Control     IN  コントロール
        '         enmChkErrorCode           EChkErrorCode    IN  エラーコード
        ' [戻値]　なし
        ' [機能説明]
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        'フォーカスを移す前においてSelection.Lengthが30文字を超えると、Selection.Lengthはそこでリセットされ０となるため
        'フォーカスを移してからSelection.Lengthを参照する
        objControl.Focus()
        Select Case enmChkErrorCode
            Case EChkErrorCode.NECESSARY '＜必須チェック＞
                MessageUtl.Warning(Me, Me.myGetResource(2))
            Case EChkErrorCode.MAX_LENGTH '＜文字数チェック＞
                MessageUtl.Warning(Me, Me.myGetResource(3))
            Case EChkErrorCode.ALPHABET_OR_NUM '＜英数チェック＞
                MessageUtl.Warning(Me, Me.myGetResource(4))
            ' The ASCII error shares resource 4 with the alphanumeric error, so both show the same
            ' text.
            Case EChkErrorCode.ASCII '＜ASCIIチェック＞
                MessageUtl.Warning(Me, Me.myGetResource(4))
            Case EChkErrorCode.YEN_ZERO '＜半角＼チェック＞
                MessageUtl.Warning(Me, Me.myGetResource(5))
            Case EChkErrorCode.PROHIBITION '＜禁則チェック＞
                ' The prohibited-character warning is followed by a blank line and a literal list
                ' of characters.
                MessageUtl.Warning(Me, Me.myGetResource(6) & vbCrLf _
                                     & vbCrLf & "<SPC> "" +")
        End Select
    End Sub
#End Region

#Region "[戻る]ボタンクリック時処理"
    ''' <summary>
    ''' Going back discards this step's edits instead of saving them, unlike Next.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　ボタンクリック時に行なう処理を記述します。
        ' [引数]　sender　　As System.Object   IN      イベントの発行元
        '         e   　　　As System.EventArgs IN      標準イベントデータ
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor

        'データのクリア
        '　初期値設定
        Me.myLDAPImportData.SettingData.UserPasswordTrackSetting = Nothing
        ' A fresh instance replaces the stored settings, so when the user returns to this step,
        ' setGUIData loads default values.
        Me.myLDAPImportData.SettingData.UserPasswordTrackSetting = New Info.Parameter.CUserPasswordTrackSetting
        'クラスにより取得している場合
        '　位置
        Me.myLDAPImportData.AppSetting.Point = Me.Location
        ' No lets the Closing handler skip the confirmation prompt.
        DialogResult = DialogResult.No
    End Sub
#End Region

#Region "[キャンセル]ボタンクリック時処理"
    ''' <summary>
    ''' Close here leaves DialogResult as it is, so unless it is already Yes or No the Closing
    ''' handler asks for confirmation.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　ボタンクリック時に行なう処理を記述します。
        ' [引数]　sender　　As System.Object   IN      イベントの発行元
        '         e   　　　As System.EventArgs IN      標準イベントデータ
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        '閉じる
        Me.Close()
    End Sub
#End Region

#Region "[GotFocus]コントロール処理"
    ''' <summary>
    ''' Selecting all text on focus lets a typed value replace the whole attribute name at once.
    ''' </summary>
    Private Sub cmbPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPassword.GotFocus
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　コントロールのGotFocus時の処理を行います。
        ' [引数]　sender　　　As System.object    IN      イベントの発行元
        ' [戻値]　なし
        ' [機能説明]
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        '文字列全選択
        Me.cmbPassword.SelectAll()
    End Sub
    Private Sub cmbTrackToAttribute_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTrackFromAttribute.GotFocus
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　コントロールのGotFocus時の処理を行います。
        ' [引数]　sender　　　As System.object    IN      イベントの発行元
        ' [戻値]　なし
        ' [機能説明]
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        '文字列全選択
        Me.cmbTrackFromAttribute.SelectAll()
    End Sub
    Private Sub txtPassWord_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.GotFocus
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　コントロールのGotFocus時の処理を行います。
        ' [引数]　sender　　　As System.object    IN      イベントの発行元
        ' [戻値]　なし
        ' [機能説明]
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        '文字列全選択
        Me.txtPassWord.SelectAll()
    End Sub
#End Region

#Region "消去時の動作（パスワード設定）"
    ''' <summary>
    ''' Shared by the import checkbox and both radio buttons, so any change to one of them
    ''' recomputes the whole group. Example: box checked and combo radio unchecked gives cmbPassword
    ''' disabled and txtPassWord enabled, which is the state in which chkData validates the text;
    ''' box unchecked disables all four controls.
    ''' </summary>
    Private Sub chkPassword_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassword_Acs.CheckedChanged, rdoPasswordComboBox_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　チェック状態変更時に行なう処理を記述します。
        ' [引数]　sender　　As System.Object   IN      イベントの発行元
        '         e   　　　As System.EventArgs IN      標準イベントデータ
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        If Me.chkPassword_Acs.Checked = True Then
            Me.rdoPasswordComboBox_Acs.Enabled = True
            Me.cmbPassword.Enabled = Me.rdoPasswordComboBox_Acs.Checked
            Me.rdoPasswordTextBox_Acs.Enabled = True
            ' The text box follows the negation of the combo radio button, not the text radio
            ' button's own state, so it is enabled whenever the combo choice is not selected.
            Me.txtPassWord.Enabled = Not Me.rdoPasswordComboBox_Acs.Checked
        Else
            Me.rdoPasswordComboBox_Acs.Enabled = False
            Me.cmbPassword.Enabled = False
            Me.rdoPasswordTextBox_Acs.Enabled = False
            Me.txtPassWord.Enabled = False
        End If
    End Sub
#End Region

#Region "イベント処理（セットアップ）"
    ''' <summary>
    ''' Shared by the tracking checkbox and its two radio buttons. With the box checked, both radio
    ''' buttons are enabled and the attribute combo box is enabled whenever the OU radio button is
    ''' not checked; unchecking the box disables all three controls.
    ''' </summary>
    Private Sub chkTrack_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrack_Acs.CheckedChanged, rdoTrackFromOU_Acs.CheckedChanged, rdoTrackFromAttribute_Acs.CheckedChanged
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　チェック状態変更時に行なう処理を記述します。
        ' [引数]　sender　　As System.Object   IN      イベントの発行元
        '         e   　　　As System.EventArgs IN      標準イベントデータ
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        If Me.chkTrack_Acs.Checked = True Then
            Me.rdoTrackFromOU_Acs.Enabled = True
            Me.rdoTrackFromAttribute_Acs.Enabled = True
            Me.cmbTrackFromAttribute.Enabled = Not Me.rdoTrackFromOU_Acs.Checked
        Else
            Me.rdoTrackFromOU_Acs.Enabled = False
            Me.rdoTrackFromAttribute_Acs.Enabled = False
            Me.cmbTrackFromAttribute.Enabled = False
        End If
    End Sub
#End Region

#Region "[ヘルプ]リンククリック時処理"
    ''' <summary>
    ''' Opens help with the namespace set in myInit and the keyword the HelpProvider holds for this
    ''' form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        '-----------------------------------------------------------------------------------------------------
        ' [機能]　リンククリック時に行なう処理を記述します。
        ' [引数]　sender　　As System.Object   IN      イベントの発行元
        '         e   　　　As System.EventArgs IN      標準イベントデータ
        ' [備考]
        '-----------------------------------------------------------------------------------------------------
        'ヘルプ表示
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub
#End Region

End Class
End Namespace
