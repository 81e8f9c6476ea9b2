' Converts V2 address book entries into V1 Abbr records, either as a new collection or by writing
' them into free slots of an existing V1 collection. CreateCollection and MoveCollection both hand
' each entry to ConvertItem. ConvertItem applies device defaults, marks the record as used, sets
' its edit flag, and copies the name and search key. It then passes the address, e-mail, Internet
' fax and fax settings to private helpers that copy them field by field. The first device in the
' device collection decides the Japan-spec search key rule and whether the fax line is copied.
Imports DRADEVIO.bt.psa.v2.DataConvert.UnityToUnity.V2toV1
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.PSA.ABU.Data
Imports DRADEVIO.PSA.ABU.Data.Info
Imports DRADEVIO.PSA.ABU.[Default]
Imports DRADEVIO.PSA.Common
Imports DRADEVIO.PSA.Device

Namespace UnityToUnity.V2toV1.Address
Public Class CAbbr

    ''' <summary>
    '''   アドレス帳データを作成する
    ''' </summary>
    ''' <param name="objV2AbbrCollection">[IN]V2アドレス帳情報</param>
    ''' <param name="objDeviceCollection">[IN]デバイスコレクション</param>
    ''' <param name="isOldDevice">[IN]接続台数フラグ</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal objV2AbbrCollection As CAbbrCollection, ByVal objDeviceCollection As SendDeviceCollection, ByVal isOldDevice As Boolean) As AbbrDataCollection

        'アドレス帳データコレクションクラス
        Dim objV1AbbrCollection As New AbbrDataCollection
        Dim objV1Abbr As Info.Abbr  'アドレス帳データクラス

        '全アドレス帳において処理
        For Each objV2Abbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr In objV2AbbrCollection
            ' A fresh instance is needed for each entry because ConvertItem fills and returns the
            ' very object it is given; reusing one object would add the same record repeatedly.
            objV1Abbr = New Info.Abbr

            'アドレス帳
            objV1AbbrCollection.Add(CAbbr.ConvertItem(objV2Abbr, objV1Abbr, objDeviceCollection, _
                                                      isOldDevice))
        Next
        ' The result holds one V1 record per V2 entry in source order, and an empty source gives
        ' an empty collection.
        Return objV1AbbrCollection

    End Function

    ''' <summary>
    ''' データの移行処理
    ''' </summary>
    ''' <param name="v2DialCol"></param>
    ''' <param name="v1DialCol"></param>
    ''' <param name="devCol"></param>
    ''' <param name="startIndex"></param>
    ''' <param name="isSearchKeyConvert"></param>
    ''' <param name="isOldDevice"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal v2DialCol As CAbbrCollection, _
                                          ByVal v1DialCol As AbbrDataCollection, _
                                          ByVal devCol As SendDeviceCollection, _
                                          ByVal startIndex As Integer, _
                                          ByVal isSearchKeyConvert As Boolean, _
                                          ByVal isOldDevice As Boolean _
                                          ) As Integer

        Dim returnCount As Integer = 0 'V2アドレス帳 使用件数 
        Dim v1StartIdx As Integer = 0 'V1アドレス帳 コピー元開始位置

        ' Counts the V2 entries already placed, and is also the position of the next V2 entry to
        ' copy.
        Dim index As Integer = 0 'V2アドレス帳 作業開始位置

        ' 日本仕様デバイス判定用(デバイス名確認)
        Dim isJapanSpec As Boolean = _
                    devCol(0).MarketArea.Equals("Japan")

        Dim ptr As Integer = 0
        With v1DialCol
            'ポインタの設定チェック１
            If startIndex < .Count Then

                v1StartIdx = startIndex

                For idx As Integer = v1StartIdx To .Count - 1
                    ' A slot is free when it is not in use and not pending deletion. For example,
                    ' with slots Entry=[True, False, False(Delete), False], startIndex 0 and three
                    ' V2 entries, entry 0 goes to slot 1 and entry 1 to slot 3; the loop then ends
                    ' and 2 is returned.
                    If .Item(idx).Entry = False AndAlso _
                       .Item(idx).EditFlag <> CEnumDefine.EDirtyFlag.Delete Then
                        ' Stops scanning once every V2 entry has been placed, so any remaining
                        ' free slots stay untouched.
                        If index >= v2DialCol.Count Then
                            ' 何もしない
                            Exit For
                        End If
                        'アドレス帳の変換を行う
                        CAbbr.ConvertItem(v2DialCol.Item(index), _
                                          .Item(idx), _
                                          devCol, _
                                          isOldDevice)
                        index += 1
                    End If
                Next
            End If

        End With
        ' The caller can compare this count with v2DialCol.Count to learn how many V2 entries
        ' found no free slot.
        returnCount = index


        Return returnCount
    End Function

    ''' <summary>
    ''' アドレス帳単位データを作成する
    ''' </summary>
    ''' <param name="objV2Abbr">[IN]V2アドレス帳情報</param>
    ''' <param name="objV1Abbr">[OUT]V1アドレス帳情報</param>
    ''' <param name="objDeviceCollection">[IN]デバイスコレクション</param>
    ''' <param name="isOldDevice">[IN]接続台数フラグ</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal objV2Abbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                       ByRef objV1Abbr As Info.Abbr, _
                                       ByVal objDeviceCollection As SendDeviceCollection, _
                                       ByVal isOldDevice As Boolean) As Info.Abbr
        '- 送信機能検索キー
        'アドレス帳種別(Other)
        Const SendSearchKey_Other As String = "Other"

        ' Reads index 0 unguarded, so the device collection must hold at least one device.
        Dim boolIsJapanSpec As Boolean = _
            objDeviceCollection(0).MarketArea.Equals("Japan")

        'アドレス帳単位
        With objV1Abbr

            'デフォルトセット
            CAbbrDefault.AbbrHeadDefaultSetting(objV1Abbr, objDeviceCollection)
            ' Defaults are written before the copies below, so any field not copied afterwards
            ' keeps its device default.
            CAbbrDefault.AbbrDetailDefaultSetting(objV1Abbr, objDeviceCollection)

            ' Marks the slot as used, which is what MoveCollection's free-slot test checks, so a
            ' filled slot is not chosen again.
            .Entry = True

            ' A record flagged Delete is reset to None, and every other flag becomes Edit.
            Select Case .EditFlag
                Case CEnumDefine.EDirtyFlag.Delete
                    .EditFlag = CEnumDefine.EDirtyFlag.None
                Case Else
                    .EditFlag = CEnumDefine.EDirtyFlag.Edit
            End Select

            '***************
            ' アドレス帳登録項目
            '***************
            .Name = objV2Abbr.Name
            ' Copied unchanged first, then possibly replaced by the kana check below.
            .SearchKey = objV2Abbr.SearchKey
            ' 送信機能検索キーの指定値不正対策
            ' 日本仕様以外で旧機種でない場合、カナの送信検索キーはその他に変換して出力する。
            If isOldDevice = False AndAlso boolIsJapanSpec = False Then
                ' Kana row keys become "Other" only for a device that is neither old nor Japan
                ' spec. For example, "Ka" on a non-Japan new device is output as "Other", while
                ' "Ka" on a Japan device or an old device stays "Ka"; keys outside this list
                ' always pass through.
                Select Case objV2Abbr.SearchKey
                    Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa"
                        .SearchKey = SendSearchKey_Other
                End Select
            End If

            '送信モード
            .SendMode = objV2Abbr.SendConfiguration.AddressInfo.SendMode


            '***************
            '送信先設定項目
            '***************
            ' ユーザー指定アドレス帳No
            .WellUse = objV2Abbr.WellUse
            '送信アドレス指定
            ConvertAddressInfo(objV2Abbr.SendConfiguration.AddressInfo, _
                .AddressInfo)
            '電子メール
            ConvertEmailInfo(objV2Abbr.SendConfiguration.EmailInfo, _
                .EmailInfo)

            '***************
            '送信設定項目
            '***************
            '送信
            ConvertIfaxInfo(objV2Abbr.FaxConfiguration.IfaxMode.Capability, _
                .SendBasic.Ifax)
            'ＦＡＸ
            ConvertFaxInfo(objV2Abbr.FaxConfiguration.FaxCommonMode, _
                .SendBasic.Fax, _
                objDeviceCollection(0).Options.IsSupportFAX2)


        End With

        'アドレス帳単位データを返す
        Return objV1Abbr

    End Function


#Region "***** 変換 *****"
    ''' <summary>
    ''' 送信アドレス指定情報変換
    ''' </summary>
    ''' <param name="objV2AddressInfo">[IN]V2送信アドレス指定情報</param>
    ''' <param name="objV1AddressInfo">[OUT]V1送信アドレス指定情報</param>
    ''' <remarks></remarks>
    Private Shared Sub ConvertAddressInfo(ByVal objV2AddressInfo As DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter.CAddressInfo, _
                                          ByRef objV1AddressInfo As DRADEVIO.PSA.ABU.Data.Info.Parameter.CAddressInfo)

        With objV1AddressInfo

            'V1電子メール
            With .Email
                ' Only the Email and Ifax send modes set ToMailAddress; with any other mode it
                ' keeps the value left by the default setting.
                Select Case objV2AddressInfo.SendMode
                    Case "Email"
                        .ToMailAddress = objV2AddressInfo.EmailMode.ToInfo
                    Case "Ifax"
                        .ToMailAddress = objV2AddressInfo.IfaxMode.ToInfo
                End Select

            End With

            'V1FTPサーバー
            With .Ftp
                ' FTP, SMB, Box and Fax destinations are all copied whatever the send mode, so the
                ' V1 record carries every destination kind.
                .Address = objV2AddressInfo.FtpServerMode.Address
                .Folder = objV2AddressInfo.FtpServerMode.Folder
                .User = objV2AddressInfo.FtpServerMode.User
                .Password = objV2AddressInfo.FtpServerMode.Password
                .Anonymous = objV2AddressInfo.FtpServerMode.Anonymous
                .Passive = objV2AddressInfo.FtpServerMode.Passive
                .Proxy = objV2AddressInfo.FtpServerMode.Proxy
                .PortNo = objV2AddressInfo.FtpServerMode.PortNo
            End With

            'V1SMB
            With .Smb
                ' The V2 host name goes into the V1 Address field.
                .Address = objV2AddressInfo.SmbMode.Host
                .Folder = objV2AddressInfo.SmbMode.Folder
                .User = objV2AddressInfo.SmbMode.User
                .Password = objV2AddressInfo.SmbMode.Password
            End With

            'V1Box
            With .Box
                .BoxID = objV2AddressInfo.BoxMode.BoxID
                .BoxName = objV2AddressInfo.BoxMode.Name
            End With

            'V1Fax
            With .Fax
                .PhoneNumber = objV2AddressInfo.FaxMode.PhoneNumber
            End With

        End With


    End Sub

    ''' <summary>
    ''' メール関連情報
    ''' </summary>
    ''' <param name="objV2EmailInfo">[IN]V2メール関連情報</param>
    ''' <param name="objV1EmailInfo">[OUT]V1メール関連情報</param>
    ''' <remarks></remarks>
    Private Shared Sub ConvertEmailInfo(ByVal objV2EmailInfo As DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter.CEmailInfo, _
                                        ByRef objV1EmailInfo As DRADEVIO.PSA.ABU.Data.Info.Parameter.CEmailSendMode)

        With objV1EmailInfo

            ' V2 ContentsNo maps to V1 ContentNo; both numbers are copied as they are.
            .SubjectNo = objV2EmailInfo.SubjectNo
            .ContentNo = objV2EmailInfo.ContentsNo

        End With

    End Sub

    ''' <summary>
    ''' インターネットFAX情報
    ''' </summary>
    ''' <param name="objV2IfaxMode">[IN]V2インターネットFAX情報</param>
    ''' <param name="objV1IfaxMode">[OUT]V1インターネットFAX情報</param>
    ''' <remarks></remarks>
    Private Shared Sub ConvertIfaxInfo(ByVal objV2IfaxMode As DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter.CCapability, _
                                       ByRef objV1IfaxMode As DRADEVIO.PSA.ABU.Data.Info.Parameter.CIfax)

        With objV1IfaxMode
            ' The Internet fax capability, resolution, paper width and compression flags are
            ' copied one for one with no conversion.
            .IfaxCapability = objV2IfaxMode.IfaxCapability

            With .ResolutionCapability
                .Resol200_100 = objV2IfaxMode.ResolutionCapability.Resol200_100
                .Resol200_200 = objV2IfaxMode.ResolutionCapability.Resol200_200
                .Resol300_300 = objV2IfaxMode.ResolutionCapability.Resol300_300
                .Resol400_400 = objV2IfaxMode.ResolutionCapability.Resol400_400
                .Resol600_600 = objV2IfaxMode.ResolutionCapability.Resol600_600
            End With

            With .PaperCapability
                .FaxOriginalWidthA4 = objV2IfaxMode.PaperCapability.FaxOriginalWidthA4
                .FaxOriginalWidthB4 = objV2IfaxMode.PaperCapability.FaxOriginalWidthB4
                .FaxOriginalWidthA3 = objV2IfaxMode.PaperCapability.FaxOriginalWidthA3
            End With

            With .Compression
                .Mh = objV2IfaxMode.Compression.Mh
                .Mr = objV2IfaxMode.Compression.Mr
                .Mmr = objV2IfaxMode.Compression.Mmr
                .Jbig = objV2IfaxMode.Compression.Jbig
            End With
        End With

    End Sub

    ''' <summary>
    ''' FAX共通情報
    ''' </summary>
    ''' <param name="objV2FaxMode">[IN]V2FAX共通情報</param>
    ''' <param name="objV1FaxMode">[OUT]V1FAX共通情報</param>
    ''' <remarks></remarks>
    Private Shared Sub ConvertFaxInfo(ByVal objV2FaxMode As DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter.CFaxCommonMode, _
                                      ByRef objV1FaxMode As DRADEVIO.PSA.ABU.Data.Info.Parameter.CFaxMode, _
                                      ByVal isSupportedFax2 As Boolean)
        With objV1FaxMode

            ' V2V3のValueは肯定文字列に統一されている
            ' V2.V1とでValueの文字列が異なる場合の対策

            'V.34モデム
            '機械的変換
            If objV2FaxMode.V34Modem.Equals(Boolean.TrueString) Then
                ' The value is inverted. V2 "True" gives V1 "False", and any other V2 string gives
                ' "True". Because String.Equals is case-sensitive, V2 "true" also gives "True".
                .V34 = Boolean.FalseString
            Else
                .V34 = Boolean.TrueString
            End If

            'ECM受信モード
            '機械的変換
            If objV2FaxMode.Ecm.Equals(Boolean.TrueString) Then
                ' Uses the same inversion as V34: only the exact string "True" becomes "False",
                ' and any other value becomes "True".
                .Ecm = Boolean.FalseString
            Else
                .Ecm = Boolean.TrueString
            End If

            '海外機能
            .International = objV2FaxMode.Overseas

            ''FAX回線
            ' FAX ２対応機種
            If isSupportedFax2 Then
                ' The line setting is copied only when the first device supports FAX2; otherwise
                ' it is forced to "None" whatever V2 holds.
                .CommunicationLine = objV2FaxMode.CommLine.Line
            Else
                'Fax 2 非対応機種
                .CommunicationLine = "None"
            End If

        End With

    End Sub
#End Region

End Class
End Namespace
