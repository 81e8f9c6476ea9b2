' Shows a modal dialog for entering a BioGroup number and accepts the entry only when the text is
' numeric and, after rounding, falls within the inclusive bounds held in _minValue and _maxValue.
' The OK handler validates the entry. On any error it shows a message box and resets DialogResult
' so the form stays open. Only a valid entry is written back to m_BioGroupNumber, which the caller
' reads through BioGroupNumber after the dialog closes. Load sets the help folder that the help
' link later reads.
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility

Namespace RTUAFileLib.GUI
''' <summary>
''' BioGroupナンバーを入力するダイアログです。
''' 最小値、最大値はプロパティで設定してください。 <br/>
''' 数字しか入力できません。
''' </summary>
Public Class FBioGroupNumber

    '詳細画面識別
    Private myDetailResourceNo As String
    ''' <summary>
    ''' Only a successful OK overwrites this, so otherwise the caller reads the preset or default
    ''' value.
    ''' </summary>
    Private m_BioGroupNumber As String = "1"
    Private _minValue As Integer = 1
    Private _maxValue As Integer = 9999

    Public Property BioGroupNumber() As String
        Get
            Return Me.m_BioGroupNumber
        End Get
        Set(ByVal Value As String)
            Me.m_BioGroupNumber = Value
        End Set
    End Property

	'----------------------------------------------------------------------
	' イベント処理
	'----------------------------------------------------------------------
	''' <summary>
	''' コントロールの初期化
	''' </summary>
	Private Sub InitControl()
        '空処理
    End Sub

	''' <summary>
	''' OKボタンが押されたときの処理です。
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		'入力エラーチェック
		If txtBioGroupNumber.Text = "" Then
			'必須入力チェック
			MessageBox.Show(ResourceUtility.GetResource("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_Neccesary"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			' Resetting to None cancels the close that an OK button would otherwise trigger, so
			' the dialog stays open for correction.
			Me.DialogResult = DialogResult.None
		ElseIf IsNumeric(txtBioGroupNumber.Text) = False Then
			'数字以外が入力された場合
			MessageBox.Show(ResourceUtility.GetResource("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ErrorInput"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Me.DialogResult = DialogResult.None
        Else
            Dim lngWork As Double
            ' Math.Round rounds halves to even: "2.5" becomes 2 and "3.5" becomes 4, so a
            ' fractional entry is accepted as its rounded whole value.
            lngWork = Math.Round(CType(txtBioGroupNumber.Text, Double))
            If lngWork < _minValue Then
                '最小値未満が入力された場合
                MessageBox.Show(ResourceUtility.GetResource("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ErrorInput"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.DialogResult = DialogResult.None
            ElseIf lngWork > _maxValue Then
                '最大値を越える値が入力された場合
                MessageBox.Show(ResourceUtility.GetResource("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ErrorInput"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.DialogResult = DialogResult.None
            Else
                ' Stored in plain integer form, so "007" and "7.2" both become "7".
                Me.m_BioGroupNumber = CType(lngWork, Integer).ToString()
                Me.DialogResult = DialogResult.OK
            End If
        End If
    End Sub

	''' <summary>
	''' ヘルプリンククリックされた時の処理です。<br/>
	''' コンテキストヘルプが表示されます。
	''' </summary>
	Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
		' Uses the help folder assigned during Load together with the help keyword registered for
		' this form.
		Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
	End Sub

	''' <summary>
	''' ロード処理
	''' </summary>
	Private Sub FBioGroupNumber_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		'フォームの設定
		FormUtility.SetCommonFormStyle(Me, Me.ToolTip1)
		Me.HelpProvider1.HelpNamespace = RTUAFileLibConst.HELP_FOLDER
	End Sub

End Class
End Namespace
