' Asks for a key, decrypts the import file with it, and reports the outcome through both the
' dialog result and the caller's import data object. The form keeps a reference to that object and
' writes into it. The constructor stores the object before myInit, which reads the help path from
' it. OK ends the dialog with OK after a successful decode, or with Cancel plus a
' password-mismatch status after a failed one. The Cancel button closes without touching the
' status.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Base

Namespace GUI.Bin
''' <summary>
''' Dialog that asks for the key of an encrypted import file. OK decrypts the file named in the
''' caller's import data and hands its device on there.
''' </summary>
Class FInputCryptoKey
    Inherits FDialog

#Region "Private変数"

    Private myFileImportData As Data.CFileImportData
    Private myActivate As Boolean

#End Region

#Region "イベント"


#End Region

#Region "コンストラクタ"

    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' Must be assigned before myInit, which dereferences it for the help path.
        myFileImportData = objFileImportData

        myInit()

    End Sub

#End Region

#Region "を初期化メッセージを表示するプロシージャ"

    ''' <summary>をメッセージID指定でメッセージを初期化メッセージを表示するプロシージャ</summary>
    ''' <remarks>
    ''' をメッセージID指定でメッセージを初期化メッセージを表示する
    ''' 初期化時に表示するメッセージを設定する
    ''' </remarks>
    Private Sub myInit()
        myFormResourceSetting(ToolTip1)
        Utility.ResourceUtl.setNecessary(lblPassword_Acs.Text, False)
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
        ' Set after myFormResourceSetting, so this tooltip (the label's current text) is not
        ' replaced by the resource lookup.
        Me.ToolTip1.SetToolTip(Me.lblPassword_Acs, Me.lblPassword_Acs.Text)

    End Sub

#End Region

#Region "OKボタン押下処理"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult closes a modal form; a wrong key and a user cancel both end as
        ' Cancel, so the caller can tell them apart only by Result.Status.
        If chkBinFile() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

#End Region

#Region "キャンセルボタン押下処理"

    ''' <summary>キャンセルボタンを押下したときの処理</summary>
    ''' <remarks>キャンセルボタンを押下したときの処理
    ''' </remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "パスワード欄フォーカス時に全選択とする"

    Private Sub txtPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        ' Selecting the whole entry lets a retyped key replace a rejected one.
        txtPassword.SelectAll()
    End Sub

    ''' <summary>
    ''' 入力されたキーでファイルを復号し、機器データを取込データに渡す。
    ''' 復号できなければ結果をパスワード不一致とする。
    ''' </summary>
    Private Function chkBinFile() As Boolean
        Dim ret As Boolean = True
        Dim objDevice As DataObject.CDevice = Nothing

        With myFileImportData
            ' The device is stored only when Decode returns True; on failure, FileData.Device
            ' keeps its previous value.
            If New Utility.ConvertDataObject().Decode(.SettingData.FileData.Name, txtPassword.Text, objDevice) Then
                .SettingData.FileData.Device = objDevice
            Else
                .Result.Status = Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                ret = False
            End If
        End With

        Return ret
    End Function

    Private Function exist(ByVal objAddress As DataObject.Device.CAddress, ByVal blnEmail As Boolean, ByVal blnFax As Boolean, ByVal blnIfax As Boolean) As Boolean

        Dim ret As Boolean = True


        Return ret

    End Function

    Private Function exist(ByVal objTrackInfoCollection As DataObject.Device.UserAuth.CTrackInfoCollection) As Boolean
        Dim ret As Boolean = True

        Return ret
    End Function

    Private Function exist(ByVal objUserInfoCollection As DataObject.Device.UserAuth.CUserInfoCollection) As Boolean
        Dim ret As Boolean = True

        Return ret
    End Function

#End Region

#Region "ヘルプファイルの呼び出し"

    ''' <summary>ヘルファイルの呼び出し</summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>ヘルファイルの呼び出しを行う</remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file set in myInit, at this form's keyword from the HelpProvider.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub


#End Region

End Class
End Namespace
