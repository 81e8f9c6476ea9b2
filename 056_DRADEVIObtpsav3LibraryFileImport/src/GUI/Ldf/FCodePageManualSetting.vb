' A dialog that lets the user enter a manual code page for the LDF settings in the shared import
' data, check it, and store it. The constructor keeps the passed data, and myInit fills the text
' box and name label from any saved nonzero code. On OK, chkData runs a numeric check, a 1 to
' 65535 range check and a GetEncoding probe. Only when all of them pass does it write the code and
' encoding name back to LdfSetting. Leaving the text box refreshes the name label.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant
Imports System.Text

Namespace GUI.Ldf
Friend Class FCodePageManualSetting
    Inherits FDialog

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByVal objFileImportData As CFileImportData)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData
        ' myInit reads myFileImportData, so the field must be assigned before this call.
        Me.myInit()

    End Sub

#End Region

#Region "メンバ変数定義"

    '引数用
    Private myFileImportData As CFileImportData
#End Region

#Region "初期処理"
    Private Sub myInit()
        Me.myFormResourceSetting(ToolTip1)

        With txtCodePageManualCode
            Utility.ResourceUtl.setNecessary(.Text, False)
        End With

        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
        ' A stored code of 0 means no manual code page, so the controls stay blank.
        If myFileImportData.SettingData.LdfSetting.CodePageManualCode <> 0 Then
            txtCodePageManualCode.Text = myFileImportData.SettingData.LdfSetting.CodePageManualCode.ToString
            lblCodePageManualName_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
        End If

    End Sub
#End Region

#Region "ボタン クリック"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.chkData = False Then
            ' Setting DialogResult to None keeps the dialog open so the user can correct the
            ' entry.
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        ' An empty box passes chkData and is stored as 0 with an empty name, which myInit later
        ' treats as unset.
        If txtCodePageManualCode.Text = "" Then
            myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0
            myFileImportData.SettingData.LdfSetting.CodePageManualName = ""
        Else
            myFileImportData.SettingData.LdfSetting.CodePageManualCode = CInt(txtCodePageManualCode.Text)
            ' The encoding name is derived again from the code. chkDataCodePage has already shown
            ' that GetEncoding accepts it.
            myFileImportData.SettingData.LdfSetting.CodePageManualName = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
        End If
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "ユーザーデーターの入力チェック"
    Private Function chkData() As Boolean
        Dim myErrorCode As FFixed.EChkErrorCode


        If txtCodePageManualCode.Text = "" Then
            Return True
        End If


        ' The warning shown depends on which failure chkNumeric reports through myErrorCode.
        If Utility.CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, myErrorCode) = False Then
            txtCodePageManualCode.Focus()
            Select Case myErrorCode
                Case FFixed.EChkErrorCode.NECESSARY
                    Utility.MessageUtl.Warning(Me, Me.myGetResource(2))
                Case FFixed.EChkErrorCode.MAX_LENGTH
                    Utility.MessageUtl.Warning(Me, Me.myGetResource(3))
                Case FFixed.EChkErrorCode.NUMERIC
                    Utility.MessageUtl.Warning(Me, Me.myGetResource(4))
            End Select
            Return False
        End If

        ' Values such as 0 or 70000 reach this range check, and both are rejected here.
        If CInt(txtCodePageManualCode.Text) < 1 Or CInt(txtCodePageManualCode.Text) > 65535 Then
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, Me.myGetResource(5))
            Return False
        End If
        Return chkDataCodePage()
    End Function

    Private Function chkDataCodePage() As Boolean
        Try
            Dim nCodePage As Integer
            'ページコード設定・取得
            nCodePage = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).WindowsCodePage
            Return True
        Catch ex As System.ArgumentOutOfRangeException
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, Me.myGetResource(5))
            Return False
        Catch ex As System.NotSupportedException
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, Me.myGetResource(6))
            Return False
        Catch ex As Exception
            txtCodePageManualCode.Focus()
            Utility.MessageUtl.Warning(Me, Me.myGetResource(6))
            Return False
        End Try

    End Function

#End Region

#Region "ページコード存在チェック"
    Private Sub txtCodePageManualCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.GotFocus
        ' Selecting all text on focus lets typing replace the previous code.
        txtCodePageManualCode.SelectAll()

    End Sub
    Private Sub txtCodePageManualCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodePageManualCode.LostFocus
        ' The label is cleared first, so a non-numeric or unknown code leaves it empty. Exceptions
        ' from GetEncoding are swallowed here and only reported later by chkData.
        lblCodePageManualName_No.Text = ""
        Try
            Dim myErrorCode As FFixed.EChkErrorCode
            If Utility.CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, myErrorCode) = True Then
                '数字チェックをパスした場合のみページコードの存在を確認
                lblCodePageManualName_No.Text = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
End Namespace
