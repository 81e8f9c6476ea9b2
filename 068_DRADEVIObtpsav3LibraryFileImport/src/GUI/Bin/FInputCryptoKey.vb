' Modal dialog that asks for a password. The constructor stores the import data before
' initializing, because initialization reads the help path from it, and then texts are loaded
' through the base dialog's resource routine. OK sets DialogResult to OK and Cancel closes the
' form, and the caller reads the result.
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Bin
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility

Namespace GUI.Bin
Friend Class FInputCryptoKey
	Inherits FileImportLibEmPPh10.GUI.Base.FDialog

#Region " Fields "

	''' <summary> ファイルインポートデータ</summary>
	Private myFileImportData As CFileImportData
    Private myActivate As Boolean

#End Region

#Region " Constructor "

	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <param name="objFileImportData">ファイルインポートデータ</param>
	''' <remarks></remarks>
	Public Sub New(ByVal objFileImportData As CFileImportData)

		MyBase.New()

		'Windows フォーム デザイナ サポートに必要
		InitializeComponent()

		' Must be set before myInit, which reads myFileImportData.Request for the help path.
		myFileImportData = objFileImportData

		myInit()

	End Sub

#End Region

#Region " Inner Method "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Initialize
	''' </summary>
	''' <remarks></remarks>
	''' -----------------------------------------------------------------------------
	Private Sub myInit()

		' フォーム設定
		Me.myFormResourceSetting(Me.ToolTip1)

		' Runs after myFormResourceSetting, so it works on the label text loaded from resources.
		ResourceUtl.setNecessary(Me.lblPassword_Acs.Text, False)

		' ヘルプパス設定
		HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

		' Set last so the tooltip repeats the label's final text.
		ToolTip1.SetToolTip(lblPassword_Acs, lblPassword_Acs.Text)

	End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On a form shown with ShowDialog, setting DialogResult closes it and returns OK to the
        ' caller.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Return
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing a modal form this way makes ShowDialog return Cancel.
        Me.Close()
    End Sub

	''' <summary>
	''' パスワードの入力エリアにフォーカスが当たった時の処理を記述
	''' 入力エリアの文字が全て選択状態になる
	''' </summary>
	''' <param name="sender">システムが自動的に渡すので使用しない</param>
	''' <param name="e">システムが自動的に渡すので使用しない</param>
	''' <remarks></remarks>
	Private Sub txtPassword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
		Me.txtPassword.SelectAll()
	End Sub

	Private Function chkBinFile() As Boolean
		Return True
	End Function
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' カード情報が存在するか？
	''' </summary>
	''' <returns>存在する場合：True,しない場合：False</returns>
	''' <remarks></remarks>
	''' -----------------------------------------------------------------------------
	Private Function exist(ByVal objTrackInfoCollection As CTrackInfoCollection) As Boolean
		Return True
	End Function

	''' <summary>
	''' ユーザー情報が存在するか？
	''' </summary>
	''' <returns>存在する場合：True,しない場合：False</returns>
	''' <remarks></remarks>
	Private Function exist(ByVal objUserInfoCollection As CUserInfoCollection) As Boolean
		Return True
	End Function

    ''' <summary>
    ''' ヘルプボタンを押した時の処理
    ''' </summary>
    ''' <param name="sender">システムが自動でわたすので使用しない</param>
    ''' <param name="e">システムが自動で渡すので使用しない</param>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Uses the help path set in myInit and the keyword registered for this form.
        System.Windows.Forms.Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

End Class
End Namespace
