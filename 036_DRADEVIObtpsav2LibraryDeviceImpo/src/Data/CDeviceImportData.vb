Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter

Namespace Data
''' <summary>
''' 機器インポート情報(機器インポートライブラリ内で使用する)
''' </summary>
''' <remarks></remarks>
Friend Class CDeviceImportData

#Region " Fields "

    ''' <summary>
    ''' 要求内容
    ''' </summary>
    ''' <remarks></remarks>
    Private myRequest As New CRequest

    ''' <summary>
    ''' 応答内容
    ''' </summary>
    ''' <remarks></remarks>
    Private myResult As New CResult

    ''' <summary>
    ''' 設定値
    ''' </summary>
    ''' <remarks></remarks>
    Private mySettingData As New CSettingData

    ''' <summary>
    ''' フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Private myForms As New Collections.ArrayList()

    ''' <summary>
    ''' 処理(アプリケーション)用
    ''' </summary>
    ''' <remarks></remarks>
    Private myAppSetting As New CAppSetting

#End Region

#Region " Property "

    ''' <summary>
    ''' 要求内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Property Request() As CRequest
        Get
            ' This holds the controller's copy of the caller's request, so the forms may change it
            ' without affecting the caller.
            Return myRequest
        End Get
        Set(ByVal Value As CRequest)
            myRequest = Value
        End Set
    End Property

    ''' <summary>
    ''' 応答内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Property Result() As CResult
        Get
            ' This is the working result. The controller sets Status here and ends the wizard loop
            ' once Status leaves NONE.
            Return myResult
        End Get
        Set(ByVal Value As CResult)
            myResult = Value
        End Set
    End Property

    ''' <summary>
    ''' 設定値
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Property SettingData() As CSettingData
        Get
            Return mySettingData
        End Get
        Set(ByVal Value As CSettingData)
            mySettingData = Value
        End Set
    End Property

    ''' <summary>
    ''' フォーム
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Property Forms() As Collections.ArrayList
        Get
            ' This is used as a stack of pages and starts empty. The last item is the page shown;
            ' Back removes two items before the controller pushes the next page.
            Return myForms
        End Get
        Set(ByVal Value As Collections.ArrayList)
            myForms = Value
        End Set
    End Property

    ''' <summary>
    ''' 処理(アプリケーション)用
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Property AppSetting() As CAppSetting
        Get
            ' An AppSetting.Point of (0,0) means no stored position; any other point places every
            ' page there.
            Return myAppSetting
        End Get
        Set(ByVal Value As CAppSetting)
            myAppSetting = Value
        End Set
    End Property

#End Region

End Class
End Namespace
