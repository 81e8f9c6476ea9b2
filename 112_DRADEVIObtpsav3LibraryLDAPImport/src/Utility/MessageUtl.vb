' Shows the three kinds of message box used by callers: a Yes/No question, a warning and an
' information notice. All three take their caption from the shared Title, so Title should be set
' before the first dialog, or the caption passed is Nothing. Each dialog is modal to a window
' taken from the form passed in.
Namespace Utility
    Friend Class MessageUtl

        '----------------------------------------------------------------------------------------------------
        ' メンバー変数宣言
        '----------------------------------------------------------------------------------------------------
        Private Shared myTitle As String


        '----------------------------------------------------------------------------------------------------
        '　機能：ダイアログタイトルを保持するシェアードプロパティ
        '----------------------------------------------------------------------------------------------------
        Friend Shared Property Title() As String
            Get
                Title = CType(myTitle, String)
            End Get
            Set(ByVal Value As String)
                myTitle = CType(Value, String)
            End Set
        End Property

        '*********************************************************************************
        '　機能：質問メソッド
        '　引数：objParentForm (I) 呼元フォーム
        '       strMessage    (I) メッセージ
        ' 戻り値：DialogResult
        '*********************************************************************************
        Friend Shared Function Question(ByVal objParentForm As System.Windows.Forms.Form, _
                                        ByVal strMessage As String) As System.Windows.Forms.DialogResult
            Dim intRet As System.Windows.Forms.DialogResult

            ' The owner is the parent form's Owner rather than the form itself, unlike Warning and
            ' Information. objParentForm must not be Nothing because its Owner is read. With only
            ' Yes and No buttons, the result is Yes or No.
            intRet = MessageBox.Show(objParentForm.Owner, _
                                     strMessage, _
                                     myTitle, _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question)

            Question = intRet
        End Function

        '*********************************************************************************
        '　機能：警告メソッド
        '　引数：objParentForm (I) 呼元フォーム
        '       strMessage    (I) メッセージ
        ' 戻り値：なし
        '*********************************************************************************
        Friend Shared Sub Warning(ByVal objParentForm As System.Windows.Forms.Form, _
                         ByVal strMessage As String)

            ' The passed form owns this dialog, so the dialog stays in front of that form until OK
            ' is pressed.
            MessageBox.Show(objParentForm, strMessage, myTitle, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
        End Sub


        '*********************************************************************************
        '　機能：インフォメーションメソッド
        '　引数：objParentForm (I) 呼元フォーム
        '       strMessage    (I) メッセージ
        ' 戻り値：なし
        '*********************************************************************************
        Friend Shared Sub Information(ByVal objParentForm As System.Windows.Forms.Form, _
                         ByVal strMessage As String)
            ' Same owner and caption rules as Warning, but with the information icon.
            MessageBox.Show(objParentForm, strMessage, myTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End Sub

    End Class
End Namespace
