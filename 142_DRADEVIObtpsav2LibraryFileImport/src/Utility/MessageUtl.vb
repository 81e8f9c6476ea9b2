' Shows modal message boxes whose caption is a shared Title. Title is one shared field, so it must
' be set before the first call, and any later assignment changes the caption for every caller.
' Question offers Yes and No and returns the button pressed. Warning shows an OK button with an
' exclamation icon and returns nothing.
Namespace Utility
Friend Class MessageUtl

#Region " 定数 "        '################################################################################
    '   定数定義                                                                                        '
    '################################################################################

    Private Shared myTitle As String
#End Region

#Region " プロパティー "

    ''' <summary>
    ''' Read and written through one shared field, which stays Nothing until it is first assigned.
    ''' </summary>
    Friend Shared Property Title() As String
        Set(ByVal Value As String)
            myTitle = Value
        End Set
        Get
            Return myTitle
        End Get

    End Property

#End Region

#Region " コンストラクタ "        '################################################################################
    '   コンストラクタ                                                                                      '
    '################################################################################


#End Region


#Region " メソッド "        '################################################################################
    '   メソッド                                                                                        '
    '################################################################################

    '********************************************************************************
    ' Yes No質問
    '   説明:
    '       Yes Noの質問をし、押されたボタンの値を返す
    '   戻り値:
    '              System.Windows.Forms.DialogResult.Yes        : Yesボタン押下
    '              System.Windows.Forms.DialogResult.No         : Noボタン押下
    '**********************************************
    Friend Shared Function Question(ByVal objParentForm As System.Windows.Forms.Form, _
                             ByVal strMessage As String) As System.Windows.Forms.DialogResult
        ' The owner passed here is the parent form's Owner, not the form itself as in Warning. So
        ' the box is owned by whichever window owns objParentForm.
        Dim dr As DialogResult = MessageBox.Show( _
                        objParentForm.Owner, _
                        strMessage, _
                        myTitle, _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question)

        Return dr
    End Function

    '********************************************************************************
    ' 警告 
    '   説明:
    '       警告を表示する
    '   　引数:
    '       strMessage      : （IN ）表示文字列 
    '**********************************************
    Friend Shared Sub Warning(ByVal objParentForm As System.Windows.Forms.Form, _
                       ByVal strMessage As String)
        ' Here objParentForm itself is the owner of the box.
        MessageBox.Show( _
            objParentForm, _
            strMessage, _
            myTitle, _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation)
    End Sub

#End Region

End Class
End Namespace
