Namespace Data
''' <summary>
''' State shared by every wizard page and the controller. Pages receive this object in their
''' constructors, and the controller reads Result.Status to decide when the wizard ends. Members are
''' Friend, so only this assembly sees them.
''' </summary>
Public Class CLDAPImportData
#Region "メンバー変数"

    ''' <summary>
    ''' リクエスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myRequest As New CRequest()

    ''' <summary>
    ''' リザルト
    ''' </summary>
    ''' <remarks></remarks>
    Private myResult As New CResult()

    ''' <summary>
    ''' LDAPインポート設定データ
    ''' </summary>
    ''' <remarks></remarks>
    Private mySettingData As New Info.Parameter.CSettingData()

    ''' <summary>
    ''' フォーム配列
    ''' </summary>
    ''' <remarks></remarks>
    Private myForms As New ArrayList()

    ''' <summary>
    ''' アプリケーション設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myAppSetting As New Info.Parameter.CAppSetting()

#End Region

#Region "プロパティー"

    ''' <summary>
    ''' リクエスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property Request() As CRequest
        Get
            Return myRequest
        End Get
        Set(ByVal value As CRequest)
            myRequest = value
        End Set
    End Property

    ''' <summary>
    ''' リザルト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property Result() As CResult
        Get
            Return myResult
        End Get
        Set(ByVal value As CResult)
            myResult = value
        End Set
    End Property

    ''' <summary>
    ''' LDAPインポート設定データ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property SettingData() As Info.Parameter.CSettingData
        Get
            Return mySettingData
        End Get
        Set(ByVal value As Info.Parameter.CSettingData)
            mySettingData = value
        End Set
    End Property

    ''' <summary>
    ''' フォーム配列
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property Forms() As ArrayList
        Get
            ' Page stack. Every element must be a Form because the controller casts with
            ' DirectCast, and the last element is the page shown next.
            Return myForms
        End Get
        Set(ByVal value As ArrayList)
            myForms = value
        End Set
    End Property

    ''' <summary>
    ''' アプリケーション設定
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
