' A dialog that adds or edits one LDAP provider entry through the provider data controller it is
' given. The constructor stores the controller and the edit index, and myInit fills the controls
' either with defaults (new entry) or from that entry in ProviderDataCollection. On OK, chkData
' validates the fields in a fixed order and stops at the first error; only if every check passes
' does SetData copy the controls into myProviderDataInfo and hand it to ProviderInfoAdd or
' ProviderInfoEdit. The authentication option handlers show or hide the credential controls, and
' chkData reads that visibility to decide whether the domain and password checks apply.
Option Strict On

Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility

Namespace GUI.Settings
Friend Class FServerSetting
    Inherits DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base.FDialog

#Region "メンバー"

    ''' <summary>
    ''' Any negative value, not only -1, means a new entry, because both myInit and SetData test for
    ''' less than zero; otherwise it indexes ProviderDataCollection and is passed to
    ''' ProviderInfoEdit.
    ''' </summary>
    Private myEditIndex As Integer
    '項番(-1の場合新規登録)

    Private myProviderDataController As DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.CProviderDataController
    'Provider情報コントローラ

    Private myProviderDataInfo As New DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Data.Info.CProviderDataInfo
    'Provider情報オブジェクト

#End Region 'メンバー

#Region "コンストラクタ"

    '-----------------------------------------------------------------------------
    '機能:コンストラクタ
    '引数:ProviderDataController:Provider情報コントローラ
    '   :EditIndex:項目番号
    '戻値:なし
    '-----------------------------------------------------------------------------
    Public Sub New(ByVal objProviderDataController As DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.CProviderDataController, _
                    ByVal intEditIndex As Integer)
        ' InitializeComponent must run before myInit, which reads and writes the designer
        ' controls.
        MyBase.New()
        InitializeComponent()

        'members init
        myProviderDataController = objProviderDataController
        ' Both fields must be set before myInit, which branches on the index and reads the
        ' controller's collection.
        myEditIndex = intEditIndex

        ' Called last so the form opens already filled and the authentication fields already shown
        ' or hidden.
        myInit()
    End Sub

#End Region 'コンストラクタ

#Region "メソッド"

    '-----------------------------------------------------------------------------
    '機能:初期化
    '引数:なし
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub myInit()
        'resource
        myFormResourceSetting(ToolTip1)

        '必須文字セット（Properties）
        HelpProvider1.HelpNamespace = HelpUtl.HelpPath
        ' The True/False flags match what chkData enforces: directory name, server, port, max hits
        ' and timeout are always checked, the domain only when visible, while search root, user
        ' name and password are never required.
        With lblDirectoryName_Acs
            ResourceUtl.setNecessary(.Text, True)
        End With
        With lblServerName_Acs
            ResourceUtl.setNecessary(.Text, True)
        End With
        With lblSearchRoot_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With lblPortNo_Acs
            ResourceUtl.setNecessary(.Text, True)
        End With
        With lblMaxHitNo_Acs
            ResourceUtl.setNecessary(.Text, True)
        End With
        With lblTimeout_Acs
            ResourceUtl.setNecessary(.Text, True)
        End With
        '必須文字セット（Authentication)
        With lblDomainName_Acs
            ResourceUtl.setNecessary(.Text, True)
        End With
        With lblUserName_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With lblPassword_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With
        With lblConfirmPassword_Acs
            ResourceUtl.setNecessary(.Text, False)
        End With

        ' New entry: the default values below already fall inside the ranges chkData accepts (port
        ' 389 in 1 to 65535, 100 in 1 to 9999, 30 in 1 to 120).
        If myEditIndex < 0 Then
            '新規

            'Properties
            txtPortNo.Text = "389"
            txtMaxHitNo.Text = "100"
            txtTimeout.Text = "30"
            'Authentication
            optAuthenticationTypeAnonymous_Acs.Checked = True
            ' Hidden explicitly because the Anonymous CheckedChanged handler only runs if Checked
            ' actually changes, which may not happen when the option is already checked.
            lblDomainName_Acs.Visible = False
            txtDomainName.Visible = False
            lblUserName_Acs.Visible = False
            txtUserName.Visible = False
            lblPassword_Acs.Visible = False
            txtPassword.Visible = False
            lblConfirmPassword_Acs.Visible = False
            txtConfirmPassword.Visible = False
        Else
            '既存
            With Me.myProviderDataController.ProviderDataCollection(myEditIndex)
                'Properties
                txtDirName.Text = .DirName
                ' Existing entry: the controls are filled from the indexed item, so the index must
                ' be valid for the collection.
                txtServerName.Text = .ServerAddress
                txtSearchRoot.Text = .SerchRoot
                txtMaxHitNo.Text = CStr(.MaxHitNumber)
                txtTimeout.Text = CStr(.Timeout)

                ' SSL is stored as an integer; 1 checks the box and every other value leaves it
                ' unchecked.
                If .SSL = 1 Then
                    ' Changing chkSSL.Checked raises chkSSL_CheckedChanged, which overwrites
                    ' txtPortNo with 636 or 389.
                    chkSSL.Checked = True
                Else
                    chkSSL.Checked = False
                End If
                ' Assigned after the SSL box on purpose so the stored port survives the SSL
                ' handler's overwrite.
                txtPortNo.Text = .PortNumber

                'Authentication
                Select Case .Auth
                    ' If Auth matches none of the three cases, no option is set here and the
                    ' controls keep their current state.
                    Case bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.ProviderAuthentication.ANONYMOUS
                        optAuthenticationTypeAnonymous_Acs.Checked = True
                        lblDomainName_Acs.Visible = False
                        txtDomainName.Visible = False
                        lblUserName_Acs.Visible = False
                        txtUserName.Visible = False
                        lblPassword_Acs.Visible = False
                        txtPassword.Visible = False
                        lblConfirmPassword_Acs.Visible = False
                        txtConfirmPassword.Visible = False
                    Case bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.ProviderAuthentication.SIMPLE
                        optAuthenticationTypeSimple_Acs.Checked = True
                        lblDomainName_Acs.Visible = False
                        txtDomainName.Visible = False
                        ' The user and password controls are not made visible here; that relies on
                        ' the Simple option's CheckedChanged handler.
                        txtUserName.Text = .UserName
                        txtPassword.Text = .Password
                        ' The confirmation box gets the stored password too, so an unchanged entry
                        ' passes chkData's match check.
                        txtConfirmPassword.Text = .Password
                    Case bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.ProviderAuthentication.NTLM
                        optAuthenticationTypeNTLM_Acs.Checked = True
                        txtDomainName.Text = .DomainName
                        txtUserName.Text = .UserName
                        txtPassword.Text = .Password
                        txtConfirmPassword.Text = .Password
                End Select
            End With
        End If
    End Sub

    '-----------------------------------------------------------------------------
    '機能:OKボタンClick時の処理
    '引数:sender:発生元
    '   :e:イベント
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting None keeps the dialog open so the user can correct the field that chkData
        ' focused.
        If Not (chkData()) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        Else
            ' The controller is updated before DialogResult becomes OK, so a caller seeing OK
            ' finds the change already applied.
            SetData()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    '-----------------------------------------------------------------------------
    '機能:チェックエラーの有無を返す
    '引数:なし
    '戻値:True:エラーなし False:エラーあり
    '-----------------------------------------------------------------------------
    Private Function chkData() As Boolean
        ' Receives the reason code from CheckUtl.chkNumeric and is read only after that call
        ' reports a failure.
        Dim ecc As DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.FFixed.EChkErrorCode

        'Properties
        'ディレクトリ名称
        If txtDirName.Text = "" Then
            ' Each check focuses the offending field, warns and returns at once, so only the first
            ' error in this order is reported.
            txtDirName.Focus()
            MessageUtl.Warning(Me, myGetResource(3))
            Return (False)
        End If
        'サーバー名
        If txtServerName.Text = "" Then
            txtServerName.Focus()
            MessageUtl.Warning(Me, myGetResource(3))
            Return (False)
        End If
        'ポート番号
        If Not (CheckUtl.chkNumeric(txtPortNo.Text, True, 5, ecc)) Then
            ' The arguments True and 5 pair with the NECESSARY and MAX_LENGTH codes handled below;
            ' a code outside these three shows no message, but the result is still False.
            txtPortNo.Focus()
            Select Case ecc
                Case FFixed.EChkErrorCode.NECESSARY
                    MessageUtl.Warning(Me, myGetResource(3))
                Case FFixed.EChkErrorCode.MAX_LENGTH
                    MessageUtl.Warning(Me, myGetResource(4))
                Case FFixed.EChkErrorCode.NUMERIC
                    MessageUtl.Warning(Me, myGetResource(5))
            End Select
            Return (False)
        ElseIf CInt(txtPortNo.Text) < 1 Or CInt(txtPortNo.Text) > 65535 Then
            txtPortNo.Focus()
            MessageUtl.Warning(Me, myGetResource(6))
            Return (False)
        End If
        '検索最大数
        If Not (CheckUtl.chkNumeric(txtMaxHitNo.Text, True, 4, ecc)) Then
            ' Same pattern with a four-digit limit; "0" passes the format check but fails the 1 to
            ' 9999 range below.
            txtMaxHitNo.Focus()
            Select Case ecc
                Case FFixed.EChkErrorCode.NECESSARY
                    MessageUtl.Warning(Me, myGetResource(3))
                Case FFixed.EChkErrorCode.MAX_LENGTH
                    MessageUtl.Warning(Me, myGetResource(4))
                Case FFixed.EChkErrorCode.NUMERIC
                    MessageUtl.Warning(Me, myGetResource(5))
            End Select
            Return (False)
        ElseIf CInt(txtMaxHitNo.Text) < 1 Or CInt(txtMaxHitNo.Text) > 9999 Then
            txtMaxHitNo.Focus()
            MessageUtl.Warning(Me, myGetResource(6))
            Return (False)
        End If
        'タイムアウト設定
        If Not (CheckUtl.chkNumeric(txtTimeout.Text, True, 3, ecc)) Then
            ' Three digits allow "150", which the range test below rejects because it exceeds 120.
            txtTimeout.Focus()
            Select Case ecc
                Case FFixed.EChkErrorCode.NECESSARY
                    MessageUtl.Warning(Me, myGetResource(3))
                Case FFixed.EChkErrorCode.MAX_LENGTH
                    MessageUtl.Warning(Me, myGetResource(4))
                Case FFixed.EChkErrorCode.NUMERIC
                    MessageUtl.Warning(Me, myGetResource(5))
            End Select
            Return (False)
        ElseIf CInt(txtTimeout.Text) < 1 Or CInt(txtTimeout.Text) > 120 Then
            txtTimeout.Focus()
            MessageUtl.Warning(Me, myGetResource(6))
            Return (False)
        End If

        'Authentication
        'ドメイン名
        If txtDomainName.Visible AndAlso txtDomainName.Text = "" Then
            ' The domain is required only while visible, i.e. when NTLM is selected.
            txtDomainName.Focus()
            MessageUtl.Warning(Me, myGetResource(3))
            Return (False)
        ElseIf txtPassword.Visible AndAlso Not (txtPassword.Text = txtConfirmPassword.Text) Then
            txtPassword.Focus()
            MessageUtl.Warning(Me, myGetResource(7))
            Return (False)
        End If

        ' Reached only when every check above has passed.
        Return (True)
    End Function

    '-----------------------------------------------------------------------------
    '機能:情報を設定する
    '引数:なし
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub SetData()

        ' One info object is created per form and filled here just before it is added or edited.
        With myProviderDataInfo
            'Properties
            .DirName = txtDirName.Text
            .ServerAddress = txtServerName.Text
            .SerchRoot = txtSearchRoot.Text
            ' The port is kept as text while max hits and timeout are converted; CInt cannot fail
            ' here because chkData has already checked these fields.
            .PortNumber = txtPortNo.Text
            .MaxHitNumber = CInt(txtMaxHitNo.Text)
            .Timeout = CInt(txtTimeout.Text)

            'SSL
            If chkSSL.Checked Then
                .SSL = 1
            Else
                .SSL = 0
            End If

            'Authentication
            If optAuthenticationTypeAnonymous_Acs.Checked Then
                ' Credentials are cleared for anonymous so values left in hidden text boxes are
                ' not stored.
                .Auth = bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.ProviderAuthentication.ANONYMOUS
                .DomainName = ""
                .UserName = ""
                .Password = ""
            ElseIf optAuthenticationTypeSimple_Acs.Checked Then
                .Auth = bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.ProviderAuthentication.SIMPLE
                .DomainName = ""
                .UserName = txtUserName.Text
                .Password = txtPassword.Text
            Else
                ' This Else covers NTLM and also the case where no option is checked.
                .Auth = bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.ProviderAuthentication.NTLM
                .DomainName = txtDomainName.Text
                .UserName = txtUserName.Text
                .Password = txtPassword.Text
            End If
        End With

        ' Branches on the same negative-index rule as myInit.
        If myEditIndex < 0 Then
            '新規登録
            Me.myProviderDataController.ProviderInfoAdd(myProviderDataInfo)
        Else
            '既存項目を更新(table上の番号を指定)
            Me.myProviderDataController.ProviderInfoEdit(myProviderDataInfo, myEditIndex)
        End If
    End Sub

    '-----------------------------------------------------------------------------
    '機能:SSL項目のCheck
    '引数:sender:発生元
    '   :e:イベント
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub chkSSL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSSL.CheckedChanged

        ' Any port typed by the user is replaced whenever the box changes, including when myInit
        ' sets it from a stored entry.
        If chkSSL.Checked Then
            txtPortNo.Text = "636"
        Else
            txtPortNo.Text = "389"
        End If
    End Sub

    '-----------------------------------------------------------------------------
    '機能:Anonymous選択時の表示
    '引数:sender:発生元
    '   :e:イベント
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub optAuthenticationTypeAnonymous_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAuthenticationTypeAnonymous_Acs.CheckedChanged
        ' The handler does not test Checked, so it runs both when this option is selected and when
        ' it is cleared.
        lblDomainName_Acs.Visible = False
        txtDomainName.Visible = False
        lblUserName_Acs.Visible = False
        txtUserName.Visible = False
        lblPassword_Acs.Visible = False
        txtPassword.Visible = False
        lblConfirmPassword_Acs.Visible = False
        txtConfirmPassword.Visible = False
    End Sub

    '-----------------------------------------------------------------------------
    '機能:Simple選択時の表示
    '引数:sender:発生元
    '   :e:イベント
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub optAuthenticationTypeSimple_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAuthenticationTypeSimple_Acs.CheckedChanged
        lblDomainName_Acs.Visible = False
        txtDomainName.Visible = False
        ' Simple needs user and password but no domain; chkData's password match check follows
        ' this visibility.
        lblUserName_Acs.Visible = True
        txtUserName.Visible = True
        lblPassword_Acs.Visible = True
        txtPassword.Visible = True
        lblConfirmPassword_Acs.Visible = True
        txtConfirmPassword.Visible = True
    End Sub

    '-----------------------------------------------------------------------------
    '機能:NTLM選択時の表示
    '引数:sender:発生元
    '   :e:イベント
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub optAuthenticationTypeNTLM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAuthenticationTypeNTLM_Acs.CheckedChanged
        ' NTLM shows every credential control, which also makes the domain a required field in
        ' chkData.
        lblDomainName_Acs.Visible = True
        txtDomainName.Visible = True
        lblUserName_Acs.Visible = True
        txtUserName.Visible = True
        lblPassword_Acs.Visible = True
        txtPassword.Visible = True
        lblConfirmPassword_Acs.Visible = True
        txtConfirmPassword.Visible = True
    End Sub

    '-----------------------------------------------------------------------------
    '機能:GotFocus時の処理
    '引数:sender:発生元
    '   :e:イベント
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub txtConfirmPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfirmPassword.GotFocus
        ' Selecting all on focus lets typing replace the value, including after chkData moves
        ' focus to an invalid field.
        txtConfirmPassword.SelectAll()
    End Sub

    ''' <summary>
    ''' The remaining GotFocus handlers apply the same select-all behaviour to each text box.
    ''' </summary>
    Private Sub txtDirName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirName.GotFocus
        txtDirName.SelectAll()
    End Sub

    Private Sub txtDomainName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDomainName.GotFocus
        txtDomainName.SelectAll()
    End Sub

    Private Sub txtMaxHitNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxHitNo.GotFocus
        txtMaxHitNo.SelectAll()
    End Sub

    Private Sub txtPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        txtPassword.SelectAll()
    End Sub

    Private Sub txtPortNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPortNo.GotFocus
        txtPortNo.SelectAll()
    End Sub

    Private Sub txtSearchRoot_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchRoot.GotFocus
        txtSearchRoot.SelectAll()
    End Sub

    Private Sub txtServerName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerName.GotFocus
        txtServerName.SelectAll()
    End Sub

    Private Sub txtTimeout_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeout.GotFocus
        txtTimeout.SelectAll()
    End Sub

    Private Sub txtUserName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.GotFocus
        txtUserName.SelectAll()
    End Sub

    '-----------------------------------------------------------------------------
    '機能:HELPクリック時の処理
    '引数:sender:発生元
    '   :e:イベント
    '戻値:なし
    '-----------------------------------------------------------------------------
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Uses the help file path set in myInit and the keyword registered for this form with
        ' HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region 'メソッド

End Class
End Namespace
