' Copies V4.1 abbreviated-address entries into V5.3 entries. Each copy carries the number, name
' and search key, the send configuration for every destination mode (email, FTP, SMB, box, fax,
' IFAX, SIP-FAX, IP-address fax, WebDAV, S/MIME) and the fax configuration. CreateCollection
' converts each entry with a usable send mode into a new object. MoveCollection instead overwrites
' existing destination items marked Appended or Modified, in order, from a start index. Both use
' IsEnableSendMode to filter and ConvertItem for the field-by-field copy; ConvertItem in turn uses
' ChengeBoolean for resolution strings and CCommon.GetEditFlag for the edit flag. The two Convert
' overloads take a separate path: defaults first, then a reflection-based transfer, with no
' send-mode filtering.
Imports DRADEVIO.bt.psa.v4.DataConvertV41.Common
Imports OldAddress = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports OldEnum = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports NewAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports NewEnum = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.Common

Namespace V41toV53.Address

  ''' <summary>
  ''' 短縮先コレクション内容コンバートモジュールクラス
  ''' </summary>
  Public Class CAbbr

#Region "コレクション"

    ''' <summary>
    ''' 短縮先コレクション生成処理
    ''' </summary>
    ''' <param name="sourceList">旧クラスコレクション</param>
    ''' <returns>新クラス</returns>
    Public Shared Function CreateCollection(ByVal sourceList As OldAddress.CAbbrCollection) As NewAddress.CAbbrCollection

      ' A new collection is always returned; an empty source, or one where every entry fails the
      ' send-mode check, yields an empty collection.
      Dim destList As New NewAddress.CAbbrCollection

      '取得
      For Each abbr As OldAddress.CAbbr In sourceList
        '送信先種別
        If IsEnableSendMode(abbr) Then
          ' Passing Nothing makes ConvertItem allocate a fresh V5.3 entry, so each added item is a
          ' new object.
          destList.Add(ConvertItem(abbr, Nothing))
        End If
      Next

      Return destList

    End Function

    ''' <summary>
    ''' 短縮先コレクション移送処理
    ''' </summary>
    ''' <param name="sourceList">旧クラスコレクション</param>
    ''' <param name="destList">新クラスコレクション</param>
    ''' <param name="intStartIndex">移送開始インデックス</param>
    Public Shared Function MoveCollection(ByVal sourceList As OldAddress.CAbbrCollection, _
                                          ByRef destList As NewAddress.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

      ' list collects the destination indices that may be overwritten and indexList counts them;
      ' destIndexList counts how many of those slots have been filled and is the return value.
      Dim index As Integer
      Dim list As Integer() = Nothing
      Dim indexList As Integer = 0
      Dim destIndexList As Integer = 0

#Region "移送インデックスリスト"

      With destList
        ' A start index at or past the end leaves indexList at zero, so nothing is moved and 0 is
        ' returned.
        If intStartIndex < .Count Then
          For index = intStartIndex To .Count - 1
            ' Only Appended or Modified destination items become overwrite slots; items with any
            ' other flag are left untouched. Example: with Count 5, intStartIndex 2 and flags
            ' Appended, Deleted, Modified at indices 2, 3 and 4, list becomes {2, 4} and indexList
            ' becomes 2.
            Select Case .Item(index).EditFlag
              Case NewEnum.EEditFlag.Appended, NewEnum.EEditFlag.Modified
                ' The array starts as Nothing and grows by one element per slot, keeping the
                ' earlier indices.
                ReDim Preserve list(indexList)
                list(indexList) = index
                indexList += 1
              Case Else
                '処理なし　SQNC_TEST_PDL-657 ADD removeは含めないので。
            End Select
          Next
        End If

        '移送
        If indexList > 0 Then

          ' Source entries are paired with slots in order of appearance. Only Appended, Modified
          ' or Registered entries with a usable send mode take a slot; all others are skipped
          ' without using one.
          For Each abbr As OldAddress.CAbbr In sourceList
            Select Case abbr.EditFlag
              Case OldEnum.EEditFlag.Appended, OldEnum.EEditFlag.Modified, OldEnum.EEditFlag.Registered
                '送信先種別
                If IsEnableSendMode(abbr) Then
                  ' The loop stops when the slots run out. Continuing the example, a third
                  ' qualifying source entry finds destIndexList 2 equal to indexList 2 and ends
                  ' the loop, so surplus source entries are dropped.
                  If destIndexList >= indexList Then Exit For
                  ' The slot item is not Nothing, so ConvertItem fills that existing object rather
                  ' than allocating one, and its EditFlag is overwritten with the mapped source
                  ' flag.
                  ConvertItem(abbr, .Item(list(destIndexList)))
                  destIndexList += 1
                End If
              Case Else
                '処理なし

            End Select
          Next

        End If

      End With

#End Region

      ' Returns the number of slots filled. This is at most the number of Appended or Modified
      ' items from intStartIndex on, not the number of source entries.
      Return destIndexList

    End Function

#End Region

#Region "個別"

    ''' <summary>
    ''' 送信先種別有効チェック処理
    ''' </summary>
    ''' <param name="source">旧クラス</param>
    ''' <returns>コンバート有無</returns>
    Private Shared Function IsEnableSendMode(ByVal source As OldAddress.CAbbr) As Boolean

      '送信先種別変換
      Select Case source.WhatIsMySendMode()
        ' Entries whose send mode is NotRegistered or None are excluded from CreateCollection and
        ' MoveCollection; the Convert overloads do not call this check.
        Case OldEnum.SendModeType.NotRegistered, OldEnum.SendModeType.None, _
             OldEnum.SendModeType.None
          Return False
        Case Else
          '処理なし
      End Select

      ' Any other send mode counts as usable.
      Return True

    End Function

    ''' <summary>
    ''' 短縮先コレクション内容コンバート処理
    ''' </summary>
    ''' <param name="source">旧クラス</param>
    ''' <param name="dest">新クラス</param>
    Public Shared Function ConvertItem(ByVal source As OldAddress.CAbbr _
                                       , ByRef dest As NewAddress.CAbbr) As NewAddress.CAbbr

      ' Because dest is ByRef, a new entry allocated here also becomes the caller's variable; a
      ' non-Nothing dest is filled in place.
      If dest Is Nothing Then dest = New NewAddress.CAbbr

      With dest

        ' Parameter.短縮先コレクション
        .AbbrNo = source.AbbrNo
        .Name = source.Name
        .SearchKey = source.SearchKey
        .IsWellUse = source.IsWellUse
        .EnableCommunicationSetting = source.EnableCommunicationSetting '说明 更新信息

        ' ReferLicence is replaced by a new object on every call, so a reused destination loses
        ' its previous licence settings. Only ReferPossibleLevel comes from the source;
        ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0".
        .ReferLicence = New NewAddress.Parameter.CReferLicence
        .ReferLicence.UseReferLicence = "Level"  'Propertyの関連するUI機能を持たない場合、またはLicense参照対象のオブジェクトがLevelで規定される場合
        .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        .ReferLicence.ReferGroupNo = "0"    'Propertyの関連するUI機能を持たない場合、またはLicense参照対象のオブジェクトがGroupで規定される場合

        ' The nested With blocks read sub-objects on both sides without checks, so if any of them
        ' is Nothing on the source or on dest, a NullReferenceException is raised.
        With .SendConfiguration

          ' Parameter.送信設定
          .SendGroup = source.SendConfiguration.SendGroup               ' Parameter.送信グループ

          ' Parameter.通知モード
          With .NotificationMode
            .IsNotification = source.SendConfiguration.NotificationMode.IsNotification            ' Parameter.通知モード. Parameter.通知するかしないか
            ' Parameter.メールモード
            .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo         ' Parameter.通知モード. Parameter.メールモード. Parameter.宛先情報
          End With

          ' Parameter.メール情報
          With .EmailInfo
            .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo    ' Parameter.メール情報. Parameter.件名使用No
            .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo     ' Parameter.メール情報. Parameter.内容使用No
          End With

          .TargetAddressType = source.SendConfiguration.TargetAddressType '' Parameter.-ADD  転送元情報

          ' Parameter.宛先情報
          With .AddressInfo
            ' Every mode block below is copied whatever SendMode holds, so the settings of unused
            ' modes travel along unchanged.
            .SendMode = source.SendConfiguration.AddressInfo.SendMode   ' Parameter.宛先情報. Parameter.送信先種類

            ' Parameter.メールモード
            With .EmailMode
              .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo      ' Parameter.宛先情報. Parameter.メールモード. Parameter.宛先情報
            End With

            ' Parameter.FTPサーバモード
            With .FtpServerMode
              .User = source.SendConfiguration.AddressInfo.FtpServerMode.User         ' Parameter.宛先情報. Parameter.FTPサーバー. Parameter.ユーザー名
              .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password     ' Parameter.宛先情報. Parameter.FTPサーバー. Parameter.パスワード
              .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder       ' Parameter.宛先情報. Parameter.FTPサーバー. Parameter.フォルダパス
              .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address       ' Parameter.宛先情報. Parameter.FTPサーバー. Parameter.送信先
              .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo        ' Parameter.宛先情報. Parameter.FTPサーバー. Parameter.ポート番号
              .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy       ' Parameter.宛先情報. Parameter.FTPサーバー. Parameter.プロキシサーバーを経由する
              .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous    ' Parameter.宛先情報. Parameter.PTPサーバー. Parameter.匿名モード
              .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive     ' Parameter.宛先情報. Parameter.PTPサーバー. Parameter.パッシブモード(PASV)
            End With

            ' Parameter.SMBモード
            With .SmbMode
              .Host = source.SendConfiguration.AddressInfo.SmbMode.Host             ' Parameter.宛先情報. Parameter.SMB. Parameter.送信先
              .User = source.SendConfiguration.AddressInfo.SmbMode.User             ' Parameter.宛先情報. Parameter.SMB. Parameter.ユーザー名
              .Password = source.SendConfiguration.AddressInfo.SmbMode.Password        ' Parameter.宛先情報. Parameter.SMB. Parameter.パスワード
              .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder             ' Parameter.宛先情報. Parameter.SMB. Parameter.フォルダパス
            End With

            ' Parameter.Boxモード
            With .BoxMode
              .Name = source.SendConfiguration.AddressInfo.BoxMode.Name           ' Parameter.宛先情報. Parameter.Box. Parameter.種類
              .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID            ' Parameter.宛先情報. Parameter.Box. Parameter.Box名称
            End With

            ' Parameter.ファクスモード
            With .FaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber   ' Parameter.宛先情報. Parameter.ファクス. Parameter.電話番号
            End With

            ' Parameter.IFAXモード
            With .IfaxMode
              .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo         ' Parameter.宛先情報. Parameter.IFAX. Parameter.宛先情報
            End With

            ' Parameter.SIP-FAXモード
            With .SipFaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber   ' Parameter.宛先情報. Parameter.SIP-FAX. Parameter.電話番号
            End With

            ' IPAddressFax機能追加対応

            ' Parameter.IPAddressファクスモード
            With .IPAddressFaxMode
              .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
              .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            End With

            ' Parameter.WebDAVモード
            With .WebDavMode
              .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address          ' Parameter.宛先情報. Parameter.WebDAV. Parameter.宛先
              .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder           ' Parameter.宛先情報. Parameter.WebDAV. Parameter.フォルダパス
              .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy          ' Parameter.宛先情報. Parameter.WebDAV. Parameter.プロキシサーバーを経由する
              .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl            ' Parameter.宛先情報. Parameter.WebDAV. Parameter.SSL使用可否
              .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password         ' Parameter.宛先情報. Parameter.WebDAV. Parameter.パスワード
              .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo          ' Parameter.宛先情報. Parameter.WebDAV. Parameter.ポート番号
              .User = source.SendConfiguration.AddressInfo.WebDavMode.User            ' Parameter.宛先情報. Parameter.WebDAV. Parameter.ユーザー名
            End With

            ' These reference numbers are copied as they are, without checking that the referenced
            ' entry or group exists in the destination.
            .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo        ' Parameter.宛先情報. Parameter.短縮No
            .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo   ' Parameter.宛先情報. Parameter.グループ短縮No

            '' Parameter.-ADD  S/MIME情報
            .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            ' CertSize is copied separately from CertData and is not recomputed, so the two agree
            ' only if they agreed in the source.
            .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

            .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

          End With

        End With

        ' Parameter.FAX送信設定
        With .FaxConfiguration

          ' Parameter.Network-Fax設定
          .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model        ' Parameter.Network-Fax設定. Parameter.機種

          ' Parameter.共通設定
          With .FaxCommonMode
            .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability     ' Parameter.共通設定. Parameter.FAX機能

            ' Parameter.回線設定
            With .CommLine
              .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo     ' Parameter.共通設定. Parameter.回線設定. Parameter.自動判断する
              .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line  ' Parameter.共通設定. Parameter.回線設定. Parameter.原稿サイズ
            End With

#Region " V4小変更対応： ソースをEN向けスペックに合わせるため "

            'Overseas対応
            .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas             ' Parameter.共通設定. Parameter.海外向け設定(ECMをOFFにする)

            ' The ECM and V.34 modem switches are copied alongside IsOverseas as independent
            ' values; nothing here derives one from another.
            .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF               ' Parameter.共通設定. Parameter.ECMOFF設定
            .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF           ' Parameter.共通設定. Parameter.V34ModemOFF設定(ECMをOFFにする)

#End Region

            ' Parameter.内・外線設定
            With .InOutSide
              .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable      ' Parameter.共通設定. Parameter.内・外線設定. Parameter.有効
              .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side        ' Parameter.共通設定. Parameter.内・外線設定. Parameter.Side
            End With

            .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal      ' Parameter.共通設定. Parameter.連続送信枚数
            .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck          ' Parameter.共通設定. Parameter.入力チェックしない
          End With

          ' Parameter.送信設定項目
          With .FaxSendMode
            .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend         ' Parameter.送信設定項目. Parameter.即時送信する
            .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend      ' Parameter.送信設定項目. Parameter.パスワード送信する
            .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend       ' Parameter.送信設定項目. Parameter.ポーリング送信
            .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode            ' Parameter.送信設定項目. Parameter.Fコード送信
            .IdSend = source.FaxConfiguration.FaxSendMode.IdSend             ' Parameter.送信設定項目. Parameter.発信者IDを送信する

            ' Parameter.タイマ設定
            With .Timer
              .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable             ' Parameter.送信設定項目. Parameter.タイマ設定. Parameter.有効

              ' Parameter.時刻
              With .TimeAccessValue
                ' Timer hour and minute are copied as separate values with no range check.
                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour          ' Parameter.送信設定項目. Parameter.タイマ設定. Parameter.時刻. Parameter.時
                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute        ' Parameter.送信設定項目. Parameter.タイマ設定. Parameter.時刻. Parameter.分
              End With

            End With

            .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB            ' Parameter.送信設定項目. Parameter.通信管理レポートスタンプTXSUB
            .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD            ' Parameter.送信設定項目. Parameter.通信管理レポートスタンプTXPWD
          End With

          ' Parameter.I-Faxモード
          With .IfaxMode

            ' Parameter.能力
            With .Capability
              .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability   ' Parameter.I-Faxモード. Parameter.能力.I-Fax機能

              ' Parameter.解像度能力
              With .ResolutionCapability
                ' Each resolution value goes through ChengeBoolean, so an empty value becomes
                ' False instead of failing conversion.
                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100) '' Parameter.FAX TMP対応  解像度 -106-106-
                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)              ' Parameter.I-Faxモード. Parameter.能力. Parameter.解像度能力.解像度200x200dpi対応
                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)              ' Parameter.I-Faxモード. Parameter.能力. Parameter.解像度能力.解像度300x300dpi対応
                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)              ' Parameter.I-Faxモード. Parameter.能力. Parameter.解像度能力.解像度400x400dpi対応
                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)              ' Parameter.I-Faxモード. Parameter.能力. Parameter.解像度能力.解像度600x600対応
              End With

              ' Parameter.用紙能力
              With .PaperCapability
                ' Paper and compression capabilities are copied directly, without the
                ' ChengeBoolean step used for resolutions.
                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1    ' Parameter.I-Faxモード. Parameter.能力. Parameter.用紙能力.318mm対応
                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2    ' Parameter.I-Faxモード. Parameter.能力. Parameter.用紙能力.363mm対応
                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3    ' Parameter.I-Faxモード. Parameter.能力. Parameter.用紙能力.420mm対応
              End With

              ' Parameter.圧縮能力
              With .Compression
                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh           ' Parameter.I-Faxモード. Parameter.能力. Parameter.圧縮能力.MH対応
                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr           ' Parameter.I-Faxモード. Parameter.能力. Parameter.圧縮能力.MR対応
                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr          ' Parameter.I-Faxモード. Parameter.能力. Parameter.圧縮能力.MMR対応
                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig         ' Parameter.I-Faxモード. Parameter.能力. Parameter.圧縮能力.JBIG対応
              End With

            End With

          End With

        End With

        ' 編集フラグ
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)

      End With

      ' Returns the same object that dest now refers to, so callers may use either the return
      ' value or the ByRef argument.
      Return dest

    End Function
    '' Parameter.FAX TMP対応 -106- -106-
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' Empty input gives False, and so does Nothing, which VB compares equal to an empty string.
      If strParam = "" Then
        Return False
      End If
      ' Any other string is converted to Boolean by implicit VB conversion. "True" and "False"
      ' parse directly, and numeric text maps nonzero to True, so "1" gives True and "0" gives
      ' False. Any other text throws InvalidCastException.
      Return strParam

    End Function

#Region "Convert"

    ''' <summary>
    ''' 短縮先コレクションコンバート処理
    ''' </summary>
    ''' <param name="sourceList">旧クラスコレクション</param>
    ''' <returns>新クラスコレクション</returns>
    Public Shared Function Convert(ByVal sourceList As OldAddress.CAbbrCollection) As NewAddress.CAbbrCollection

      ' Unlike CreateCollection, this overload applies no send-mode filter, so every source entry
      ' appears in the result in the same order.
      Dim destList As New NewAddress.CAbbrCollection
      For Each abbr As OldAddress.CAbbr In sourceList
        destList.Add(Convert(abbr))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' 短縮先コンバート処理
    ''' </summary>
    ''' <param name="source">旧クラス</param>
    ''' <returns>新クラス</returns>
    Public Shared Function Convert(ByVal source As OldAddress.CAbbr) As NewAddress.CAbbr
      Dim dest As New NewAddress.CAbbr

      ' Defaults are set first so that any member the transfer does not write keeps its default
      ' value.
      dest.SetDefault(True)
      ' The reflection transfer copies members from the V4.1 object onto the V5.3 object in place
      ' of ConvertItem's explicit field list; CTransferByReflection decides which members match.
      CTransferByReflection.Transfer(source, CObj(dest))
      ' EditFlag is assigned after the transfer so that the mapped value replaces anything the
      ' transfer wrote to it.
      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
      Return dest

    End Function

#End Region

#End Region

  End Class

End Namespace
