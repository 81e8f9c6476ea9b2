' Converts address book abbreviation entries from the V52 data objects to the V55 data objects,
' either into a new collection or onto edited items already held by a V55 collection.
' CreateCollection and MoveCollection both filter entries through IsEnableSendMode and pass each
' kept entry to ConvertItem, which copies settings property by property and maps the edit flag
' through CCommon.GetEditFlag. MoveCollection writes into items the destination already holds
' instead of adding new ones. The Convert overloads take a separate route: they fill defaults,
' copy by reflection and apply no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV55.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.Common

Namespace V52toV55.Address
  Public Class CAbbr
    ''' <summary>
    ''' Builds a fresh V55 collection holding only the entries whose send mode passes
    ''' IsEnableSendMode; the source edit flag plays no part in the filter here. Passing Nothing to
    ''' ConvertItem makes it allocate a new V55 object for every kept entry. An empty source gives
    ''' an empty collection, and kept entries stay in source order.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection
      Dim list As New DataObjectV55.Device.Address.CAbbrCollection

      For Each dataV52 As DataObjectV52.Device.Address.CAbbr In sourceList
        If IsEnableSendMode(dataV52) Then
          list.Add(ConvertItem(dataV52, Nothing))
        End If
      Next

      Return list

    End Function

    ''' <summary>
    ''' Overwrites already-edited V55 entries from intStartIndex onward with converted V52 entries
    ''' and returns how many were written. The destination list is never replaced or resized; only
    ''' items it already holds are changed in place. The result is 0 when no slot from the start
    ''' index on is flagged Appended or Modified, or when no source entry qualifies.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection, ByRef destList As DataObjectV55.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      Dim i As Integer
      Dim iCnt As Integer = 0
      Dim intIndexList() As Integer = Nothing
      Dim intCount As Integer = 0

      With destList
        ' Nothing is written and 0 is returned unless intStartIndex is below .Count. For
        ' example, with Count 5 only start indexes 0 to 4 do anything.
        If intStartIndex < .Count Then

          ' First pass: collect, in ascending order, the indexes of destination items flagged
          ' Appended or Modified; items with any other flag are left untouched. For example, flags
          ' Registered, Appended, Registered, Modified from index 0 record slots 1 and 3.
          For i = intStartIndex To .Count - 1
            Select Case .Item(i).EditFlag
              Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                '編集しているデータ(変換先)の場所を退避
                ReDim Preserve intIndexList(iCnt)
                ' intIndexList starts as Nothing and the ReDim above grows it by one element per
                ' match, so after this step it holds exactly iCnt slot indexes.
                intIndexList(iCnt) = i
                iCnt = iCnt + 1
            End Select
          Next

          If iCnt > 0 Then

            ' Second pass: walk the source in order and stop once intCount reaches iCnt, so no
            ' write ever indexes past the recorded slots.
            For Each dataV52 As DataObjectV52.Device.Address.CAbbr In sourceList
              If intCount >= iCnt Then Exit For

              '変換元の送信機能をチェック
              Select Case dataV52.EditFlag

                '何も操作されていないものはコンバートしない
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                  ' The n-th eligible source entry fills the n-th recorded slot. For example, with
                  ' slots at 2 and 4, the first eligible entry goes to 2 and the second to 4. Each
                  ' eligible entry uses one slot; entries beyond the recorded slots are not moved.
                  If IsEnableSendMode(dataV52) Then
                    ' OK
                    ConvertItem(dataV52, .Item(intIndexList(intCount))) '編集していたデータに設定する
                    ' intCount advances only after a write, so it is both the position of the next
                    ' slot to fill and, at the end, the count returned.
                    intCount += 1
                  End If
              End Select
            Next

          End If

        End If
      End With

      Return intCount

    End Function

    ''' <summary>
    ''' Decides from the V52 send mode alone whether an entry is convertible: NONE and NotRegistered
    ''' give False, and every other value from WhatIsMySendMode gives True. CreateCollection and
    ''' MoveCollection both depend on this, so changing it changes which entries either one emits.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV52.Device.Address.CAbbr) As Boolean
      Select Case source.WhatIsMySendMode()
        Case DataObjectV52.Device.Common.CEnumDefine.SendModeType.NONE
          '送信なし(常に出力されていたため、このままはありえないと思うが追加）
          'NG
          Return False

        Case DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered _
          , DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered
          'NG
          Return False

        Case Else
          'OK
          Return True

      End Select

    End Function

#Region " Convert Item(Address) "
    ''' <summary>
    ''' Copies one V52 entry onto a V55 entry property by property and returns that entry. When dest
    ''' is Nothing a new object is created and, because dest is ByRef, also handed back through the
    ''' argument; otherwise the given object is updated in place, and any V55 property not assigned
    ''' below keeps the value it already had. Nested objects such as SendConfiguration and
    ''' FaxConfiguration are written through, not replaced, so they must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.Address.CAbbr, ByRef dest As DataObjectV55.Device.Address.CAbbr) As DataObjectV55.Device.Address.CAbbr
      If dest Is Nothing Then dest = New DataObjectV55.Device.Address.CAbbr
      With dest
        .AbbrNo = source.AbbrNo
        .Name = source.Name
        .SearchKey = source.SearchKey
        .IsWellUse = source.IsWellUse
        .EnableCommunicationSetting = source.EnableCommunicationSetting
        ' ReferLicence is the only nested object replaced outright, so licence values previously
        ' held by dest are discarded; only ReferPossibleLevel comes from the source, while
        ' UseReferLicence and ReferGroupNo get fixed values.
        .ReferLicence = New DataObjectV55.Device.Address.Parameter.CReferLicence
        '旧憑証の場合NONEが出力されていたため強制設定.
        .ReferLicence.UseReferLicence = "Level"
        .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        '仕様を満たすため０を格納
        .ReferLicence.ReferGroupNo = "0"

        With .SendConfiguration
          .SendGroup = source.SendConfiguration.SendGroup

          '通知モード
          With .NotificationMode
            .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            '通知モード/Eメール
            With .EmailMode
              .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
            End With
          End With

          '通知Email情報
          With .EmailInfo
            .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
          End With

          .TargetAddressType = source.SendConfiguration.TargetAddressType

          '住所管理情報
          With .AddressInfo

            .SendMode = source.SendConfiguration.AddressInfo.SendMode

            With .EmailMode
              .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
            End With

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

            With .SmbMode
              .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
              .User = source.SendConfiguration.AddressInfo.SmbMode.User
              .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
              .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
            End With

            With .BoxMode
              .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
              .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
            End With

            With .FaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            End With

            With .IfaxMode
              .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
            End With

            With .SipFaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            End With

            With .IPAddressFaxMode
              .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
              .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            End With

            With .WebDavMode
              .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
              .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
              .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
              .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
              .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
              .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
              .User = source.SendConfiguration.AddressInfo.WebDavMode.User
            End With

            .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

            'S/MIME情報
            .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
            'v5.5
            .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
          End With

        End With

        'FAX構成
        With .FaxConfiguration

          'ネットワークFAX構成
          .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

          With .FaxCommonMode

            'ネットワークFAX能力
            .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

            With .CommLine
              .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
              .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            End With

            '海外送信
            .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

            'ECM OFF
            .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

            'V.34モデム OFF
            .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

            '内外種別
            With .InOutSide
              .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
              .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
            End With

            '送信原稿枚数
            .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

            'Eメール送信前宛先チェックON/OFF
            .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

          End With

          With .FaxSendMode

            'クイック送信
            .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

            'パスワード送信
            .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

            'ポーリング送信
            .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

            'F-Code
            .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

            'ID
            .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

            'タイマー(年月日時分)
            With .Timer
              .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
              With .TimeAccessValue
                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
              End With
            End With     'タイマー(年月日時分)

            'TxSUB
            .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

            'TxPWD
            .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

          End With

          'Ifax
          'アドレス帳に格納されるデータについては型だけ流用しているが
          'デフォルト時の値が背反する項目が存在するため設定可能範囲は上位にあわせる.
          With .IfaxMode
            With .Capability

              'Ifax能力
              .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability


              ' The V52 resolution flags are text and the V55 ones are Boolean, so each goes
              ' through ChengeBoolean, which turns an empty value into False rather than raising
              ' an error.
              With .ResolutionCapability

                'Ifax能力/解像度/200x100
                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

                'Ifax能力/解像度/200x200
                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)

                'Ifax能力/解像度/300x300
                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)

                'Ifax能力/解像度/400x400
                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)

                'Ifax能力/解像度/600x600
                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

              End With

              ' Paper width and compression flags are already matching types and are copied
              ' directly, unlike the resolution flags above.
              With .PaperCapability

                '原稿給紙サイズ1
                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1

                '原稿給紙サイズ2
                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2

                '原稿給紙サイズ3
                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

              End With

              With .Compression

                'Ifax能力/圧縮能力/MH
                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh

                'Ifax能力/圧縮能力/MR
                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr

                'Ifax能力/圧縮能力/MMR
                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr

                'Ifax能力/圧縮能力/JBIG
                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

              End With

            End With

          End With

        End With

        ' The V52 and V55 edit flags belong to different enum types, so the value is mapped
        ' through CCommon.GetEditFlag rather than assigned.
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)

      End With

      Return dest
    End Function

    ''' <summary>
    ''' Turns a text flag into a Boolean. An empty string yields False, and so does Nothing, because
    ''' VB's = treats Nothing as empty. Any other text is parsed by CBool, so "True" gives True, and
    ''' text it cannot parse throws InvalidCastException, which propagates out of ConvertItem.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

      If strParam = "" Then
        Return False

      Else
        Return CBool(strParam)

      End If

    End Function
#End Region

    ''' <summary>
    ''' Converts every entry, with no send-mode or edit-flag filter, unlike CreateCollection; output
    ''' order matches the source.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection
      Dim list As New DataObjectV55.Device.Address.CAbbrCollection
      For Each data As DataObjectV52.Device.Address.CAbbr In sourceList
        list.Add(Convert(data))
      Next
      Return list
    End Function

    ''' <summary>
    ''' Defaults are applied first, so properties the reflection transfer does not fill keep their
    ''' default values; calling SetDefault after the transfer would wipe the copied data.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CAbbr) As DataObjectV55.Device.Address.CAbbr
      Dim dest As New DataObjectV55.Device.Address.CAbbr
      dest.SetDefault(True)
      'プロパティリフレクション
      CTransferByReflection.Transfer(source, CType(dest, Object))

      ' Assigned after the transfer so that the mapped flag replaces whatever the transfer left in
      ' EditFlag.
      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function
  End Class
End Namespace
