' Carries the settings of one file-import request: common and limit settings, the item to import,
' three groups of requested items, the import data and a version key. Every child-object field
' except VersionKey starts as a new instance, so a fresh request can be filled through its getters
' without assigning anything first. Copy builds a new request by calling each child's own Copy and
' assigning ImportItem and VersionKey directly, and it is the caller of the Copy methods in
' CAbbrRequestItems, CTrackRequestItems and CUserRequestItems.
Namespace Data
    Public Class CRequest

#Region "内部変数"

        ''' <summary>
        ''' Replacing one of these children with Nothing makes Copy throw.
        ''' </summary>
        Private myCommonSetting As New Info.Parameter.CCommonSetting
        Private myImportLimitSetting As New Info.Parameter.CImportLimitSetting
        Private myImportItem As Constant.Fixed.EImportItem
        Private myAbbrRequestItems As New Info.CAbbrRequestItems
        Private myTrackRequestItems As New Info.CTrackRequestItems
        Private myUserRequestItems As New Info.CUserRequestItems
        Private myImportData As New Info.Parameter.CImportData
        ''' <summary>
        ''' Starts as Nothing, and Copy passes Nothing through unchanged; strings are immutable, so
        ''' sharing the reference in a copy cannot let one request alter the other's key.
        ''' </summary>
        Private myVersionKey As String

#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' 共通設定 -> V2の00と11がある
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
        ''' 全件リクエスト制限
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
        ''' V2.1.0.0->検索キー対応で
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImportItem() As Constant.Fixed.EImportItem
            Get
                Return myImportItem
            End Get
            Set(ByVal value As Constant.Fixed.EImportItem)
                myImportItem = value
            End Set
        End Property

        ''' <summary>
        ''' V2.1.0.0
        ''' 短縮設定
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
        ''' V2.1.0.0
        ''' トラック情報要求項目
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
        ''' V2.1.0.0
        ''' ユーザー情報要求項目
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

        ''' <summary>
        ''' インポートしてほしいアドレス帳のコレクション情報
        ''' V2.2.1.2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImportData() As Info.Parameter.CImportData
            Get
                Return myImportData
            End Get
            Set(ByVal value As Info.Parameter.CImportData)
                myImportData = value
            End Set
        End Property

        'V2.2.1.8
        ''' <summary>
        ''' 取込バージョンキーチェック用
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VersionKey() As String
            Get
                Return myVersionKey
            End Get
            Set(ByVal value As String)
                myVersionKey = value
            End Set
        End Property

#End Region

#Region "内部プロパティ処理"
        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Copy() As CRequest

            Dim c As New CRequest

            With c
                .CommonSetting = CommonSetting.Copy
                .ImportLimitSetting = ImportLimitSetting.Copy
                .ImportItem = ImportItem
                .AbbrRequestItems = AbbrRequestItems.Copy
                ' TrackRequestItems and UserRequestItems copy their KeyList with ArrayList.Clone,
                ' which is shallow, so the key objects themselves stay shared with this request.
                .TrackRequestItems = TrackRequestItems.Copy
                .UserRequestItems = UserRequestItems.Copy
                .ImportData = ImportData.Copy
                .VersionKey = VersionKey          'V2.2.1.8
            End With

            Return c

        End Function

#End Region


    End Class

End Namespace
