' Asks for a device address and accepts either a dotted IPv4 address or a host name that DNS can
' resolve. The constructor passes the shared CDeviceImportController to myInit, which builds the
' message box from the controller's common settings and applies the form and control settings.
' After validation, OK opens a password dialog for the address. This form returns DialogResult.Yes
' only when that password dialog returns OK.
Namespace GUI
Public Class frmSetIP

#Region "変数"

    '制御クラス
    Private myProcessControl As CDeviceImportController

    ''' <summary>
    ''' Created in myInit with the title from the controller's common settings; every error and
    ''' confirmation prompt on this form goes through it.
    ''' </summary>
    Private myMessageBox As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.Popup.DispMsgBox
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ(Formが生成されるときに一度だけ呼び出される)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal _ProcessControl As CDeviceImportController)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' myInit must follow InitializeComponent because it configures the controls the designer
        ' creates.
        myInit(_ProcessControl)

    End Sub
#End Region

#Region "初期処理"

    ''' <summary>
    ''' Exceptions during setup are caught and dropped, so the form still opens with whatever
    ''' settings were applied before the failure.
    ''' </summary>
    Private Sub myInit(ByVal _ProcessControl As CDeviceImportController)
        Try
            myProcessControl = _ProcessControl

            myMessageBox = New DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.Popup.DispMsgBox(myProcessControl.Request.CommonSetting.MessageBoxTitle)

            'Formのパラメータ初期化
            InitFormProperty()

            'コントロールのパラメータ初期化
            InitControlProperty()

            '画面サイズ設定
            DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.FormInit.SetFormStyle(Me, DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.FormInit.FormSizeType.Size_400_240, btnOK, btnCancel, HelpProvider1, myProcessControl.Request.CommonSetting.HelpPath, ToolTip1, False, False)

            ' The colon is appended once, since myInit runs only from the constructor.
            lblDescription.Text &= ":"

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Formのパラメータ初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitFormProperty()

        With Me
            'エンターをOKボタンのクリック相当にする
            .AcceptButton = btnOK
            'ESCをキャンセルボタンのクリック相当にする
            .CancelButton = btnCancel
            'コントロールボックス表示しない
            .ControlBox = False
            '画面を中央へ
            .StartPosition = FormStartPosition.CenterParent
        End With

    End Sub

    ''' <summary>
    ''' コントロールのパラメータ初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControlProperty()
        With txtIPAddr
            .CharacterType = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.CharacterControl.UsefulType.All
        End With
    End Sub
#End Region

#Region "内部変数"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            '入力が空の場合エラー
            If txtIPAddr.Text = "" Then
                myMessageBox.ShowMsgWithProduct("Message_No_IP", MessageBoxButtons.OK)
                'キーボード入力
                txtIPAddr.Focus()
                Exit Try
            End If

            ' Text that fails IsIPAddress for any reason is still accepted if DNS resolves it,
            ' including an OutOfRange first octet such as 127. For example, "server01" fails the
            ' format check but passes if the lookup returns an address.
            If Library.Check.IP.IsIPAddress(txtIPAddr.Text) <> Library.Check.Status.Result.OK AndAlso _
               Library.Check.SystemNet.GetIPAddress(txtIPAddr.Text) = "" Then
                myMessageBox.ShowMsgWithProduct("Message_No_IP", MessageBoxButtons.OK)
                'キーボード入力
                txtIPAddr.Focus()
                Exit Try
            End If

            ' The password dialog gets the text as typed, not the resolved address.
            Dim frmpass As New frmInputPassword(myProcessControl)
            frmpass.DeviceName = "TERRA"
            frmpass.IPAddress = txtIPAddr.Text
            If frmpass.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Otherwise this handler leaves DialogResult unchanged.
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
            ' Needed because a form shown with ShowDialog is not disposed when it closes.
            Call frmpass.Dispose()

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        'ヘルプ画面表示
        Library.FormControl.FormInit.DoShowHelp(Me, HelpProvider1)

    End Sub

    Private Sub frmSetIP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Closes with Cancel, skipping the confirmation that btnCancel_Click shows.
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

    End Sub

    ''' <summary>
    ''' The dialog closes unless the returned value is DialogResult.None.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'キャンセルアクション
        Me.DialogResult = myMessageBox.ShowCancelButtonMsg("Message_End_Confirm")


    End Sub
#End Region

End Class
End Namespace
