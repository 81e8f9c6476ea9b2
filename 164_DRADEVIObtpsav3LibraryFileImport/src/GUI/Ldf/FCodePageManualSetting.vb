' Shows a dialog where the user types a code page number. It checks the number and, on OK, writes
' the number and its encoding name into the LdfSetting of the import data passed to the
' constructor. myInit fills the fields from the current setting. Leaving the textbox shows a
' preview of the encoding name. OK runs chkData, which calls chkDataCodePage as its last step,
' before it saves anything.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility

Namespace GUI.Ldf
Friend Class FCodePageManualSetting
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.Base.FDialog

    ''' <summary>
    ''' The shared settings object from the caller; OK changes its LdfSetting directly, so the
    ''' caller sees the result there.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData

    Public Sub New(ByVal objFileImportData As Data.CFileImportData)

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        myFileImportData = objFileImportData

        '初期処理
        myInit()

    End Sub

    '初期処理
    Private Sub myInit()
        Dim iFullPath As String

        'コントロールに対するイメージリソースの設定
        Call myFormResourceSetting(ToolTip1)

        'リソースヌルかどうか
        Call ResourceUtl.setNecessary(txtCodePageManualCode.Text, False)

        'Help時のPath設定
        iFullPath = myFileImportData.Request.CommonSetting.HelpPath
        HelpProvider1.HelpNamespace = iFullPath

        '現在のコード表示
        If myFileImportData.SettingData.LdfSetting.CodePageManualCode <> 0 Then
            txtCodePageManualCode.Text = myFileImportData.SettingData.LdfSetting.CodePageManualCode.ToString()
            lblCodePageManualName_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'チェック
        If chkData() Then
            ' Empty input passes chkData and clears the setting to 0 and an empty name, which is
            ' the state myInit treats as unset.
            If txtCodePageManualCode.Text = "" Then
                myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
                myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
            Else
                '値取得
                myFileImportData.SettingData.LdfSetting.CodePageManualCode = CInt(txtCodePageManualCode.Text)
                ' The saved name is the EncodingName that .NET returns for the number
                ' chkDataCodePage has already checked.
                myFileImportData.SettingData.LdfSetting.CodePageManualName = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' None keeps the modal dialog open so the user can correct the entry.
            Me.DialogResult = Windows.Forms.DialogResult.None

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The checks run in this order: empty is accepted, then CheckUtl's numeric check with at most
    ''' 5 digits, then the range 1 to 65535, then whether .NET can supply the encoding. The first
    ''' check that fails focuses the textbox, shows a warning and returns False.
    ''' </summary>
    Private Function chkData() As Boolean
        Dim eError As EChkErrorCode

        If txtCodePageManualCode.Text = "" Then
            'チェックOK
            chkData = True
            Exit Function
        End If

        'チェック（ページコード）
        If CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, eError) = False Then
            txtCodePageManualCode.Focus()
            Select Case eError
                Case EChkErrorCode.NECESSARY
                    Call MessageUtl.Warning(Me, myGetResource(2))
                Case EChkErrorCode.MAX_LENGTH
                    Call MessageUtl.Warning(Me, myGetResource(3))
                Case EChkErrorCode.NUMERIC
                    Call MessageUtl.Warning(Me, myGetResource(4))
            End Select
            chkData = False
            Exit Function
        End If

        ' For example, "70000" passes the five-digit check but fails here, and so does "0".
        If CInt(txtCodePageManualCode.Text) < 1 Or CInt(txtCodePageManualCode.Text) > 65535 Then
            txtCodePageManualCode.Focus()
            Call MessageUtl.Warning(Me, myGetResource(5))
            chkData = False
            Exit Function
        End If

        chkData = chkDataCodePage()

    End Function

    Private Function chkDataCodePage() As Boolean
        Try
            ' GetEncoding throws for a number with no usable encoding. An out-of-range error gets
            ' the same warning as the range check, and any other failure gets a different warning.
            Dim iCodePage As Integer = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).WindowsCodePage
            'チェックOK
            chkDataCodePage = True
        Catch ex As ArgumentOutOfRangeException
            txtCodePageManualCode.Focus()
            Call MessageUtl.Warning(Me, myGetResource(5))
            chkDataCodePage = False
        Catch ex As NotSupportedException
            txtCodePageManualCode.Focus()
            Call MessageUtl.Warning(Me, myGetResource(6))
            chkDataCodePage = False
        Catch ex As Exception
            txtCodePageManualCode.Focus()
            Call MessageUtl.Warning(Me, myGetResource(6))
            chkDataCodePage = False
        End Try
    End Function

    ''' <summary>
    ''' Selecting all on focus lets typing replace the whole code.
    ''' </summary>
    Private Sub txtCodePageManualCode_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.GotFocus
        txtCodePageManualCode.SelectAll()
    End Sub

    Private Sub txtCodePageManualCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.LostFocus
        Dim eError As EChkErrorCode


        ' The label is cleared first, so an invalid or unknown code leaves it blank. Lookup
        ' exceptions are ignored because this is only a preview.
        lblCodePageManualName_No.Text = ""
        Try

            '[ページコード]の妥当性チェックを行う
            If CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, eError) = True Then
                lblCodePageManualName_No.Text = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
            End If

        Catch ex As Exception
            '空処理
        End Try

    End Sub

End Class
End Namespace
