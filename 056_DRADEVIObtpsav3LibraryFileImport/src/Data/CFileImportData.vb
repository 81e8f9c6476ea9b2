' Bundles everything one file import works on: the request passed in, the result passed back, the
' setting data, a list of forms and the sub-application settings. Every field is created with New,
' so each property returns an object from construction on unless a caller assigns Nothing. The
' getters hand out the stored reference itself. Changes a caller makes through Request, Result,
' Forms or AppSetting are therefore seen by every other holder of this object.
Namespace Data

    ''' <summary>
    ''' ファイル取込処理データ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class CFileImportData

        '内部変数
        Private myRequest As New CRequest
        ''' <summary>
        ''' Starts as a fresh CResult, so its Status, FileClass and LimitListSelect read NONE, NONE
        ''' and START_ROW until set.
        ''' </summary>
        Private myResult As New CResult
        Private mySettingData As New Info.Parameter.CSettingData
        ''' <summary>
        ''' An untyped ArrayList: items come back as Object and need a cast to the form type before
        ''' use.
        ''' </summary>
        Private myForms As New ArrayList
        Private myAppSetting As New Info.Parameter.CAppSetting()

#Region "内部プロパティ"
        ''' <summary>
        ''' リクエストデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Request() As CRequest
            Get
                Return myRequest
            End Get
            Set(ByVal Value As CRequest)
                myRequest = Value
            End Set
        End Property


        ''' <summary>
        ''' リザルトデータ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Friend Property Result() As CResult
            Get
                Return myResult
            End Get
            Set(ByVal Value As CResult)
                myResult = Value
            End Set
        End Property

        ''' <summary>
        ''' 設定データ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Friend Property SettingData() As Info.Parameter.CSettingData
            Get
                Return mySettingData
            End Get
            Set(ByVal Value As Info.Parameter.CSettingData)
                mySettingData = Value
            End Set
        End Property

        ''' <summary>
        ''' テキスト区切り設定用フォームList
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Friend Property Forms() As ArrayList
            Get
                Return myForms
            End Get
            Set(ByVal Value As ArrayList)
                myForms = Value
            End Set
        End Property

        ''' <summary>
        ''' サブアプリケーション設定データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property AppSetting() As Info.Parameter.CAppSetting
            Get
                Return myAppSetting
            End Get
            Set(ByVal value As Info.Parameter.CAppSetting)
                myAppSetting = value
            End Set
        End Property
#End Region

    End Class
End Namespace
