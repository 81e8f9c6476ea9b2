Namespace GUI
    ''' <summary>
    ''' ウィザードパネルのインターフェース
    ''' </summary>
    ''' <remarks>
    ''' FWizardMain calls LoadData each time it shows a panel. This file is compiled into 057
    ''' (ICCardImportLib) and 121 (H10301Import).
    ''' </remarks>
    Public Interface IWizardPanel

        ''' <summary>
        ''' データ読み込み
        ''' </summary>
        Sub LoadData()

    End Interface
End Namespace
