' Holds everything a caller asks of the LDAP import: the common settings, import limit settings,
' which item to import, and a request object for each of abbreviation, track and user. The
' controller's Execute calls Copy at the start so that the wizard forms work on a separate
' instance. Copy fills a new CRequest member by member. It calls Copy on the limit setting and the
' three item-request objects, and assigns CommonSetting and ImportItem directly.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant

Namespace Data
''' <summary>
''' Every object member starts as a new instance, so a freshly built request has no Nothing members
''' unless a caller assigns one.
''' </summary>
Public Class CRequest

#Region "メンバー変数"

    ''' <summary>
    ''' 共通設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myCommonSetting As New Info.Parameter.CCommonSetting()

    ''' <summary>
    ''' インポート制限設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myImportLimitSetting As New Info.Parameter.CImportLimitSetting()

    ''' <summary>
    ''' インポート項目
    ''' </summary>
    ''' <remarks></remarks>
    Private myImportItem As Fixed.EImportItem

    ''' <summary>
    ''' 略名項目リクエスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myAbbrRequestItems As New Info.CAbbrRequestItems()

    ''' <summary>
    ''' トラック項目リクエスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackRequestItems As New Info.CTrackRequestItems()

    ''' <summary>
    ''' ユーザー項目リクエスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserRequestItems As New Info.CUserRequestItems()

#End Region

#Region "プロパティー"

    ''' <summary>
    ''' 共通設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CommonSetting() As Info.Parameter.CCommonSetting
        Get
            Return myCommonSetting
        End Get
        Set(ByVal value As Info.Parameter.CCommonSetting)
            myCommonSetting = value
        End Set
    End Property

    ''' <summary>
    ''' インポート制限設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ImportLimitSetting() As Info.Parameter.CImportLimitSetting
        Get
            Return myImportLimitSetting
        End Get
        Set(ByVal value As Info.Parameter.CImportLimitSetting)
            myImportLimitSetting = value
        End Set
    End Property

    ''' <summary>
    ''' インポート項目
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ImportItem() As Fixed.EImportItem
        Get
            ' An ImportItem that was never set is 0, which is ABBR.
            Return myImportItem
        End Get
        Set(ByVal value As Fixed.EImportItem)
            myImportItem = value
        End Set
    End Property

    ''' <summary>
    ''' 略名項目リクエスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AbbrRequestItems() As Info.CAbbrRequestItems
        Get
            Return myAbbrRequestItems
        End Get
        Set(ByVal value As Info.CAbbrRequestItems)
            myAbbrRequestItems = value
        End Set
    End Property

    ''' <summary>
    ''' トラック項目リクエスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackRequestItems() As Info.CTrackRequestItems
        Get
            Return myTrackRequestItems
        End Get
        Set(ByVal value As Info.CTrackRequestItems)
            myTrackRequestItems = value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー項目リクエスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserRequestItems() As Info.CUserRequestItems
        Get
            Return myUserRequestItems
        End Get
        Set(ByVal value As Info.CUserRequestItems)
            myUserRequestItems = value
        End Set
    End Property

#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CRequest

        'コンストラクタ実行
        Dim objCopyData As New CRequest()

        ' The new instance's default members are replaced one by one. CommonSetting is assigned,
        ' not copied, so the copy refers to the same CommonSetting value as the source. The other
        ' objects come from their own Copy methods.
        With objCopyData

            '【共通設定】単純コピー
            .CommonSetting = Me.CommonSetting
            '【インポート制限設定】コピー
            .ImportLimitSetting = Me.ImportLimitSetting.Copy()
            '【インポート項目】単純コピー
            .ImportItem = Me.ImportItem
            '【略名項目リクエスト】コピー
            .AbbrRequestItems = Me.AbbrRequestItems.Copy()
            '【トラック項目リクエスト】コピー
            .TrackRequestItems = Me.TrackRequestItems.Copy()
            '【ユーザー項目リクエスト】コピー
            .UserRequestItems = Me.UserRequestItems.Copy()
        End With

        ' The caller receives the new instance; the source request is only read here.
        Return objCopyData
    End Function

#End Region

End Class
End Namespace
