' Shows a dialog for entering a manual code page number and, on OK, stores that number and its
' .NET encoding name in the LdfSetting of the CFileImportData passed to the constructor. The
' constructor keeps that object and calls myInit, which loads any saved code into the text box.
' Leaving the box shows a preview of the encoding name. OK runs chkData, which calls
' chkDataCodePage for non-blank input, before anything is written. Blank input is accepted and
' stored as code 0 with an empty name.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.FFixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data

Namespace GUI.Ldf
    Friend Class FCodePageManualSetting
        Inherits DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Base.FDialog
        ' 警告メッセージのリソース番号
        Private Enum RWarning
            NECESSARY = 2
            MAX_LENGTH = 3
            NUMERIC = 4
            ''' <summary>
            ''' Warning2 covers numbers outside 1 to 65535 and numbers GetEncoding rejects as out of
            ''' range, while Warning3 covers code pages GetEncoding cannot supply.
            ''' </summary>
            Warning2 = 5
            Warning3 = 6
        End Enum
        'メンバー変数
        Private myFileImportData As CFileImportData

        Public Sub New(ByVal objFileImportData As CFileImportData)
            MyBase.New()

            InitializeComponent()

            '非共有
            myFileImportData = objFileImportData

            '非共有
            myInit()
        End Sub
        Private Sub myInit()
            '非共有
            myFormResourceSetting(ToolTip1)
            ' False is passed because chkData accepts an empty code.
            ResourceUtl.setNecessary(txtCodePageManualCode.Text, False)

            '非共有
            'ヘルプファイルのパスを設定
            HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

            ' Zero marks no manual code page, so the box stays empty rather than showing 0.
            If myFileImportData.SettingData.LdfSetting.CodePageManualCode <> 0 Then
                txtCodePageManualCode.Text = myFileImportData.SettingData.LdfSetting.CodePageManualCode.ToString
                lblCodePageManualName_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
            End If
        End Sub
        'OK押下処理
        '非共有
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            'チェック
            If chkData() = True Then
                ' A blank box writes 0 and an empty name, which myInit reads back as not set.
                If txtCodePageManualCode.Text = "" Then
                    myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
                    myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
                Else
                    myFileImportData.SettingData.LdfSetting.CodePageManualCode = CInt(txtCodePageManualCode.Text)
                    ' GetEncoding cannot fail here because chkDataCodePage has already resolved
                    ' the same number.
                    myFileImportData.SettingData.LdfSetting.CodePageManualName = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
                End If

                ' Setting DialogResult to OK closes the modal dialog, while None keeps it open
                ' after a warning so the user can correct the input.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.None
            End If
        End Sub
        'Cancel押下処理
        '非共有
        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            ' Settings are left unchanged because only btnOK_Click writes to myFileImportData.
            Me.Close()
        End Sub
        'チェック
        '非共有
        Private Function chkData() As Boolean
            ' chkNumeric fills this with the reason for a failed check, and the Select Case below
            ' uses it to pick the warning.
            Dim enErrorCode As EChkErrorCode
            'ページコード
            If txtCodePageManualCode.Text = "" Then
            ElseIf CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, enErrorCode) = False Then
                txtCodePageManualCode.Focus()

                Select Case enErrorCode
                    Case EChkErrorCode.NECESSARY                           '必須
                        MessageUtl.Warning(Me, myGetResource(RWarning.NECESSARY))
                    Case EChkErrorCode.MAX_LENGTH                           '桁数
                        MessageUtl.Warning(Me, myGetResource(RWarning.MAX_LENGTH))
                    Case EChkErrorCode.NUMERIC                           '半角数値以外
                        MessageUtl.Warning(Me, myGetResource(RWarning.NUMERIC))
                End Select

                Return False
            Else
                ' The numeric check alone does not bound the value, so for example 70000 passes it
                ' but is rejected here.
                If CInt(txtCodePageManualCode.Text) < 1 Or CInt(txtCodePageManualCode.Text) > 65535 Then
                    txtCodePageManualCode.Focus()
                    MessageUtl.Warning(Me, myGetResource(RWarning.Warning2))
                    Return False
                Else
                    Return chkDataCodePage()
                End If
            End If
            ' Only blank text reaches this line, since each other branch returns earlier.
            Return True
        End Function
        Private Function chkDataCodePage() As Boolean
            Try
                Dim i As Integer

                ' The result is discarded, because the call only tests whether the number maps to
                ' an available encoding.
                i = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).WindowsCodePage

            Catch aryEx As ArgumentOutOfRangeException
                txtCodePageManualCode.Focus()
                MessageUtl.Warning(Me, myGetResource(RWarning.Warning2))
                Return False
            Catch notEx As NotSupportedException
                txtCodePageManualCode.Focus()
                MessageUtl.Warning(Me, myGetResource(RWarning.Warning3))
                Return False
            Catch ex As Exception
                txtCodePageManualCode.Focus()
                MessageUtl.Warning(Me, myGetResource(RWarning.Warning3))
                Return False
            End Try

            Return True
        End Function
        '非共有
        Private Sub txtCodePageManualCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.GotFocus
            ' Selecting all the text means typing replaces the old code instead of appending to
            ' it.
            txtCodePageManualCode.SelectAll()
        End Sub
        '非共有
        Private Sub txtCodePageManualCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.LostFocus
            ' The label is cleared first, and any exception is swallowed, so invalid or
            ' unsupported input leaves no stale name.
            lblCodePageManualName_No.Text = ""

            Dim erroCode As EChkErrorCode

            Try
                If CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, erroCode) Then
                    lblCodePageManualName_No.Text = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
                End If
            Catch ex As Exception
            End Try

        End Sub
    End Class
End Namespace
