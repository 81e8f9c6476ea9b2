' Converts V66 address abbreviation entries into V612 ones. There are three routes.
' CreateCollection builds a new V612 collection from the source items whose send mode
' IsEnableSendMode accepts, converting each through ConvertItem. MoveCollection instead overwrites
' existing destination items in place, pairing them by position with accepted source items. The
' two Convert overloads copy every item through reflection after setting defaults. Each route ends
' an item by mapping its edit flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Imports KON_V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Imports KON_V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V66toV612.Address
''' <summary>
''' Has only shared members and no fields, so no state carries over between calls and they may be
''' made in any order.
''' </summary>
Public Class CAbbr
  ''' <summary>
  ''' Create Abbr Item in Abbr Collection ( retrun new Item )
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="sourceList">Source Abbr Collection</param>
  ''' <returns>Abbr Collection</returns>
  ''' <remarks></remarks>
  Public Shared Function CreateCollection(ByVal sourceList As KON_V66.Device.Address.CAbbrCollection) _
                          As KON_V612.Device.Address.CAbbrCollection

    ' An empty source list yields this empty collection unchanged.
    Dim CollectionDest As New KON_V612.Device.Address.CAbbrCollection

    ' A Nothing sourceList makes For Each throw NullReferenceException, since nothing checks it
    ' first.
    For Each SourceColItem As KON_V66.Device.Address.CAbbr In sourceList

      ' Items with a rejected send mode are dropped, so the result can hold fewer items than the
      ' source.
      If IsEnableSendMode(SourceColItem) Then

        ' Passing Nothing makes ConvertItem allocate a fresh V612 item, so only its return value
        ' matters here.
        CollectionDest.Add(ConvertItem(SourceColItem, Nothing))

      End If

    Next

    Return CollectionDest

  End Function

  ''' <summary>
  ''' Move Item in Abbr Collection ( retrun new Item )
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="sourceList">Source Abbr Collection</param>
  ''' <param name="destList">Converted Abbr Collection</param>
  ''' <returns>Count reference in Abbr Collection</returns>
  ''' <remarks></remarks>
  Public Shared Function MoveCollection(ByVal sourceList As KON_V66.Device.Address.CAbbrCollection, _
                                        ByRef destList As KON_V612.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer

    ' intDestIndex collects the destination positions to overwrite. intCount is their number, and
    ' intToIndex is both the next slot to fill and the final result.
    Dim i As Integer
    Dim intDestIndex() As Integer = Nothing
    Dim intCount As Integer = 0
    Dim intToIndex As Integer = 0

    With destList

      ' Runs only when intStartIndex is at most the last index of destList. Otherwise nothing is
      ' overwritten and 0 is returned.
      If intStartIndex <= .Count - 1 Then

        ' Scans from intStartIndex to the end, e.g. Count 5 and intStartIndex 2 visits positions
        ' 2, 3 and 4.
        For i = intStartIndex To .Count - 1

          ' Only Modified or Appended destination items become slots. E.g. flags Modified,
          ' Registered, Appended at positions 2, 3, 4 give intDestIndex {2, 4} and intCount 2.
          Select Case .Item(i).EditFlag
            Case KON_V612.Device.Common.CEnumDefine.EEditFlag.Modified, KON_V612.Device.Common.CEnumDefine.EEditFlag.Appended
              ' The array grows by one element per hit, with Preserve keeping the positions
              ' already collected.
              ReDim Preserve intDestIndex(intCount)
              intDestIndex(intCount) = i
              intCount += 1
          End Select

        Next

        ' With no slots found, the source is never read and the function returns 0.
        If intCount > 0 Then

          ' Each eligible source item takes the next collected slot, strictly by position.
          ' Eligible source items beyond the slots are not moved.
          For Each SourceItem As KON_V66.Device.Address.CAbbr In sourceList

            ' Source items flagged Registered or Modified can take a slot. Any other flag is
            ' skipped without using one.
            Select Case SourceItem.EditFlag

              Case KON_V66.Device.Common.CEnumDefine.EEditFlag.Registered, _
                   KON_V66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                   KON_V66.Device.Common.CEnumDefine.EEditFlag.Modified

                ' An item must also pass the send-mode filter. The intToIndex check stops filling
                ' once every collected slot is used.
                If IsEnableSendMode(SourceItem) AndAlso intToIndex < intCount Then
                  ' dest is not Nothing here, so ConvertItem writes into the existing destination
                  ' item instead of creating one. Continuing the example, the first accepted
                  ' source item fills position 2, the second fills position 4, and any further
                  ' ones are ignored.
                  ConvertItem(SourceItem, .Item(intDestIndex(intToIndex)))
                  intToIndex += 1
                End If

            End Select

          Next

        End If

      End If

    End With

    ' Returns how many destination items were overwritten, not a position: 2 in the example above.
    Return intToIndex

  End Function

  ''' <summary>
  ''' Only the NotRegistered and WebDav send modes return False. Every other value reaches True
  ''' through one of the later branches.
  ''' </summary>
  Private Shared Function IsEnableSendMode(ByVal source As KON_V66.Device.Address.CAbbr) As Boolean

    Select Case source.WhatIsMySendMode

      Case KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.WebDav
        Return False

      Case KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
        KON_V66.Device.Common.CEnumDefine.SendModeType.NotRegistered
        Return True

      Case Else
        Return True

    End Select

  End Function

  ''' <summary>
  ''' Convert Item ( retrun dest Items )
  ''' </summary>
  ''' <param name="source">Source Abbr Item</param>
  ''' <param name="dest">Destination Abbr Item</param>
  ''' <returns>Destination Abbr Item</returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertItem(ByVal source As KON_V66.Device.Address.CAbbr, _
                                     ByRef dest As KON_V612.Device.Address.CAbbr) As KON_V612.Device.Address.CAbbr

    ' Because dest is ByRef, a newly created item is also handed back through the caller's
    ' variable.
    If dest Is Nothing Then dest = New KON_V612.Device.Address.CAbbr

    With dest

      .AbbrNo = source.AbbrNo
      .Name = source.Name
      .SearchKey = source.SearchKey
      .IsWellUse = source.IsWellUse
      .EnableCommunicationSetting = source.EnableCommunicationSetting

      ' ReferLicence is replaced with a new object rather than filled in. UseReferLicence is
      ' always "Level" and ReferGroupNo always "0", and only ReferPossibleLevel comes from the
      ' source.
      .ReferLicence = New KON_V612.Device.Address.Parameter.CReferLicence
      .ReferLicence.UseReferLicence = "Level"
      .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      .ReferLicence.ReferGroupNo = "0"

      ' The nested destination objects reached through these With blocks are not created here, so
      ' they must already exist on dest or the assignments throw.
      With .SendConfiguration

        'Allways use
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

        ' Every mode block below is copied whatever SendMode says, so settings for modes the item
        ' does not use are carried across too.
        With .AddressInfo

          'Allways in each sendMode
          .SendMode = source.SendConfiguration.AddressInfo.SendMode

          'Allways in one sendMode at V66
          With .EmailMode
            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
          End With

          'Allways in one sendMode at V66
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

          'Allways in one sendMode at V66
          With .SmbMode
            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
            .User = source.SendConfiguration.AddressInfo.SmbMode.User
            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
          End With

          'Allways in one sendMode at V66
          With .BoxMode
            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
          End With

          'Allways in one sendMode at V66
          With .FaxMode
            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
          End With

          'Allways in one sendMode at V66
          With .IfaxMode
            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
          End With

          'Allways in one sendMode at V66
          With .SipFaxMode
            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
          End With

          'Allways in one sendMode at V66
          With .IPAddressFaxMode
            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
          End With

          'Allways in one sendMode at V66
          With .WebDavMode
            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
          End With

          'Allways in one sendMode at V66
          .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
          .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

          ' SmimeSetting is copied field by field into the destination's existing object, while
          ' SmimeData is a single assignment.
          .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
          .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
          .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
          .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
          .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

        End With

      End With

      ' The fax settings follow the same pattern: plain member-by-member copies into objects dest
      ' already holds.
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
              ' The V66 resolution flags are strings, so each one goes through ChengeBoolean. An
              ' unconvertible value there stops the whole item's conversion with an exception.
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

      ' The edit flag is set last, so the mapped value is what callers see on the returned item.
      .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

    End With

    ' Returns the same object that dest now refers to, whether it was passed in or created above.
    Return dest

  End Function

  ''' <summary>
  ''' Turns a V66 text flag into a Boolean for the resolution settings.
  ''' </summary>
  Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

    ' Both an empty string and Nothing compare equal to "" in Visual Basic, so both give False
    ' without reaching CBool.
    If strParam = "" Then
      Return False
    Else
      ' CBool accepts "True" or "False" in any case, and numeric text, where "0" gives False and
      ' "1" gives True. Any other text throws InvalidCastException.
      Return CBool(strParam)
    End If

  End Function

  ''' <summary>
  ''' Convert Abbr Collection from unit of V66 to unit of V612.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="sourceList">Source Abbr Collection</param>
  ''' <returns>Converted Abbr Collection</returns>
  ''' <remarks></remarks>
  Public Shared Function Convert(ByVal sourceList As KON_V66.Device.Address.CAbbrCollection) _
                          As KON_V612.Device.Address.CAbbrCollection

    ' Unlike CreateCollection, this keeps every source item, with no send-mode filtering, and
    ' converts it through reflection rather than ConvertItem.
    Dim CollectionDest As New KON_V612.Device.Address.CAbbrCollection

    For Each SourceColItem As KON_V66.Device.Address.CAbbr In sourceList
      ' This resolves to the single-item overload because SourceColItem is typed as a V66 CAbbr.
      CollectionDest.Add(Convert(SourceColItem))
    Next

    Return CollectionDest

  End Function

  ''' <summary>
  ''' Convert Single Abbr Item from unit of V66 to unit of V612.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="source">Source Abbr Item</param>
  ''' <returns>Converted Abbr Item</returns>
  ''' <remarks></remarks>
  Public Shared Function Convert(ByVal source As KON_V66.Device.Address.CAbbr) _
                          As KON_V612.Device.Address.CAbbr

    Dim Dest As New KON_V612.Device.Address.CAbbr
    ' Defaults are set before the transfer, so any member that Transfer does not write keeps its
    ' default value.
    Dest.SetDefault(True)

    '***************************************************
    '項目追加があるうちは、リフレクションを用いる。
    '追加が無くなったら、Convertで変換を行う。
    '***************************************************

    CTransferByReflection.Transfer(source, Dest)

    ' Set after Transfer, so the mapped edit flag replaces whatever the reflection copy left in
    ' this member.
    Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

    Return Dest

  End Function

End Class
End Namespace
