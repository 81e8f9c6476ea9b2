' Holds what the caller asks the import to do: common settings, the row limit, which item to
' import, per-item options for address, track and user imports, and two optional string arrays.
' Execute calls Copy at the start, so the dialogs read a separate object built from this one. Copy
' rebuilds each nested settings object through its own Copy method and clones the arrays.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter

Namespace Data
''' <summary>
''' 要求内容クラス
''' </summary>
''' <remarks></remarks>
Public Class CRequest

#Region " Fields "

    ''' <summary>
    ''' 共通設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myCommonSetting As New CCommonSetting

    ''' <summary>
    ''' インポート時制限
    ''' </summary>
    ''' <remarks></remarks>
    Private myImportLimitSetting As New CImportLimitSetting

    ''' <summary>
    ''' 機能項目
    ''' </summary>
    ''' <remarks></remarks>
    Private myImportItem As EImportItem

    ''' <summary>
    ''' アドレス帳インポート要求内容
    ''' </summary>
    ''' <remarks></remarks>
    Private myAbbrRequestItems As New Data.Info.CAbbrRequestItems

    ''' <summary>
    ''' 追加認証情報インポート要求内容
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackRequestItems As New Data.Info.CTrackRequestItems

    ''' <summary>
    ''' ユーザー認証情報インポート要求内容
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserRequestItems As New Data.Info.CUserRequestItems

#End Region

    ''' <summary>
    ''' Unlike the settings above, these start as Nothing, not as empty objects. Copy keeps Nothing
    ''' as Nothing and otherwise clones the array, so the copy gets its own array holding the same
    ''' strings.
    ''' </summary>
    Private myObjectID As String()
    Private myTargetIP As String()

#Region " Property "

    ''' <summary>
    ''' 共通設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CommonSetting() As CCommonSetting
        Get
            Return myCommonSetting
        End Get
        Set(ByVal Value As CCommonSetting)
            myCommonSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' インポート時制限
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ImportLimitSetting() As CImportLimitSetting
        Get
            ' Its Limit decides whether the dialogs pass through the file selector (LIST_SELECT)
            ' and whether the result reports a row-selection kind.
            Return myImportLimitSetting
        End Get
        Set(ByVal Value As CImportLimitSetting)
            myImportLimitSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' 機能項目
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ImportItem() As EImportItem
        Get
            ' A new request holds ABBR here, because ABBR is the enum's first member and so its
            ' zero default. The controller uses this value to pick the first form and the form
            ' that follows the file selector.
            Return myImportItem
        End Get
        Set(ByVal Value As EImportItem)
            myImportItem = Value
        End Set
    End Property


    ''' <summary>
    ''' アドレス帳インポート要求内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AbbrRequestItems() As Data.Info.CAbbrRequestItems
        Get
            Return myAbbrRequestItems
        End Get
        Set(ByVal Value As Data.Info.CAbbrRequestItems)
            myAbbrRequestItems = Value
        End Set
    End Property

    ''' <summary>
    ''' 追加認証情報インポート要求内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TrackRequestItems() As Data.Info.CTrackRequestItems
        Get
            Return myTrackRequestItems
        End Get
        Set(ByVal Value As Data.Info.CTrackRequestItems)
            myTrackRequestItems = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー認証情報インポート要求内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property UserRequestItems() As Data.Info.CUserRequestItems
        Get
            Return myUserRequestItems
        End Get
        Set(ByVal Value As Data.Info.CUserRequestItems)
            myUserRequestItems = Value
        End Set
    End Property

    Public Property ObjectID() As String()
        Get
            Return myObjectID
        End Get
        Set(ByVal Value As String())
            myObjectID = Value
        End Set
    End Property

    Public Property TargetIP() As String()
        Get
            Return myTargetIP
        End Get
        Set(ByVal Value As String())
            myTargetIP = Value
        End Set
    End Property

#End Region

#Region " Method "

    ''' <summary>
    ''' 要求内容のコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Copy() As CRequest
        ' Every nested settings object must be non-Nothing when Copy runs, because its Copy method
        ' is called without a check. Only ObjectID and TargetIP are tested.
        Dim request As New CRequest
        With request
            .CommonSetting = Me.CommonSetting.Copy
            .ImportLimitSetting = Me.ImportLimitSetting.Copy
            .ImportItem = Me.ImportItem
            .AbbrRequestItems = Me.AbbrRequestItems.Copy
            .TrackRequestItems = Me.TrackRequestItems.Copy
            .UserRequestItems = Me.UserRequestItems.Copy
            If Not Me.ObjectID Is Nothing Then .ObjectID = CType(Me.ObjectID.Clone, String())
            If Not Me.TargetIP Is Nothing Then .TargetIP = CType(Me.TargetIP.Clone, String())
        End With
        Return request
    End Function

#End Region

End Class
End Namespace
