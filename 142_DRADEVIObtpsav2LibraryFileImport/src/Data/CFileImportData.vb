' Holds the data passed between the file import library's screens and its controls.
' CFileImportData bundles a request, a result, the caller's setting data, a list of forms and the
' application's size setting, each created empty with the instance. CRequest carries the input
' side and CResult the returned side. Each offers Copy, which fills a new object with its parts'
' own Copy results rather than the original part objects. CResult also answers whether the device
' data it holds belongs to a given version key, and returns that data.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info

#Region "ファイルインポートユーティリティライブラリのデータクラス"

Namespace Data

    '''<summary>
    '''ファイルインポートユーティリティライブラリの各画面を呼ぶためのデータ(内部処理用)
    '''</summary>
    Friend Class CFileImportData

        ''' <summary>コントロール間の連動データ(画面→コントロール)を保持する</summary>
        Private myRequest As New CRequest

        ''' <summary>コントロール間の連動データ(画面←コントロール)を保持する</summary>
        Private myResult As New CResult

        ''' <summary>ファイルインポートの初期設定時に相手先から設定されるデータを保持</summary>
        Private mySettingData As New CSettingData

        ''' <summary>設定フォームのリストを保持する</summary>
        Private myForms As New ArrayList

        ''' <summary>アプリケーション側で設定するユーティリティのサイズを保持する</summary>
        Private myAppSetting As New CAppSetting

#Region "プロパティ"

        ''' <summary>コントロール間の連動データ(画面→コントロール)を設定・取得します。</summary>
        ''' <value>コントロール間の連動データ(画面→コントロール)</value>
        ''' <returns>コントロール間の連動データ(画面→コントロール)</returns>
        Friend Property Request() As CRequest
            Set(ByVal Value As CRequest)
                ' The setter keeps the reference it is given, so the caller and this holder then
                ' work on the same CRequest. Use CRequest.Copy when a separate one is wanted.
                myRequest = Value
            End Set
            Get
                ' Not Nothing unless a caller sets it so, since the field starts as a new
                ' CRequest.
                Return myRequest
            End Get
        End Property

        ''' <summary>コントロール間の連動データ(画面←コントロール)を設定・取得します。</summary>
        ''' <value>コントロール間の連動データ(画面←コントロール)</value>
        ''' <returns>コントロール間の連動データ(画面←コントロール)</returns>
        Friend Property Result() As CResult
            Set(ByVal Value As CResult)
                ' Also stored by reference. CResult.Copy exists for callers that need a detached
                ' result.
                myResult = Value
            End Set
            Get
                ' Returns the stored reference, so changes made through it reach this holder's
                ' result.
                Return myResult
            End Get
        End Property

        ''' <summary>ファイルインポートの初期設定時に相手先から設定されるデータを設定・取得します。</summary>
        ''' <value>ファイルインポートの初期設定時に相手先から設定されるデータ</value>
        ''' <returns>ファイルインポートの初期設定時に相手先から設定されるデータ</returns>
        Friend Property SettingData() As CSettingData
            Set(ByVal Value As CSettingData)
                ' Replacing the object discards the one created with this holder; nothing is
                ' carried over from it.
                mySettingData = Value
            End Set
            Get
                ' Returned as stored: the caller sees the same CSettingData that the setter last
                ' received.
                Return mySettingData
            End Get
        End Property

        ''' <summary>設定フォームのリストを設定・取得します。</summary>
        ''' <value>設定フォームのリスト</value>
        ''' <returns>設定フォームのリスト</returns>
        Friend Property Forms() As ArrayList
            Set(ByVal Value As ArrayList)
                ' An ArrayList holds its items as Object, so readers must cast each form back to
                ' its own type.
                myForms = Value
            End Set
            Get
                ' Returns the live list, so adding or removing forms through it changes this
                ' holder's list.
                Return myForms
            End Get
        End Property

        ''' <summary>アプリケーション側で設定するユーティリティのサイズを設定・取得します。</summary>
        ''' <value>アプリケーション側で設定するユーティリティのサイズ</value>
        ''' <returns>アプリケーション側で設定するユーティリティのサイズ</returns>
        Friend Property AppSetting() As CAppSetting
            Set(ByVal Value As CAppSetting)
                ' Held like the other parts: one reference, no copy, and a new CAppSetting until a
                ' caller replaces it.
                myAppSetting = Value
            End Set
            Get
                Return myAppSetting
            End Get
        End Property

#End Region

    End Class


    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' ファイルインポートユーティリティライブラリの各画面を呼ぶためのデータクラス【入力項目】
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class CRequest

        ''' <summary>共通設定クラス</summary>
        Private myCommonSetting As New CCommonSetting

        ''' <summary>インポート最大件数設定クラス</summary>
        Private myImportLimitSetting As New CImportLimitSetting

        ''' <summary>現在のインポート対象を表すインポートターゲットID</summary>
        Private myImportItem As Constant.Fixed.EImportItem

        ''' <summary>アドレス帳インポート時依存要求項目クラス</summary>
        Private myAbbrRequestItems As New CAbbrRequestItems

        ''' <summary>追跡情報インポート時依存要求項目クラス</summary>
        Private myTrackRequestItems As New CTrackRequestItems

        ''' <summary>ユーザーインポート時依存要求項目クラス</summary>
        Private myUserRequestItems As New CUserRequestItems

        ''' <summary>インポート対象情報クラス</summary>
        Private myImportData As New CImportData

        ''' <summary>バージョンキー</summary>
        Private myVersionKey As String

#Region "プロパティ"

        ''' <summary>共通設定クラスを設定・取得します。</summary>
        ''' <value>共通設定クラス</value>
        ''' <returns>共通設定クラス</returns>
        Public Property CommonSetting() As CCommonSetting
            Set(ByVal Value As CCommonSetting)
                ' Stored by reference, like the other part setters. Assigning Nothing makes Copy
                ' throw when it reaches this part.
                myCommonSetting = Value
            End Set
            Get
                ' The getter returns the held object itself, so edits made through it change this
                ' request.
                Return myCommonSetting
            End Get
        End Property

        ''' <summary>インポート最大件数設定クラスを設定・取得します。</summary>
        ''' <value>インポート最大件数設定クラス</value>
        ''' <returns>インポート最大件数設定クラス</returns>
        Public Property ImportLimitSetting() As CImportLimitSetting
            Set(ByVal Value As CImportLimitSetting)
                ' Assigning Nothing here also breaks Copy, which calls Copy on this part.
                myImportLimitSetting = Value
            End Set
            Get
                Return myImportLimitSetting
            End Get
        End Property

        ''' <summary>現在のインポート対象を表すインポートターゲットIDを設定・取得します。</summary>
        ''' <value>現在のインポート対象を表すインポートターゲットID</value>
        ''' <returns>現在のインポート対象を表すインポートターゲットID</returns>
        Public Property ImportItem() As Constant.Fixed.EImportItem
            Set(ByVal Value As Constant.Fixed.EImportItem)
                ' An enum value, so it is copied by value and holds 0 until set.
                myImportItem = Value
            End Set
            Get
                Return myImportItem
            End Get
        End Property

        ''' <summary>アドレス帳インポート時依存要求項目クラスを設定・取得します。</summary>
        ''' <value>アドレス帳インポート時依存要求項目クラス</value>
        ''' <returns>アドレス帳インポート時依存要求項目クラス</returns>
        Public Property AbbrRequestItems() As CAbbrRequestItems
            Set(ByVal Value As CAbbrRequestItems)
                myAbbrRequestItems = Value
            End Set
            Get
                Return myAbbrRequestItems
            End Get
        End Property

        ''' <summary>追跡情報インポート時依存要求項目クラスを設定・取得します。</summary>
        ''' <value>追跡情報インポート時依存要求項目クラス</value>
        ''' <returns>追跡情報インポート時依存要求項目クラス</returns>
        Public Property TrackRequestItems() As CTrackRequestItems
            Set(ByVal Value As CTrackRequestItems)
                ' Each of the three per-kind request parts exists from construction, whatever
                ' ImportItem says, and Copy copies all three.
                myTrackRequestItems = Value
            End Set
            Get
                Return myTrackRequestItems
            End Get
        End Property

        ''' <summary>ユーザーインポート時依存要求項目クラスを設定・取得します。</summary>
        ''' <value>ユーザーインポート時依存要求項目クラス</value>
        ''' <returns>ユーザーインポート時依存要求項目クラス</returns>
        Public Property UserRequestItems() As CUserRequestItems
            Set(ByVal Value As CUserRequestItems)
                myUserRequestItems = Value
            End Set
            Get
                Return myUserRequestItems
            End Get
        End Property

        ''' <summary>インポート対象情報クラスを設定・取得します。</summary>
        ''' <value>インポート対象情報クラス</value>
        ''' <returns>インポート対象情報クラス</returns>
        Public Property ImportData() As CImportData
            Set(ByVal Value As CImportData)
                ' The import data is also a reference part, and Copy duplicates it through
                ' CImportData.Copy.
                myImportData = Value
            End Set
            Get
                Return myImportData
            End Get
        End Property

        ''' <summary>バージョンキーを設定・取得します。</summary>
        Public Property VersionKey() As String
            Get
                Return myVersionKey
            End Get
            Set(ByVal Value As String)
                ' VersionKey starts as Nothing and is passed through unchanged by Copy.
                myVersionKey = Value
            End Set
        End Property

#End Region

#Region "公開メソッド"

        ''' <summary>
        ''' 自クラスの値を返す
        ''' </summary>
        ''' <returns>自クラスの値</returns>
        Friend Function Copy() As CRequest
            ' The new CRequest's field initializers build default parts that the assignments below
            ' replace at once.
            Dim myRequest As New CRequest

            With myRequest
                ' Object parts come from their own Copy methods rather than by sharing this
                ' request's references.
                .CommonSetting = Me.CommonSetting.Copy
                .ImportLimitSetting = Me.ImportLimitSetting.Copy
                ' ImportItem is an enum value and needs no Copy.
                .ImportItem = Me.ImportItem
                .AbbrRequestItems = Me.AbbrRequestItems.Copy
                .TrackRequestItems = Me.TrackRequestItems.Copy
                .UserRequestItems = Me.UserRequestItems.Copy
                .ImportData = Me.ImportData.Copy
                ' Strings cannot be changed in place, so sharing the same string is harmless.
                .VersionKey = Me.VersionKey
            End With

            ' The new instance is returned; this request keeps its own part objects.
            Return myRequest
        End Function


#End Region

    End Class

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' ファイルインポートライブラリの各画面を呼ぶためのデータクラス【返却項目】
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class CResult

        ''' <summary>ライブラリ終了時のステータス。</summary>
        Private myStatus As Constant.Fixed.EStatus

        ''' <summary>インポートファイルのファイルタイプ</summary>
        Private myFileClass As Constant.Fixed.EFileClass

        ''' <summary>リスト選択インポート数制限時用スタート行を表す。0始まり</summary>
        Private myLimitListSelect As Constant.Fixed.ELimitListSelect

        ''' <summary>DataObjectのPublicフィールの値を変換する為のオブジェクト</summary>
        Private myDataObject As New DataObject.CDevice

        ''' <summary>アドレス帳自動変換クラス</summary>
        Private myAbbrAutoChange As New CAbbrAutoChange

#Region "プロパティ"

        ''' <summary>ライブラリ終了時のステータスを設定・取得します。</summary>
        ''' <value>ライブラリ終了時のステータス</value>
        ''' <returns>ライブラリ終了時のステータス</returns>
        Public Property Status() As Constant.Fixed.EStatus
            Get
                Return myStatus
            End Get
            Set(ByVal Value As Constant.Fixed.EStatus)
                myStatus = Value
            End Set
        End Property

        ''' <summary>インポートファイルのファイルタイプを設定・取得します。</summary>
        ''' <value>インポートファイルのファイルタイプ</value>
        ''' <returns>インポートファイルのファイルタイプ</returns>
        Public Property FileClass() As Constant.Fixed.EFileClass
            Get
                ' FileClass is a value type, so reading it gives a copy that cannot alter the
                ' stored value.
                Return myFileClass
            End Get
            Set(ByVal Value As Constant.Fixed.EFileClass)
                myFileClass = Value
            End Set
        End Property

        ''' <summary>リスト選択インポート数制限時用スタート行を表す。0始まりを設定・取得します。</summary>
        ''' <value>リスト選択インポート数制限時用スタート行を表す。0始まり</value>
        ''' <returns>リスト選択インポート数制限時用スタート行を表す。0始まり</returns>
        Public Property LimitListSelect() As Constant.Fixed.ELimitListSelect
            Get
                Return myLimitListSelect
            End Get
            Set(ByVal Value As Constant.Fixed.ELimitListSelect)
                ' Stored without a range check, so any ELimitListSelect value is kept, even one
                ' outside its members.
                myLimitListSelect = Value
            End Set
        End Property

        ''' <summary>DataObjectのPublicフィールの値を変換する為のオブジェクトを設定・取得します。</summary>
        ''' <value>DataObjectのPublicフィールの値を変換する為のオブジェクト</value>
        ''' <returns>DataObjectのPublicフィールの値を変換する為のオブジェクト</returns>
        Public Property DataObject() As DataObject.CDevice
            Get
                ' A new CDevice by default.
                Return myDataObject
            End Get
            Set(ByVal Value As DataObject.CDevice)
                ' ContainsDevice and GetDevice both read this field, so replacing DataObject
                ' changes what they report. Setting Nothing makes them report no device.
                myDataObject = Value
            End Set
        End Property

        ''' <summary>アドレス帳自動変換クラスを設定・取得します。</summary>
        ''' <value>アドレス帳自動変換クラス</value>
        ''' <returns>アドレス帳自動変換クラス</returns>
        Public Property AbbrAutoChange() As CAbbrAutoChange
            Get
                ' Returned as held, so changes made through it alter this result's own object.
                Return myAbbrAutoChange
            End Get
            Set(ByVal Value As CAbbrAutoChange)
                myAbbrAutoChange = Value
            End Set
        End Property

#End Region

#Region "公開メソッド"

        ''' <summary>
        ''' 自クラスの値を返す
        ''' </summary>
        ''' <returns>自クラスの値</returns>
        Friend Function Copy() As CResult
            ' Enums are assigned directly. DataObject and AbbrAutoChange go through their own
            ' Copy, so the copy does not hold this result's instances. A Nothing in either makes
            ' the call throw.
            Dim myResult As New CResult

            With myResult
                .Status = Me.Status
                .FileClass = Me.FileClass
                .LimitListSelect = Me.LimitListSelect
                .DataObject = Me.DataObject.Copy
                .AbbrAutoChange = Me.AbbrAutoChange.Copy
            End With

            Return myResult
        End Function

        ''' <summary>
        ''' True when the result holds the device data of the version key: the device of DataObject.
        ''' </summary>
        Public Function ContainsDevice(ByVal key As String) As Boolean
            ' AndAlso skips Key() when no device object is held, so a Nothing DataObject gives
            ' False rather than an exception. Only the one held device is checked: if Key()
            ' returns "A", key "A" gives True and any other key gives False.
            Return myDataObject IsNot Nothing AndAlso myDataObject.Key() = key
        End Function

        ''' <summary>
        ''' The device data held under the version key, or Nothing when the result holds none.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As DataObject.IDevice
            ' Reuses ContainsDevice so the two methods agree. The held object itself is returned,
            ' not a copy, so changes to it show in this result.
            If ContainsDevice(key) Then Return myDataObject
            ' Nothing also covers the case where no device object is held at all.
            Return Nothing
        End Function


#End Region

    End Class

End Namespace

#End Region
