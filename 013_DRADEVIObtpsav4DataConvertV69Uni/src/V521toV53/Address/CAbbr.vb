' Converts abbreviated address entries from the V521 object model to the V53 one, in two styles.
' CreateCollection and MoveCollection filter entries through IsEnableSendMode and copy fields
' explicitly through ConvertItem. ConvertItem either builds a new V53 entry or overwrites one
' already sitting in a destination list, and ChengeBoolean turns the V521 text resolution flags
' into Booleans for it. The Convert overloads instead convert every entry, starting from V53
' defaults and handing the field copy to CTransferByReflection. Both paths finish by mapping the
' edit flag through CCommon.GetEditFlag.
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V521toV53.Common

Namespace V521toV53.Address
  ''' <summary>
  ''' 短縮のデータコンバートを行なうクラス
  ''' [親]CAddressワークオブジェクト
  ''' [子]なし
  ''' </summary>
  Public Class CAbbr
    ''' <summary>
    ''' Builds a fresh V53 collection holding only the entries whose send mode passes
    ''' IsEnableSendMode, kept in source order. Passing Nothing to ConvertItem makes it allocate
    ''' each new entry. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection( _
                              ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
      Dim ret As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection = _
              New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection()

      For Each stAbbr As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr In sourceList
        If CAbbr.IsEnableSendMode(stAbbr) = True Then
          ret.Add(CAbbr.ConvertItem(stAbbr, Nothing))
        End If
      Next stAbbr

      Return ret
    End Function

    ''' <summary>
    ''' Overwrites existing destination entries instead of adding new ones. It first lists the
    ''' positions from intStartIndex on whose edit flag is Appended or Modified, then fills those
    ''' positions in order with the qualifying source entries, and returns how many were written.
    ''' Example: five destination entries, intStartIndex 2, and flags at 2, 3, 4 of Appended,
    ''' Registered, Modified give slots 2 and 4. With three qualifying sources, the first goes to 2,
    ''' the second to 4, the third is dropped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection( _
                              ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection, _
                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                              ByVal intStartIndex As Integer _
                              ) As Integer

      '追加（追記）されたコレクションの開始位置を記録しておく
      Dim arrIndexNew As Integer() = Nothing
      ' Number of writable slots found, which is also the length of arrIndexNew.
      Dim cntAdd As Integer = 0


      ' Counts the source entries already written; it doubles as the index of the next free slot
      ' in arrIndexNew and as the return value.
      Dim cntSameNo As Integer = 0

      '同一開始位置以降のリストに対し、ソースと突き合わせ、一致するものはコピーする。
      If intStartIndex <= destList.Count - 1 Then

        For index As Integer = intStartIndex To destList.Count - 1
          Select Case destList(index).EditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
              ' The array grows by one element per match and keeps earlier values, so arrIndexNew
              ' holds the slot positions in ascending order.
              ReDim Preserve arrIndexNew(cntAdd)
              arrIndexNew(cntAdd) = index
              cntAdd += 1
          End Select
        Next index

        '2)追加項目・削除展開された加算対象の位置と必要数が分かっているので、後はコピーしていく
        If cntAdd > 0 Then
          ' Qualifying entries beyond the slots are not copied.
          For Each inData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr In sourceList
            ' A source entry counts only when it is flagged Registered, Modified or Deleted and
            ' its send mode passes IsEnableSendMode; entries with other flags are skipped without
            ' using a slot.
            Select Case inData.EditFlag
              Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                   DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                   DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                If CAbbr.IsEnableSendMode(inData) = True AndAlso cntSameNo < cntAdd Then
                  ' ConvertItem receives the existing destination entry, so it fills that entry in
                  ' place rather than allocating one, and it also replaces the entry's EditFlag
                  ' with the mapped source flag.
                  CAbbr.ConvertItem(inData, destList(arrIndexNew(cntSameNo)))
                  cntSameNo += 1
                End If
            End Select

          Next inData
        End If
      End If

      ' Zero when intStartIndex is at or past the end of destList (including an empty list), when
      ' no slot is Appended or Modified, or when no source entry qualifies.
      Return cntSameNo
    End Function
    
    ''' <summary>
    ''' Returns False for entries whose send mode is IFax or NotRegistered and True for every other
    ''' mode. CreateCollection and MoveCollection use it to keep those entries out of the converted
    ''' data.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr) As Boolean
        Dim ret As Boolean = True

        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.SendModeType.IFax, _
                 DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                '全てのユーザへは変換しない
                ret = False
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' Copies one entry field by field into dest, creating dest when it is Nothing, and returns the
    ''' same object it leaves in dest. The nested With blocks write into sub-objects that dest
    ''' already holds, so SendConfiguration, FaxConfiguration and their children must exist on both
    ''' dest and source. Only ReferLicence is replaced by a new instance.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
        ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr()
      End If

      With dest
        .AbbrNo = source.AbbrNo
        .Name = source.Name
        .SearchKey = source.SearchKey
        .IsWellUse = source.IsWellUse
        .EnableCommunicationSetting = source.EnableCommunicationSetting
        '閲覧・定型文利用権限
        .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CReferLicence()
        ' The V53 licence is always set to level-based use with group 0, and only
        ' ReferPossibleLevel comes from the source. Any other licence values a reused dest had are
        ' discarded along with the old instance.
        .ReferLicence.UseReferLicence = "Level"
        .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        .ReferLicence.ReferGroupNo = "0"

        '送信設定
        With .SendConfiguration
          .SendGroup = source.SendConfiguration.SendGroup
          '通知モード
          With .NotificationMode
            .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            'Eメール
            With .EmailMode
              .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
            End With 'EmailMode
          End With 'NotificationMode

          'Eメール通知
          With .EmailInfo
            .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
          End With 'EmailInfo


          '送信先アドレス種別
          .TargetAddressType = source.SendConfiguration.TargetAddressType

          '送信先アドレス
          With .AddressInfo
            '送信モード
            .SendMode = source.SendConfiguration.AddressInfo.SendMode
            'Eメールモード
            With .EmailMode
              .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
            End With 'EmailMode
            'FTPサーバモード
            With .FtpServerMode
              .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
              .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
              .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
              .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
              .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
              .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
              .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
              .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
            End With 'FtpServerMode
            'SMBモード
            With .SmbMode
              .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
              .User = source.SendConfiguration.AddressInfo.SmbMode.User
              .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
              .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
            End With 'SmbMode
            'Boxモード
            With .BoxMode
              .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
              .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
            End With 'BoxMode
            'Faxモード
            With .FaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            End With 'FaxMode
            'Ifaxモード
            With .IfaxMode
              .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
            End With 'IfaxMode
            'SipFaxモード
            With .SipFaxMode
              .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            End With 'SipFaxMode
            'IPAddressFaxモード
            With .IPAddressFaxMode
              .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
              .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            End With 'IPAddressFaxMode
            'WebDavモード
            With .WebDavMode
              .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
              .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
              .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
              .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
              .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
              .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
              .User = source.SendConfiguration.AddressInfo.WebDavMode.User
            End With 'WebDavMode

            .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
            .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
            .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
          End With 'AddressInfo
        End With 'SendConfiguration
        'Fax設定
        With .FaxConfiguration
          .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

          'FAX共通設定
          With .FaxCommonMode
            .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
            With .CommLine
              .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
              .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            End With 'CommLine
            .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
            With .InOutSide
              .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
              .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
            End With 'InOutSide
            .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
          End With 'FaxCommonMode

          'FAX送信設定
          With .FaxSendMode
            .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
            '追加
            With .Timer
              .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
              With .TimeAccessValue
                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
              End With
            End With
            .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
            '～追加
          End With 'FaxSendMode

          'iFax設定
          With .IfaxMode
            With .Capability
              .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

              '解像度
              With .ResolutionCapability
                ' The V521 resolution flags are strings, so each one goes through ChengeBoolean;
                ' the paper and compression flags below are copied as they stand.
                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

              End With 'ResolutionCapability

              '用紙サイズ
              With .PaperCapability
                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
              End With 'PaperCapability

              '圧縮形式
              With .Compression
                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
              End With 'Compression

            End With 'Capability


          End With

        End With 'FaxConfiguration


        ' Set last, so the result carries the source entry's edit state mapped to V53 values,
        ' replacing whatever flag a reused dest entry had.
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)
      End With 'dest

      Return dest
    End Function

    '追加==================================
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

      ' Nothing also compares equal to "" here, so both Nothing and an empty string give False.
      ' Any other text goes through CBool, which accepts True/False text or numeric text (zero is
      ' False) and raises InvalidCastException for anything else.
      If strParam = "" Then
        Return False
      Else
        Return CBool(strParam)
      End If


    End Function
    '======================================

    Public Shared Function Convert( _
                              ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
      Dim ret As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection = _
              New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection()

      ' Unlike CreateCollection, every source entry is converted with no send-mode filter, through
      ' the reflection-based single-entry Convert.
      For Each stAbbr As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr In sourceList
        ret.Add(CAbbr.Convert(stAbbr))
      Next stAbbr

      Return ret
    End Function

    Public Shared Function Convert( _
                              ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

      Dim ret As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr = _
              New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr()
      ' Defaults are applied before the transfer, so they cannot overwrite the values that
      ' CTransferByReflection.Transfer writes.
      ret.SetDefault(True)

      CTransferByReflection.Transfer(source, ret)

      ' Assigned after the transfer, so the value mapped by CCommon.GetEditFlag is the one the
      ' result keeps.
      ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      Return ret
    End Function
  End Class
End Namespace
