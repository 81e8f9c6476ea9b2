' Carries every input for one file import: common and limit settings, which kind of item is
' imported (address book, track or user), the request items for each kind, the data to import, a
' version key, and card and PKI flags. Each nested settings object is created together with the
' instance, so the getters return an object unless a caller assigns Nothing. Copy builds a new
' request from each nested object's own Copy. SetV3DataObject fills this request from a v2 library
' CRequest and hands that whole object to each nested part.
Namespace Data
    ''' <summary>
    ''' CRequest
    ''' FileImportライブラリパラメーター格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CRequest
        ' ＜定数＞
        ' ＜変数＞
        ''' <summary>
        ''' 共通設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myCommonSetting As Info.Parameter.CCommonSetting = New Info.Parameter.CCommonSetting()
        ''' <summary>
        ''' インポート処理を行う件数
        ''' </summary>
        ''' <remarks></remarks>
        Dim myImportLimitSetting As Info.Parameter.CImportLimitSetting = New Info.Parameter.CImportLimitSetting()
        ''' <summary>
        ''' インポートの対象項目
        ''' </summary>
        ''' <remarks></remarks>
        Dim myImportItem As Constant.Fixed.EImportItem
        ''' <summary>
        ''' アドレス帳のリクエスト項目
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAbbrRequestItems As Info.CAbbrRequestItems = New Info.CAbbrRequestItems()
        ''' <summary>
        ''' トラック情報のリクエスト項目
        ''' </summary>
        ''' <remarks></remarks>
        Dim myTrackRequestItems As Info.CTrackRequestItems = New Info.CTrackRequestItems()
        ''' <summary>
        ''' ユーザー情報のリクエスト項目
        ''' </summary>
        ''' <remarks></remarks>
        Dim myUserRequestItems As Info.CUserRequestItems = New Info.CUserRequestItems()
        ''' <summary>
        ''' インポートしたいデータの格納用。
        ''' </summary>
        ''' <remarks></remarks>
        Dim myImportData As Info.Parameter.CImportData = New Info.Parameter.CImportData()
        ''' <summary>
        ''' バージョN:Keyを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Dim myVersionKey As String
        ''' <summary>
        ''' カードIDを取り込むかどうかを制御する
        ''' </summary>
        ''' <remarks></remarks>
        Dim myIsImportCardId As Boolean = False
        ''' <summary>
        ''' カードのタイプ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myCardType As Constant.Fixed.ECardType = Constant.Fixed.ECardType.Other

        ''' <summary>
        ''' カードのタイプ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myCardType2 As Constant.Fixed.ECardType = Constant.Fixed.ECardType.None


        ''' <summary>
        ''' PKIモードであるか
        ''' </summary>
        ''' <remarks></remarks>
        Dim myIsPKIMode As Boolean = False

        ' ＜プロパティ＞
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
            Set(ByVal Value As Info.Parameter.CCommonSetting)
                myCommonSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' インポート処理を行う件数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImportLimitSetting() As Info.Parameter.CImportLimitSetting
            Get
                Return myImportLimitSetting
            End Get
            Set(ByVal Value As Info.Parameter.CImportLimitSetting)
                myImportLimitSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' インポートの対象項目
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImportItem() As Constant.Fixed.EImportItem
            Get
                Return myImportItem
            End Get
            Set(ByVal Value As Constant.Fixed.EImportItem)
                myImportItem = Value
            End Set
        End Property
        ''' <summary>
        ''' アドレス帳のリクエスト項目
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AbbrRequestItems() As Info.CAbbrRequestItems
            Get
                Return myAbbrRequestItems
            End Get
            Set(ByVal Value As Info.CAbbrRequestItems)
                myAbbrRequestItems = Value
            End Set
        End Property
        ''' <summary>
        ''' トラック情報のリクエスト項目
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackRequestItems() As Info.CTrackRequestItems
            Get
                Return myTrackRequestItems
            End Get
            Set(ByVal Value As Info.CTrackRequestItems)
                myTrackRequestItems = Value
            End Set
        End Property
        ''' <summary>
        ''' ユーザー情報のリクエスト項目
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserRequestItems() As Info.CUserRequestItems
            Get
                Return myUserRequestItems
            End Get
            Set(ByVal Value As Info.CUserRequestItems)
                myUserRequestItems = Value
            End Set
        End Property
        ''' <summary>
        ''' インポートしたいデータの格納用。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImportData() As Info.Parameter.CImportData
            Get
                Return myImportData
            End Get
            Set(ByVal Value As Info.Parameter.CImportData)
                myImportData = Value
            End Set
        End Property
        ''' <summary>
        ''' VersionKey has no initializer, so it stays Nothing until it is set directly or by
        ''' SetV3DataObject.
        ''' </summary>
        Public Property VersionKey() As String
            Get
                Return myVersionKey
            End Get
            Set(ByVal Value As String)
                myVersionKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as False, and SetV3DataObject never assigns it, so only a direct set or Copy
        ''' changes it.
        ''' </summary>
        Public Property IsImportCardId() As Boolean
            Get
                Return myIsImportCardId
            End Get
            Set(ByVal value As Boolean)
                myIsImportCardId = value
            End Set
        End Property

        ''' <summary>
        ''' カードのタイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardType() As Constant.Fixed.ECardType
            Get
                Return myCardType
            End Get
            Set(ByVal Value As Constant.Fixed.ECardType)
                myCardType = Value
            End Set
        End Property


        ''' <summary>
        ''' CardType starts as Other and CardType2 as None. In ECardType, ExtraCardType_100 is 15
        ''' and the next 155 members count up to 170, so Other is 171 and None is 172.
        ''' </summary>
        Public Property CardType2() As Constant.Fixed.ECardType
            Get
                Return myCardType2
            End Get
            Set(ByVal Value As Constant.Fixed.ECardType)
                myCardType2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as False, and SetV3DataObject does not assign it.
        ''' </summary>
        Public Property IsPKIMode() As Boolean
            Get
                Return myIsPKIMode
            End Get
            Set(ByVal value As Boolean)
                myIsPKIMode = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new request whose nested settings are the results of their own Copy methods,
        ''' not the references held here. Enum and Boolean values are assigned directly. VersionKey
        ''' shares the same String, which cannot be changed in place, so neither request can alter
        ''' the other's key through it.
        ''' </summary>
        Friend Function Copy() As CRequest
            Dim clone As CRequest = New CRequest()
            With clone
                ' Inside the With block, undotted names such as CommonSetting read this instance,
                ' which is the source. Dotted names write to the clone.
                .CommonSetting = CommonSetting.Copy()
                .ImportLimitSetting = ImportLimitSetting.Copy()
                .ImportItem = ImportItem
                .AbbrRequestItems = AbbrRequestItems.Copy()
                .TrackRequestItems = TrackRequestItems.Copy()
                .UserRequestItems = UserRequestItems.Copy()
                .ImportData = ImportData.Copy()
                .VersionKey = VersionKey
                .IsImportCardId = IsImportCardId
                .CardType = CardType
                .CardType2 = CardType2
                .IsPKIMode = IsPKIMode
            End With
            Return clone
        End Function
        ''' <summary>
        ''' Loads this request from a v2 library CRequest. Inside the With block, undotted names are
        ''' this instance's members and dotted names are read from objRequest. IsImportCardId,
        ''' CardType, CardType2 and IsPKIMode are not assigned here, so they keep their earlier
        ''' values. On a new request those are False, Other, None and False.
        ''' </summary>
        Public Sub SetV3DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)
            With objRequest
                ' Each nested part gets the whole v2 request, not only its matching section, and
                ' reads what it needs from it. CAbbrRequestItems, for example, takes
                ' AbbrRequestItems out of it.
                CommonSetting.SetV3DataObject(objRequest)
                ImportLimitSetting.SetV3DataObject(objRequest)
                ' ImportItem is translated by member name, so the two enums do not need the same
                ' numeric values. A v2 value that matches no case leaves ImportItem unchanged. On
                ' a new request that value is ABBR, the enum's 0 default.
                Select Case .ImportItem
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EImportItem.ABBR
                        Me.ImportItem = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EImportItem.ABBR
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EImportItem.TRACK
                        Me.ImportItem = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EImportItem.TRACK
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EImportItem.USER
                        Me.ImportItem = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EImportItem.USER

                End Select
                AbbrRequestItems.SetV3DataObject(objRequest)
                TrackRequestItems.SetV3DataObject(objRequest)
                UserRequestItems.SetV3DataObject(objRequest)
                ImportData.SetV3DataObject(objRequest)
                ' The key is taken as it is, including Nothing, with no check or conversion.
                VersionKey = .VersionKey

            End With
        End Sub
    End Class
End Namespace
