' A dialog for entering a manual code page number for LDF file import. On open it shows the stored
' code and name, unless the code is 0. On OK, chkData validates the text in this order: empty,
' numeric, the range 1 to 65535, then whether Encoding.GetEncoding accepts it. Only after that is
' the code and its EncodingName written into the shared settings object. Leaving the textbox shows
' a preview of the encoding name, and Cancel closes the dialog without writing anything.
Namespace GUI.Ldf
Friend Class FCodePageManualSetting
    Inherits Base.FDialog


    ''' <summary>
    ''' This is the caller's import data. Results go into its SettingData.LdfSetting on OK instead
    ''' of being returned.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData

    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください。
        myFileImportData = objFileImportData
        myInit()
    End Sub

    Private Sub myInit()
        myFormResourceSetting(ToolTip1)

        Utility.ResourceUtl.setNecessary(txtCodePageManualCode.Text, False)

        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
        ' Code 0 marks "no manual setting", so the textbox and name label keep their designer
        ' values. A stored 932, for example, shows "932" and its saved name.
        If myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0 Then
            '0はコードページマニュアル設定を行っていない場合
        Else
            txtCodePageManualCode.Text = myFileImportData.SettingData.LdfSetting.CodePageManualCode.ToString()
            lblCodePageManualName_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
        End If
    End Sub

#Region "  ボタン操作  "

    Private Sub btnOK_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) _
                           Handles btnOK.Click
        '入力チェックOK
        If chkData() Then
            If (txtCodePageManualCode.Text = "") Then
                ' Empty text passes chkData, so it clears the setting back to 0 and an empty name.
                myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
                myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
            Else
                myFileImportData.SettingData.LdfSetting.CodePageManualCode = CInt(txtCodePageManualCode.Text)
                ' The name comes from the number through GetEncoding, not from the label, so the
                ' stored name always belongs to the stored code.
                myFileImportData.SettingData.LdfSetting.CodePageManualName = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
            End If

            'ダイアログを閉じる(OK)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            'ダイアログを閉じない
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes without touching LdfSetting, so the previous code and name stay as they were.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) _
                           Handles btnCancel.Click
        '画面を閉じる
        Me.Close()
    End Sub

#End Region

#Region "  チェック処理  "

    Private Function chkData() As Boolean
        'コードページマニュアル入力チェック
        Dim enumErrCode As Constant.FFixed.EChkErrorCode

        ' The checks run in order, so CInt is reached only after chkNumeric has accepted the text.
        ' An empty field is accepted here and later treated as clearing the setting.
        If (txtCodePageManualCode.Text = "") Then
        ElseIf Not Utility.CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, enumErrCode) Then
            'チェックNG
            txtCodePageManualCode.Focus()
            ' The error code returned by chkNumeric chooses which resource message is shown.
            Select Case enumErrCode
                Case Constant.FFixed.EChkErrorCode.NECESSARY
                    Utility.MessageUtl.Warning(Me, myGetResource(2))
                Case Constant.FFixed.EChkErrorCode.MAX_LENGTH
                    Utility.MessageUtl.Warning(Me, myGetResource(3))
                Case Constant.FFixed.EChkErrorCode.NUMERIC
                    Utility.MessageUtl.Warning(Me, myGetResource(4))
            End Select
            Return False
        ElseIf (CInt(txtCodePageManualCode.Text) < 1) Or (CInt(txtCodePageManualCode.Text) > 65535) Then
            'チェックNG
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, myGetResource(5))
            Return False
        Else
            Return chkDataCodePage()
        End If

        Return True
    End Function

    Private Function chkDataCodePage() As Boolean

        ' GetEncoding is the final check. ArgumentOutOfRangeException shows the same message as
        ' the range check (resource 5), and any other failure shows resource 6.
        Try
            'チェックOK
            Dim cd As System.Text.Encoding = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text))
            Dim num As Integer = cd.WindowsCodePage
            Return True
        Catch ex As System.ArgumentOutOfRangeException
            'チェックNG
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, myGetResource(5))
            Return False
        Catch ex2 As System.NotSupportedException
            'チェックNG
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, myGetResource(6))
            Return False
        Catch ex3 As System.Exception
            'チェックNG
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, myGetResource(6))
            Return False
        End Try

    End Function

#End Region

    Private Sub txtCodePageManualCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.GotFocus
        ' Selecting all on focus lets new typing replace the whole old value.
        txtCodePageManualCode.SelectAll()
    End Sub

    Private Sub txtCodePageManualCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.LostFocus
        ' The label is cleared first, so a non-numeric entry, or one GetEncoding rejects, leaves
        ' it blank. The exception is swallowed rather than shown.
        lblCodePageManualName_No.Text = ""
        Dim enumErrCode As Constant.FFixed.EChkErrorCode
        Try
            If Utility.CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, enumErrCode) = True Then
                lblCodePageManualName_No.Text = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
End Namespace
