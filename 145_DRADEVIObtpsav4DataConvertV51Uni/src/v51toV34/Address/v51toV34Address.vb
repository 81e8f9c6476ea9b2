' Converts address-book entries from the V51 device data objects into their V34 counterparts.
' Abbreviated entries have two paths. CreateCollection and MoveCollection map fields one by one
' through ConvertItem and skip entries whose send mode is None. The Convert overloads fill a
' defaulted target by reflection and keep every entry. MoveCollection overwrites V34 entries
' already in a list rather than adding new ones, pairing qualifying sources with eligible slots in
' order. Group entries are copied field by field and program keys by reflection, and each path
' maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports EnracDevice = DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports AddressDev = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Namespace v51toV34.Address
  ''' <summary>
  ''' Holds no fields; every member is Shared and works only on its arguments.
  ''' </summary>
  Public Class CAbbr
#Region " Shared List Method "
    ' CollectionMethod(S→D)
    Public Shared Function CreateCollection(ByVal sourceList As EnracDevice.Address.CAbbrCollection) As AddressDev.CAbbrCollection

      ' Returns a new collection, so an empty source gives an empty result. Source order is kept
      ' among entries that pass IsEnableSendMode, and each becomes a freshly created V34 entry
      ' because Nothing is passed as dest.
      Dim retCollection As New AddressDev.CAbbrCollection

      For Each source As EnracDevice.Address.CAbbr In sourceList
        If IsEnableSendMode(source) = True Then
          retCollection.Add(CAbbr.ConvertItem(source, Nothing))
        End If
      Next

      Return retCollection
    End Function

    ' Collectionクラス→Collectionクラス
    Public Shared Function MoveCollection(ByVal sourceList As EnracDevice.Address.CAbbrCollection, ByRef destList As AddressDev.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      Dim i As Integer = 0
      Dim intTargetCnt As Integer = 0
      ' Indexes of destination slots that may be overwritten, grown one element at a time. It
      ' stays Nothing when no slot qualifies, which the intTargetCnt check guards against.
      Dim intTargetIdx() As Integer = Nothing
      ' j is both the index of the next slot to fill and the returned count.
      Dim j As Integer = 0
      ' When destList is empty or intStartIndex is past its last index, nothing is scanned and 0
      ' is returned.
      With destList
        ' 後方（更新データ）のIndexを取得
        If intStartIndex <= .Count - 1 Then
          For i = intStartIndex To .Count - 1
            ' Index(i)の項目が追加(Add)または変更(Change)の場合
            Select Case .Item(i).EditFlag
              ' Only Appended and Modified destination entries become slots; Registered and any
              ' other flag are left untouched.
              Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                ReDim Preserve intTargetIdx(intTargetCnt)
                intTargetIdx(intTargetCnt) = i
                intTargetCnt += 1
              Case Else
                ' 上記以外は対象外
            End Select
          Next

          If intTargetCnt > 0 Then
            ' Example: destList flags at indexes 2, 3, 4 are Modified, Registered, Appended with
            ' intStartIndex 2, giving slots {2, 4}. Sources are A Registered with a send mode, B
            ' with another flag, C Appended with mode None, D Modified, and E Appended. A fills
            ' slot 2, B and C are skipped, D fills slot 4, E finds no slot, and 2 is returned.
            For Each source As EnracDevice.Address.CAbbr In sourceList
              Select Case source.EditFlag
                ' Registered sources qualify here even though Registered destination entries are
                ' never slots; any other source flag is skipped.
                Case EnracDevice.Common.CEnumDefine.EEditFlag.Appended, _
                   EnracDevice.Common.CEnumDefine.EEditFlag.Modified, _
                   EnracDevice.Common.CEnumDefine.EEditFlag.Registered
                  ' ConvertItem writes into the existing destination entry, so the slot keeps its
                  ' object identity while its EditFlag becomes the one mapped from the source.
                  If IsEnableSendMode(source) = True AndAlso j < intTargetCnt Then
                    ' Qualifying sources beyond the collected slots are not written.
                    ConvertItem(source, .Item(intTargetIdx(j)))
                    j += 1
                  End If
                Case Else
              End Select
            Next
          End If
        End If
      End With

      ' Number of slots overwritten, never more than intTargetCnt.
      Return j
    End Function

    ' Allow D-SendMode for Convert Begin
    Private Shared Function IsEnableSendMode(ByVal source As EnracDevice.Address.CAbbr) As Boolean
      ' Only a send mode of None excludes an entry; every other value lets it through.
      Select Case source.WhatIsMySendMode
        Case EnracDevice.Common.CEnumDefine.SendModeType.None, _
             EnracDevice.Common.CEnumDefine.SendModeType.None, _
             EnracDevice.Common.CEnumDefine.SendModeType.None
          Return False
        Case Else
          Return True
      End Select
    End Function
    ' Allow D-SendMode for Convert End

#End Region

#Region " Shared Item Method "
    ' Instance Method(Item S→D)
    Public Shared Function ConvertItem(ByVal source As EnracDevice.Address.CAbbr, ByRef dest As AddressDev.CAbbr) As AddressDev.CAbbr
      ' dest is ByRef, so a caller passing a Nothing variable gets the new entry back through that
      ' variable as well as the return value.
      If dest Is Nothing Then
        dest = New AddressDev.CAbbr
      End If

      With dest
        .AbbrNo = source.AbbrNo
        .Name = source.Name
        .SearchKey = source.SearchKey
        .IsWellUse = source.IsWellUse
        .EnableCommunicationSetting = source.EnableCommunicationSetting
        ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to "Level"
        ' and ReferGroupNo to "0" whatever the source holds, and only ReferPossibleLevel is taken
        ' from the source.
        .ReferLicence = New AddressDev.Parameter.CReferLicence
        .ReferLicence.UseReferLicence = "Level"
        .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        .ReferLicence.ReferGroupNo = "0"

        ' The nested configuration objects are written into, not replaced, so dest must already
        ' hold them, and each source sub-object along every path must be non-Nothing.
        With .SendConfiguration
          .SendGroup = source.SendConfiguration.SendGroup

          With .NotificationMode
            .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            With .EmailMode
              .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
            End With
          End With

          With .EmailInfo
            .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
          End With

          .TargetAddressType = source.SendConfiguration.TargetAddressType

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
            .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
            .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
          End With
        End With

        ' Same in-place pattern as SendConfiguration: dest's existing fax sub-objects receive the
        ' values, none are recreated.
        With .FaxConfiguration
          .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

          With .FaxCommonMode
            .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
            With .CommLine
              .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
              .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            End With
            .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
            With .InOutSide
              .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
              .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
            End With
            .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
          End With

          With .FaxSendMode
            .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

            With .Timer
              .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
              With .TimeAccessValue
                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
              End With
            End With

            .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
          End With

          With .IfaxMode
            With .Capability
              .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
              With .ResolutionCapability
                ' The V51 resolution flags are strings; ChengeBoolean turns each into the V34
                ' Boolean.
                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
              End With
              With .PaperCapability
                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
              End With
              With .Compression
                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
              End With
            End With
          End With

        End With

        ' Set last, so the mapped edit flag replaces whatever the destination had; in
        ' MoveCollection this changes the overwritten slot's flag to the source's.
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      End With

      Return dest
    End Function

    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' VB string comparison treats Nothing as equal to an empty string, so both give False. Any
      ' other text goes through CBool, which accepts True/False text in any case or a numeric
      ' string (nonzero is True) and throws InvalidCastException otherwise.
      If strParam = "" Then
        Return False
      Else
        Return CBool(strParam)
      End If

    End Function

#End Region

#Region " Instance Listmethod "
    ' Collectionクラス→Collectionクラス
    Public Shared Function Convert(ByVal sourceList As EnracDevice.Address.CAbbrCollection) As AddressDev.CAbbrCollection
      ' Unlike CreateCollection, every entry is kept regardless of send mode, and each goes
      ' through the reflection-based Convert rather than ConvertItem.
      Dim retCollection As New AddressDev.CAbbrCollection

      For Each source As EnracDevice.Address.CAbbr In sourceList
        retCollection.Add(CAbbr.Convert(source))
      Next

      Return retCollection
    End Function

#End Region

#Region " Instance Item Method "
    ' Instance Method(S→D)
    Public Shared Function Convert(ByVal source As EnracDevice.Address.CAbbr) As AddressDev.CAbbr
      Dim dest As New AddressDev.CAbbr
      ' Defaults are filled first, so any member the reflection transfer does not copy keeps its
      ' default value.
      dest.SetDefault(True)

      CTransferByReflection.Transfer(source, CObj(dest))

      ' Assigned after the transfer so the mapped flag overrides anything Transfer wrote into
      ' EditFlag.
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function

#End Region

  End Class
End Namespace

Namespace v51toV34.Address
  Public Class CGroupAbbr
#Region " Instance Listmethod "
    ' Collectionクラス→Collectionクラス
    Public Shared Function Convert(ByVal sourceList As EnracDevice.Address.CGroupAbbrCollection) As AddressDev.CGroupAbbrCollection
      ' Every source entry is converted in order, with no send-mode filter.
      Dim retCollection As New AddressDev.CGroupAbbrCollection

      For Each source As EnracDevice.Address.CGroupAbbr In sourceList
        retCollection.Add(CGroupAbbr.Convert(source))
      Next

      Return retCollection
    End Function

#End Region

#Region " Instance Item Method "
    ' Instance Method(S→D)
    Public Shared Function Convert(ByVal source As EnracDevice.Address.CGroupAbbr) As AddressDev.CGroupAbbr
      Dim dest As New AddressDev.CGroupAbbr
      dest.SetDefault(True)

      dest.GroupAbbrNo = source.GroupAbbrNo
      dest.Name = source.Name
      dest.SendGroup = source.SendGroup

      ' AbbrNoList is replaced by a new list holding the source's numbers in the same order,
      ' duplicates included, so any list from SetDefault is discarded.
      dest.AbbrNoList = New AddressDev.Parameter.CAbbrNoList
      For Each abbrNo As String In source.AbbrNoList
        dest.AbbrNoList.Add(abbrNo)
      Next

      dest.Model = source.Model

      ' Unlike CAbbr.ConvertItem, all three licence fields come from the source, and they are
      ' written into the ReferLicence object dest already holds.
      dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function

#End Region

  End Class
End Namespace

Namespace v51toV34.Address
  Public Class CProgramKey
#Region " Instance Listmethod "
    ' Collectionクラス→Collectionクラス
    Public Shared Function Convert(ByVal sourceList As EnracDevice.Address.CProgramKeyCollection) As AddressDev.CProgramKeyCollection
      ' Every source entry is converted in order, with no filter.
      Dim retCollection As New AddressDev.CProgramKeyCollection

      For Each source As EnracDevice.Address.CProgramKey In sourceList
        retCollection.Add(CProgramKey.Convert(source))
      Next

      Return retCollection
    End Function

#End Region

#Region " Instance Item Method "
    ' Instance Method(S→D)
    Public Shared Function Convert(ByVal source As EnracDevice.Address.CProgramKey) As AddressDev.CProgramKey
      Dim objDest As Object
      Dim dest As New AddressDev.CProgramKey
      dest.SetDefault(True)

      ' The method returns dest, not objDest, so the result is the object SetDefault prepared
      ' together with whatever Transfer wrote into it.
      objDest = dest
      CTransferByReflection.Transfer(source, objDest)

      ' Set after the transfer so the mapped flag takes precedence.
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function

#End Region

  End Class
End Namespace
