Namespace GUI
    ''' <summary>
    ''' ウィザードメイン画面のインターフェース
    ''' </summary>
    ''' <remarks>
    ''' The panels reach their wizard through ParentForm as this type.
    ''' </remarks>
    Public Interface IWizardMain

        ''' <summary>
        ''' 読み込んだファイル
        ''' </summary>
        Property FileRead() As Utility.CFileRead

        ''' <summary>
        ''' 次へボタン
        ''' </summary>
        ReadOnly Property WizrardNextButton() As System.Windows.Forms.Button

        ''' <summary>
        ''' 戻るボタン
        ''' </summary>
        ReadOnly Property WizrardBackButton() As System.Windows.Forms.Button

        ''' <summary>
        ''' キャンセルボタン
        ''' </summary>
        ReadOnly Property WizrardCancelButton() As System.Windows.Forms.Button

        ''' <summary>
        ''' 読込みボタン
        ''' </summary>
        ReadOnly Property WizrardReadButton() As System.Windows.Forms.Button

        ''' <summary>
        ''' カードデータに使用可能なデータ長
        ''' </summary>
        Property DataLength() As Integer

        ''' <summary>
        ''' 登録済みユーザー名リスト
        ''' </summary>
        ReadOnly Property RegisteredUserNameList() As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' 登録済みカード情報リスト
        ''' </summary>
        ReadOnly Property RegisteredCardDataList() As System.Collections.Specialized.StringCollection

    End Interface
End Namespace
