Namespace Data
    ''' <summary>
    ''' CFileImportData
    ''' FileImportライブラリ パラメータ格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Class CFileImportData
        ' ＜定数＞
        ' ＜変数＞
        ''' <summary>
        ''' リクエスト情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim myRequest As CRequest = New CRequest()
        ''' <summary>
        ''' リクエスト結果
        ''' </summary>
        ''' <remarks></remarks>
        Dim myResult As CResult = New CResult()
        ''' <summary>
        ''' 個別設定格納情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim mySettingData As Info.Parameter.CSettingData = New Info.Parameter.CSettingData()
        ''' <summary>
        ''' 登録フォーム情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim myForms As ArrayList = New ArrayList()
        ''' <summary>
        ''' アプリケーション設定格納情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAppSetting As Info.Parameter.CAppSetting = New Info.Parameter.CAppSetting()

        ' ＜プロパティ＞
        ''' <summary>
        ''' リクエスト情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Request() As CRequest
            Get
                ' The field starts as a new CRequest, so this getter returns Nothing only after
                ' Nothing has been assigned through the setter.
                Return myRequest
            End Get
            Set(ByVal Value As CRequest)
                ' Any instance, Nothing included, replaces the current one. Holders of the old
                ' request keep the old object and do not see later changes.
                myRequest = Value
            End Set
        End Property
        ''' <summary>
        ''' リクエスト結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 個別設定格納情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 登録フォーム情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Forms() As ArrayList
            Get
                ' The list is untyped, so nothing here limits what it holds, and every item comes
                ' back as Object.
                Return myForms
            End Get
            Set(ByVal Value As ArrayList)
                myForms = Value
            End Set
        End Property

        ''' <summary>
        ''' This getter hands out the field itself, so changes made through the returned object
        ''' change this instance. The class has no Copy of its own.
        ''' </summary>
        Friend Property AppSetting() As Info.Parameter.CAppSetting
            Get
                Return myAppSetting
            End Get
            Set(ByVal Value As Info.Parameter.CAppSetting)
                myAppSetting = Value
            End Set
        End Property

    End Class
End Namespace
