Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Data


Namespace RTUAFileLib.GUI

    ''' <summary>
    ''' メインのインターフェース
    ''' </summary>
    Public Interface IWizardMain
#Region "Propaty"
        ''' <summary>
        ''' 読み込んだデータ
        ''' </summary>
        Property ReadedFileData As List(Of UserData)
        ''' <summary>
        ''' 次へボタン
        ''' </summary>
        ReadOnly Property WizrardNextButton As System.Windows.Forms.Button
        ''' <summary>
        ''' 戻るボタン
        ''' </summary>
        ReadOnly Property WizrardBackButton As System.Windows.Forms.Button
        ''' <summary>
        ''' キャンセルボタン
        ''' </summary>
        ReadOnly Property WizrardCancelButton As System.Windows.Forms.Button
        ''' <summary>
        ''' 読み込みボタン
        ''' </summary>
        ReadOnly Property WizrardReadButton As System.Windows.Forms.Button
        ''' <summary>
        ''' データレングス
        ''' </summary>
        Property DataLength As Integer
        ''' <summary>
        ''' 登録済みユーザー名リスト
        ''' </summary>
        ReadOnly Property RegisteredUserNameList As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' 登録済みデータリスト
        ''' </summary>
        ReadOnly Property RegisteredCardDataList As System.Collections.Specialized.StringCollection
#End Region
    End Interface

End Namespace
