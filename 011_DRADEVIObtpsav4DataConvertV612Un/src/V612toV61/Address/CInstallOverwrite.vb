' Converts V612 address-book data (CAbbr entries, group entries and program keys) into V61 objects
' for the install/update overwrite path. CAbbr has two routes. ConvertItem copies fields one by
' one and serves CreateCollection and MoveCollection, which both skip entries rejected by
' IsEnableSendMode. Convert copies by reflection onto an object that has been reset to defaults.
' MoveCollection changes an existing V61 list in place by writing source entries into its Deleted
' or Modified slots. Every per-item conversion finishes by mapping EditFlag through
' CCommon.GetEditFlag.
#Region " Imports "


#End Region

Namespace V612toV61.Address

  ''' <summary>
  ''' アドレス帳ユニット(外部アプリインストール/アップデート 上書き)のデータ校正クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CAbbr

#Region " Methods "

    ''' <summary>
    ''' アドレス帳(上書き用)から V61の短縮のメソッド生成
    ''' </summary>
    ''' <param name="sourceList">アドレス帳</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV61.Device.Address.CAbbrCollection
      ' Builds a new V61 collection from only the entries whose send mode is accepted, so the
      ' result can be shorter than sourceList. An empty source gives an empty collection.
      Dim strResult As New DataObjectV61.Device.Address.CAbbrCollection

      For Each itemAbbr As DataObjectV612.Device.Address.CAbbr In sourceList
        If True = DataConvertV612.UnityToUnity.V612toV61.Address.CAbbr.IsEnableSendMode(itemAbbr) Then
          ' Passing Nothing as the destination makes ConvertItem create a fresh V61 object for
          ' each accepted entry.
          strResult.Add(DataConvertV612.UnityToUnity.V612toV61.Address.CAbbr.ConvertItem(itemAbbr, Nothing))
        End If
      Next itemAbbr

      Return strResult
    End Function
    ''' <summary>
    ''' V61のアドレス帳を移動するメソッド
    ''' </summary>
    ''' <param name="sourceList">該当機種のデータ</param>
    ''' <param name="destList">転記するデータ</param>
    ''' <param name="intStartIndex">引継ぎ開始No</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DataObjectV61.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      ' iCounter counts the reusable slots found in destList and aryIndex holds their positions.
      ' iTargetCount counts slots actually filled and is the return value.
      Dim iIndex As Integer
      Dim iTargetCount As Integer = 0
      Dim aryIndex As Integer() = Nothing
      Dim iCounter As Integer = 0 ' ターゲット数格納用配列のカウンタ

      With destList
        ' 10件保場スルデータを選別
        If intStartIndex <= .Count - 1 Then
          ' The scan covers only positions intStartIndex to Count-1. If intStartIndex is past the
          ' end, no slot is found and the function returns 0 without touching destList.
          For iIndex = intStartIndex To .Count - 1
            ' Only Deleted or Modified entries count as overwritable slots. Entries with any other
            ' flag keep their data.
            Select Case .Item(iIndex).EditFlag
              Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                ' ReDim Preserve grows the array one element at a time. aryIndex stays Nothing
                ' until the first slot is found, which is why the later loop is guarded by
                ' iCounter > 0.
                ReDim Preserve aryIndex(iCounter)
                aryIndex(iCounter) = iIndex
                iCounter = iCounter + 1
            End Select
          Next iIndex

          ' 10件データごとに引き継ぎ
          If iCounter > 0 Then
            ' Source entries are matched to slots in collection order. Eligible source entries
            ' beyond the iCounter indexes in aryIndex are not moved.
            For Each baseItem As DataObjectV612.Device.Address.CAbbr In sourceList
              ' Only Appended, Registered or Deleted source entries are candidates. Each one that
              ' also passes the send-mode check takes the next free slot, in collection order.
              Select Case baseItem.EditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                  ' 機能制限モード
                  If True = DataConvertV612.UnityToUnity.V612toV61.Address.CAbbr.IsEnableSendMode(baseItem) AndAlso iTargetCount < iCounter Then
                    ' ConvertItem overwrites AbbrNo with the source's number, so the slot's own
                    ' number is saved here and restored below. The entry therefore keeps its
                    ' position number in the V61 list. Example: dest Count 5, intStartIndex 2,
                    ' flags at 2..4 Modified, Registered, Deleted give aryIndex {2,4}. With three
                    ' eligible source entries, the first two go to slots 2 and 4, the third is
                    ' dropped, and the function returns 2.
                    Dim strAbbrNo As String = .Item(aryIndex(iTargetCount)).AbbrNo
                    ' The existing dest item is passed, so ConvertItem updates it in place instead
                    ' of creating a new one.
                    DataConvertV612.UnityToUnity.V612toV61.Address.CAbbr.ConvertItem(baseItem, .Item(aryIndex(iTargetCount)))
                    .Item(aryIndex(iTargetCount)).AbbrNo = strAbbrNo
                    iTargetCount = iTargetCount + 1
                  End If
              End Select
            Next baseItem
          End If
        End If
      End With

      ' Returns how many slots were overwritten. This is at most the number of Deleted or Modified
      ' slots at or after intStartIndex.
      Return iTargetCount
    End Function

    ''' <summary>短縮の送信モードが引き継ぎ可能か判定するメソッド</summary>
    ''' <param name="source">短縮</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
      ' The decision depends only on the send mode reported by the source entry.
      Dim mode As DataObjectV612.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode

      ' 短縮モードがV61以降で新規追加されたモードであれば引き継がない
      If mode = DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse _
        mode = DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse _
        mode = DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered Then
        ' Returns False when the mode equals NotRegistered. In that case the callers neither add
        ' nor move the entry.
        Return False
      End If

      ' Any other send mode is carried over.
      Return True
    End Function
    ''' <summary>
    ''' アドレス帳から V61の短縮のメソッド生成（インストール時）
    ''' </summary>
    ''' <param name="source">アドレス帳</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV61.Device.Address.CAbbr) As DataObjectV61.Device.Address.CAbbr
      ' Because dest is ByRef, a newly created object also becomes visible through the caller's
      ' variable. In both cases dest is the object returned.
      If dest Is Nothing Then
        dest = New DataObjectV61.Device.Address.CAbbr
      End If
      With dest
        ' AbbrNo is copied from the source here. MoveCollection undoes this when it reuses a slot.
        .AbbrNo = source.AbbrNo
        .Name = source.Name
        .SearchKey = source.SearchKey
        .IsWellUse = source.IsWellUse
        .EnableCommunicationSetting = source.EnableCommunicationSetting
        ' 機器設定
        .ReferLicence = New DataObjectV61.Device.Address.Parameter.CReferLicence
        ' The source's own UseReferLicence and ReferGroupNo are not copied. Each converted entry
        ' gets a new ReferLicence set to "Level" and group "0", and only ReferPossibleLevel comes
        ' from the source.
        .ReferLicence.UseReferLicence = "Level"
        ' 参照可能レベル
        .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        ' 参照可能グループ
        .ReferLicence.ReferGroupNo = "0"
        ' 送信設定
        With .SendConfiguration
          ' Send settings are copied field by field into the nested objects that dest already
          ' holds. Only ReferLicence is replaced with a new instance.
          .SendGroup = source.SendConfiguration.SendGroup
          ' 通知モード
          With .NotificationMode
            .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            With .EmailMode
              .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
            End With
          End With
          ' Eメール情報 
          With .EmailInfo
            .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
          End With
          ' 送信先アドレス種別
          .TargetAddressType = source.SendConfiguration.TargetAddressType
          ' アドレス情報 
          With .AddressInfo
            ' Settings for every addressing mode (email, FTP, SMB, box, fax, IFAX, SIP fax, IP
            ' address fax, WebDAV) are copied whatever SendMode is, so the target keeps all of
            ' them.
            .SendMode = source.SendConfiguration.AddressInfo.SendMode
            ' Eメールモード
            With .EmailMode
              .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
            End With
            ' FTPモード
            With .FtpServerMode
              .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
              .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
              .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
              .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
              .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
              .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
              .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
              .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
            End With
            ' SMBモード
            With .SmbMode
              .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
              .User = source.SendConfiguration.AddressInfo.SmbMode.User
              .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
              .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
            End With
            ' BOXモード
            With .BoxMode
              .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
              .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
            End With
            ' ファクスモード
            With .FaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            End With
            ' IFAXモード
            With .IfaxMode
              .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
            End With
            ' SIPファクスモード
            ' MEAP ADD Start
            With .SipFaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            End With
            ' MEAP ADD End
            ' IPAddressFAXモード 
            With .IPAddressFaxMode
              .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
              .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            End With
            ' WEBDAVモード 
            With .WebDavMode
              .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
              .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
              .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
              .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
              .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
              .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
              .User = source.SendConfiguration.AddressInfo.WebDavMode.User
            End With
            ' The referenced entry and group numbers in the address info are copied unchanged.
            ' MoveCollection restores only the entry's own top-level AbbrNo, not these.
            .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
            ' Smime送信設定（To指定時)
            .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            ' The S/MIME certificate size and data are assigned directly from the source,
            ' alongside the address number and type.
            .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
            'Smime送信
            .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
          End With
        End With
        ' ファクスモード設定
        With .FaxConfiguration
          ' ネットワークファックス
          .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
          ' ファクス常態設定
          With .FaxCommonMode
            ' 疑似ファクス経由可能
            .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
            'FAX回線
            With .CommLine
              ' Fax settings, such as line selection, overseas/ECM/V34 switches, sending options
              ' and timer hour and minute, are copied value for value with no range checks.
              .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
              .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            End With
            ' 海外
            .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            ' ECM OFF 
            .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            ' V34モデムOFF 
            .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
            ' 内外左設定
            With .InOutSide
              .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
              .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
            End With
            ' とじしろ
            .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            ' このマークのシールをはって下さいチェック
            .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
          End With
          ' ファックス送信
          With .FaxSendMode
            ' クイック指定
            .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            ' パスワード送信
            .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            ' 親展ボックス送信
            .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            ' Fコード送信
            .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            ' ID送信
            .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
            ' タイマー
            With .Timer
              .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
              With .TimeAccessValue
                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
              End With
            End With
            ' サブアドレス
            .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            ' パスワード
            .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
          End With
          ' イメージファクス
          With .IfaxMode
            With .Capability
              .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
              ' 解像度
              With .ResolutionCapability
                ' The V612 resolution flags are strings and the V61 flags are Boolean.
                ' ChengeBoolean turns an empty string into False instead of letting CBool fail on
                ' it.
                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
              End With
              ' 原稿サイズ
              With .PaperCapability
                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
              End With
              ' 圧縮方式
              With .Compression
                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
              End With
            End With
          End With
        End With
        ' EditFlag is set last, after all fields, and is translated by GetEditFlag instead of
        ' being copied as is.
        .EditFlag = DataConvertV612.UnityToUnity.V612toV61.Common.CCommon.GetEditFlag(source.EditFlag)
      End With
      Return dest
    End Function
    ''' <summary>文字列論理値変換OK</summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' In VB, comparing Nothing with "" using = gives True, so both a null and an empty string
      ' return False.
      If "" = strParam Then
        Return False
      End If
      ' CBool accepts "True"/"False" in any case and numeric strings (non-zero is True). Any other
      ' text makes it throw InvalidCastException.
      Return CBool(strParam)
    End Function
    ''' <summary>
    ''' 機器設定(短縮)からV61のアドレス帳を生成(上書き用)
    ''' </summary>
    ''' <param name="sourceList">該当機種のデータ</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV61.Device.Address.CAbbrCollection
      ' Converts every entry with no send-mode filter, unlike CreateCollection, so the output has
      ' one item per source item.
      Dim strResult As New DataObjectV61.Device.Address.CAbbrCollection

      For Each baseItem As DataObjectV612.Device.Address.CAbbr In sourceList
        ' Each item goes through the reflection-based Convert overload below, not through
        ' ConvertItem.
        strResult.Add(Convert(baseItem))
      Next baseItem

      Return strResult
    End Function
    ''' <summary>
    ''' 機器設定(短縮)からV61の短縮を生成(上書き用)
    ''' </summary>
    ''' <param name="source">該当機種のデータ</param>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV61.Device.Address.CAbbr
      Dim dest As New DataObjectV61.Device.Address.CAbbr
      ' Resetting dest to defaults first means any V61 property the reflection transfer does not
      ' fill keeps its default value.
      dest.SetDefault(True)
      Dim objDest As Object = dest
      ' The transfer takes the destination as an Object variable and copies matching members from
      ' source onto it.
      CTransferByReflection.Transfer(source, objDest)
      ' The flag is assigned after the transfer so that the value mapped by GetEditFlag replaces
      ' whatever the transfer copied.
      dest.EditFlag = DataConvertV612.UnityToUnity.V612toV61.Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function
#End Region

  End Class

  ''' <summary>
  ''' アドレス帳ユニット(外部アプリインストール/アップデート 上書き)のデータ校正クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CGroupAbbr

#Region " Methods "

    ''' <summary>
    ''' 機器設定(グループ短縮)からV61のグループ短縮を生成(上書き用)
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV61.Device.Address.CGroupAbbrCollection
      ' One converted group for each source group, in the same order. An empty source gives an
      ' empty collection.
      Dim lstResult As New DataObjectV61.Device.Address.CGroupAbbrCollection

      For Each itemAbbr As DataObjectV612.Device.Address.CGroupAbbr In sourceList
        lstResult.Add(Convert(itemAbbr))
      Next
      Return lstResult
    End Function
    ''' <summary>
    ''' 機器設定(グループ短縮)を外部クラスに変換する処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV61.Device.Address.CGroupAbbr
      Dim strResult As New DataObjectV61.Device.Address.CGroupAbbr
      strResult.SetDefault(True)
      ' Unlike CAbbr.ConvertItem, the group's fields are copied straight from the source after
      ' SetDefault. This includes all three ReferLicence fields.
      strResult.GroupAbbrNo = source.GroupAbbrNo
      strResult.Name = source.Name
      strResult.SendGroup = source.SendGroup
      ' A new AbbrNoList is built and filled string by string, so the V61 group gets its own list
      ' instead of sharing the source's. Duplicates and order are kept as they are.
      strResult.AbbrNoList = New DataObjectV61.Device.Address.Parameter.CAbbrNoList
      For Each itemAbbrNo As String In source.AbbrNoList
        strResult.AbbrNoList.Add(itemAbbrNo)
      Next
      strResult.Model = source.Model
      strResult.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
      strResult.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      strResult.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

      ' EditFlag is mapped through GetEditFlag, the same way as for CAbbr entries.
      strResult.EditFlag = DataConvertV612.UnityToUnity.V612toV61.Common.CCommon.GetEditFlag(source.EditFlag)
      Return strResult
    End Function
#End Region

  End Class

  ''' <summary>
  ''' プログラムキーのデータ校正クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CProgramKey

#Region " Methods "


    ''' <summary>
    ''' 機器設定(プログラムキー)からV61のプログラムキーを生成(上書き用)
    ''' </summary>
    ''' <param name="sourceList">該当機種のデータ</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV61.Device.Address.CProgramKeyCollection
      ' One converted program key for each source key, in source order.
      Dim strResult As New DataObjectV61.Device.Address.CProgramKeyCollection

      For Each baseItem As DataObjectV612.Device.Address.CProgramKey In sourceList
        strResult.Add(Convert(baseItem))
      Next baseItem

      Return strResult
    End Function
    ''' <summary>
    ''' 機器設定(プログラムキー)からV61のプログラムキーを生成(上書き用)
    ''' </summary>
    ''' <param name="source">該当機種のデータ</param>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV61.Device.Address.CProgramKey
      Dim objDest As Object
      Dim dest As New DataObjectV61.Device.Address.CProgramKey
      ' Same pattern as CAbbr.Convert: reset to defaults, copy by reflection through an Object
      ' variable, then set the mapped EditFlag.
      dest.SetDefault(True)
      objDest = dest
      CTransferByReflection.Transfer(source, objDest)
      ' Setting the flag after the transfer makes the GetEditFlag mapping the final value.
      dest.EditFlag = DataConvertV612.UnityToUnity.V612toV61.Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function
#End Region

  End Class

End Namespace
