Namespace Data

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CFileImportData
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ファイルインポートデータ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/8/5	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Class CFileImportData

        ''' <summary>
        '''   リクエスト情報 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myRequest As New CRequest

        ''' <summary>
        '''   結果情報 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myResult As New CResult

        ''' <summary>
        '''   設定パラメータ - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private mySettingData As New Info.Parameter.CSettingData

        ''' <summary>
        '''   フォーム - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myForms As New ArrayList

        ''' <summary>
        '''   アプリケーションの設定 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myAppSetting As New Info.Parameter.CAppSetting

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   リクエスト情報 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property Request() As CRequest
            Get
                ' Returns the held request itself, not a Copy. Changes made through it are seen by
                ' every holder of this object.
                Return Me.myRequest
            End Get
            Set(ByVal Value As CRequest)
                ' Replaces the reference without copying, so the caller's object becomes the live
                ' one.
                Me.myRequest = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   結果情報 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property Result() As CResult
            Get
                Return Me.myResult
            End Get
            Set(ByVal Value As CResult)
                Me.myResult = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   設定パラメータ - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property SettingData() As Info.Parameter.CSettingData
            Get
                Return Me.mySettingData
            End Get
            Set(ByVal Value As Info.Parameter.CSettingData)
                Me.mySettingData = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   フォーム - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property Forms() As ArrayList
            Get
                ' Forms is an untyped ArrayList, so entries come back as Object and need a cast.
                ' The live list is returned.
                Return Me.myForms
            End Get
            Set(ByVal Value As ArrayList)
                Me.myForms = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   アプリケーションの設定 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property AppSetting() As Info.Parameter.CAppSetting
            Get
                ' All five members are created together with this object, so these getters return
                ' Nothing only if a caller assigned it.
                Return Me.myAppSetting
            End Get
            Set(ByVal Value As Info.Parameter.CAppSetting)
                Me.myAppSetting = Value
            End Set
        End Property

    End Class

End Namespace
