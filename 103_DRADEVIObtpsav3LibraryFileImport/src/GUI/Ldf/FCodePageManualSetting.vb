' Lets the user enter a code page number by hand for the LDF import settings and shows the
' matching encoding name. The constructor stores the shared import data and fills the form from
' it. When OK is pressed, chkData validates the text: an empty entry is allowed, otherwise it must
' be a number of at most five digits, fall within 1-65535, and be accepted by
' Encoding.GetEncoding. A valid number is then written back together with its encoding name.
' Leaving the text box refreshes a preview label.
Imports System.Text
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Utility

Namespace GUI.Ldf
Friend Class FCodePageManualSetting
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibV32.GUI.Base.FDialog

#Region " フィールド "

    ''' <summary>
    ''' Settings are read from this object in myInit and written to it in btnOK_Click.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' myInit sets control text, so it must run after InitializeComponent has created the controls.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData

        ' 初期化
        myInit()

    End Sub

#End Region

#Region " 初期処理 "

    Private Sub myInit()

        myFormResourceSetting(ToolTip1)
        ResourceUtl.setNecessary(txtCodePageManualCode.Text, False)

        ' ヘルプファイルパス設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        'リクエストデータの設定
        If myFileImportData.SettingData.LdfSetting.CodePageManualCode <> 0 Then
            ' A stored code of 0 means "not set", so the box stays empty. A stored 932, for
            ' example, shows "932" with its saved name.
            txtCodePageManualCode.Text = myFileImportData.SettingData.LdfSetting.CodePageManualCode.ToString
            lblCodePageManualName_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
        End If

    End Sub

#End Region

#Region " ボタンクリック "

    'OKボタンクリック
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If chkData() Then
            'コードページマニュアルコードの設定
            If txtCodePageManualCode.Text = "" Then
                ' An empty box stores 0 and "", the same pair that myInit treats as unset.
                myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
                myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
            Else
                myFileImportData.SettingData.LdfSetting.CodePageManualCode = CInt(txtCodePageManualCode.Text)
                ' The name is taken again from the encoding when saving, not copied from the
                ' preview label.
                myFileImportData.SettingData.LdfSetting.CodePageManualName = Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' Resetting DialogResult to None keeps the modal dialog open so the entry can be
            ' corrected.
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If

    End Sub

    'CancelButtonClickに関数へMe.Closeを追加
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

#End Region

#Region " チェック "

    ''' <summary>
    ''' The checks run in order and stop at the first failure. That failure moves focus back to the
    ''' box and shows a warning.
    ''' </summary>
    Private Function chkData() As Boolean

        Dim ErrorCode As EChkErrorCode

        ' コードページマニュアルチェック
        If txtCodePageManualCode.Text = "" Then
            'ナニモシナイ
        ElseIf Not CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, ErrorCode) Then
            txtCodePageManualCode.Focus()
            Select Case ErrorCode
                Case EChkErrorCode.NECESSARY
                    MessageUtl.Warning(Me, myGetResource(2))
                Case EChkErrorCode.MAX_LENGTH
                    MessageUtl.Warning(Me, myGetResource(3))
                Case EChkErrorCode.NUMERIC
                    MessageUtl.Warning(Me, myGetResource(4))
            End Select
            Return False
            ' 範囲・・・1-65535
        ElseIf CInt(txtCodePageManualCode.Text) < 1 Or 65535 < CInt(txtCodePageManualCode.Text) Then
            txtCodePageManualCode.Focus()
            MessageUtl.Warning(Me, myGetResource(5))
            Return False
            ' コードページマニュアルチェック
        Else
            ' The range check alone does not prove the number maps to a real encoding, so
            ' GetEncoding is tried as a final test.
            If chkDataCodePage() = False Then
                Return False
            End If
        End If

        Return True

    End Function

    '文字列　文字コード・ページチェック
    Private Function chkDataCodePage() As Boolean

        ' The call works only as a probe. If it returns, the code page is accepted, and any
        ' exception becomes a warning.
        Try
            Dim iCodePage As Integer = 0
            ' コードページマニュアルチェック
            ' GetEncoding()により文字コードを取得する際、指定できるコードページの範囲は0~65535まで
            iCodePage = Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).WindowsCodePage
            Return True
        Catch exArgCodePage As System.ArgumentOutOfRangeException
            txtCodePageManualCode.Focus()
            MessageUtl.Warning(Me, myGetResource(5))
            Return False
        Catch exNotSupport As System.NotSupportedException
            txtCodePageManualCode.Focus()
            MessageUtl.Warning(Me, myGetResource(6))
            Return False
        Catch exEtc As Exception
            txtCodePageManualCode.Focus()
            MessageUtl.Warning(Me, myGetResource(6))
            Return False
        End Try

    End Function

#End Region

#Region " コードページマニュアルコード "

    ''' <summary>
    ''' コードページマニュアルコード GotFocus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtCodePageManualCode_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.GotFocus
        ' Selecting all the text on focus lets new typing replace the old entry.
        txtCodePageManualCode.SelectAll()
    End Sub

    ''' <summary>
    ''' コードページマニュアルコード LostFocus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtCodePageManualCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.LostFocus

        'LostFocus
        lblCodePageManualName_No.Text = ""
        Dim ErrorCode As EChkErrorCode
        ' The label is cleared first, so an entry that fails the check or whose GetEncoding call
        ' throws leaves it blank.
        Try
            If CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, ErrorCode) Then
                lblCodePageManualName_No.Text = Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
            End If
        Catch ex As Exception
            ' 数値ではないため処理なし
        End Try

    End Sub

#End Region

End Class
End Namespace
