Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Data

Namespace RTUAFileLib.GUI
    ''' <summary>
    ''' ウィザードパネルのインターフェース
    ''' </summary>
    Public Interface IWizardPanel

        ''' <summary>
        ''' データ読み込み
        ''' </summary>
        Sub LoadData()

        ''' <summary>
        ''' 読み込んだデータをファイルデータに設定する
        ''' </summary>
        Sub SetData()

    End Interface


End Namespace
