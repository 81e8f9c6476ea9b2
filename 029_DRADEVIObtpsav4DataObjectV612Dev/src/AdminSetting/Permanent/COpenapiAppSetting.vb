' Holds an OpenApi application list and an application group list as one setting. The constructor
' seeds the application list with a single default application and leaves the group list empty.
' Copy and Equals pass through to the lists' own Copy and Equals, application list first. They
' read the fields directly, so neither field may be Nothing when they run.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' OpenApi設定データオブジェクト
''' </summary>
''' <remarks></remarks>
Public Class COpenapiAppSetting
    Private myOpenapiApp As COpenapiAppList
    Private myOpenapiAppGroup As COpenapiAppGroupList
    ''' <summary>　OpenApiアプリリスト取得/設定　</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OpenapiAppList() As COpenapiAppList
        Get
            Return myOpenapiApp
        End Get
        Set(ByVal Value As COpenapiAppList)
            myOpenapiApp = Value
        End Set
    End Property
    ''' <summary>　OpenApiアプリグループリスト取得/設定　</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OpenapiAppGroupList() As COpenapiAppGroupList
        Get
            Return myOpenapiAppGroup
        End Get
        Set(ByVal Value As COpenapiAppGroupList)
            myOpenapiAppGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' A new setting therefore never starts with an empty application list: it holds one
        ' default-constructed entry.
        myOpenapiApp = New COpenapiAppList
        Dim appData As New COpenapiApp
        myOpenapiApp.Add(appData)
        myOpenapiAppGroup = New COpenapiAppGroupList
    End Sub

    ''' <summary>
    ''' オブジェクトのコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As COpenapiAppSetting
        ' The constructor's seeded entry is discarded when the With block swaps in the copied
        ' lists, so the copy holds only what the source lists hold.
        Dim objImage As COpenapiAppSetting = New COpenapiAppSetting

        With objImage
            .OpenapiAppList = myOpenapiApp.Copy
            .OpenapiAppGroupList = myOpenapiAppGroup.Copy
        End With

        Return objImage
    End Function

    ''' <summary>
    ''' オブジェクト内のデータをクラス内データと比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
        With objInfo
            If myOpenapiApp.Equals(.OpenapiAppList) = False Then Return False
            If myOpenapiAppGroup.Equals(.OpenapiAppGroupList) = False Then Return False
        End With

        Return True
    End Function

End Class
End Namespace
