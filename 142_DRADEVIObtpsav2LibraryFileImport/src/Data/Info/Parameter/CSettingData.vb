' Bundles everything set up for one import: a start-row flag, the file data, the chosen send mode
' for abbreviated names, the CSV delimiter settings, an array of item settings, and the LDF and
' structured text settings. The object-valued fields are created with the instance, so their
' getters return a ready object until a setter replaces it. The item settings array stays Nothing
' until it is assigned. Getters hand out the stored references, so a caller that edits a returned
' object edits this setting data directly.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.FFixed

Namespace Data.Info.Parameter

''' <summary>設定データ保存用クラス</summary>
''' <remarks>設定データを保存する</remarks>
Friend Class CSettingData

#Region "変数"

    '取込みデータ行設定
    Private myImportStartRow As Boolean

    'ファイルデータ
    Private myFileData As New CFileData()

    '短縮名の送信モード
    Private myAbbrSendModeSelected As EAbbrSendMode

    'テキスト区切り文字設定
    Private myCsvTextDelimiterSetting As New CCsvTextDelimiterSetting

    'アイテム設定
    Private myItemSetting() As CItemSetting

    'LDF設定
    Private myLdfSetting As New CLdfSetting()

    ' Release2構造化テキストデータファイル設定
    Private myStructuredTextSetting As New CStructuredTextSetting()

#End Region

    
#Region "プロパティ"

    Friend Property ImportStartRow() As Boolean
        Get
            Return myImportStartRow
        End Get
        Set(ByVal value As Boolean)
            myImportStartRow = value
        End Set
    End Property

    Friend Property FileData() As CFileData
        Get
            ' Returns the live instance, not a copy; for example, setting Device on the returned
            ' object changes this setting data.
            Return myFileData
        End Get
        Set(ByVal value As CFileData)
            myFileData = value
        End Set
    End Property

    Friend Property AbbrSendModeSelected() As EAbbrSendMode
        Get
            Return myAbbrSendModeSelected
        End Get
        Set(ByVal value As EAbbrSendMode)
            myAbbrSendModeSelected = value
        End Set
    End Property

    Friend Property CsvTextDelimiterSetting() As CCsvTextDelimiterSetting
        Get
            Return myCsvTextDelimiterSetting
        End Get
        Set(ByVal value As CCsvTextDelimiterSetting)
            myCsvTextDelimiterSetting = value
        End Set
    End Property

    Friend Property ItemSetting() As CItemSetting()
        Get
            ' Nothing until assigned, so callers must check it before indexing or looping over it.
            Return myItemSetting
        End Get
        Set(ByVal value As CItemSetting())
            myItemSetting = value
        End Set
    End Property

    Friend Property LdfSetting() As CLdfSetting
        Get
            Return myLdfSetting
        End Get
        Set(ByVal value As CLdfSetting)
            myLdfSetting = value
        End Set
    End Property

    Friend Property StructuredTextSetting() As CStructuredTextSetting
        Get
            Return myStructuredTextSetting
        End Get
        Set(ByVal value As CStructuredTextSetting)
            myStructuredTextSetting = value
        End Set
    End Property

#End Region

End Class
End Namespace
