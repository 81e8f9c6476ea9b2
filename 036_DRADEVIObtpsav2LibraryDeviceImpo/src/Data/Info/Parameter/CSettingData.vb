Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.FFixed

Namespace Data.Info.Parameter

    ''' <summary>
    ''' Holds the import dialog's state. The file, delimiter, LDIF and structured-text settings
    ''' start as new instances, but ItemSetting stays Nothing until an array is assigned.
    ''' </summary>
    Friend Class CSettingData

        ''' <summary>
        ''' 取込開始行指定
        ''' </summary>
        Friend Property ImportStartRow() As Boolean

        ''' <summary>
        ''' ファイルデータ
        ''' </summary>
        Friend Property FileData() As New CFileData

        ''' <summary>
        ''' 短縮送信先種別
        ''' </summary>
        Friend Property AbbrSendModeSelected() As EAbbrSendMode

        ''' <summary>
        ''' テキスト区切り設定
        ''' </summary>
        Friend Property CsvTextDelimiterSetting() As New CCsvTextDelimiterSetting

        ''' <summary>
        ''' 項目設定
        ''' </summary>
        Friend Property ItemSetting() As CItemSetting()

        ''' <summary>
        ''' ＬＤＩＦ項目設定
        ''' </summary>
        Friend Property LdfSetting() As New CLdfSetting

        ''' <summary>
        ''' 構造化テキスト項目設定
        ''' </summary>
        Friend Property StructuredTextSetting() As New CStructuredTextSetting

    End Class

End Namespace
