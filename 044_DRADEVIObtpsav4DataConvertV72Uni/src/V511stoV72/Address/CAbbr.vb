' Converts V511s address-book abbreviation entries into V72 entries in two ways. CreateCollection
' and MoveCollection drop entries whose send mode is Fax or NotRegistered. They map each remaining
' field one by one through ConvertItem, which also fixes the reference licence, resolves the
' V34/ECM pair and parses string resolution flags with ChengeBoolean. Convert instead copies every
' entry, unfiltered, by reflection onto a V72 object that already holds defaults. Both paths
' finish by translating the edit flag through CCommon.GetEditFlag, and MoveCollection refills
' existing V72 objects instead of creating new ones.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common

Namespace V511stoV72.Address
  Public Class CAbbr

    ''' <summary>
    ''' Builds a new V72 list that holds only the entries IsEnableSendMode accepts. Each entry
    ''' becomes a new object because ConvertItem is handed Nothing, and source order is kept. Three
    ''' source entries with send modes Fax, any other mode and NotRegistered give a one-item list
    ''' holding the middle entry.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
      Dim destList As New DataObjectV72.Device.Address.CAbbrCollection

      For Each itemSource As DataObjectV511s.Device.Address.CAbbr In sourceList
        If IsEnableSendMode(itemSource) Then
          destList.Add(ConvertItem(itemSource, Nothing))
        End If
      Next

      Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing V72 entries in place instead of adding new ones, and returns how many
    ''' were overwritten. Source and destination are paired only by position, not by AbbrNo.
    ''' Example: destList has 5 items, intStartIndex is 2, and items 2 and 4 are Appended or
    ''' Modified, so the slot list is {2, 4}. The first two qualifying source entries are written
    ''' into items 2 and 4, a third qualifying entry ends the loop, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
      Dim intConvertItemList As Integer()
      Dim intCount As Integer = 0
      Dim intConvertCount As Integer = 0
      intConvertItemList = Nothing

      ' When intStartIndex is not below destList.Count, nothing is written and 0 is returned.
      If intStartIndex < destList.Count Then
        ' First pass: record the indices, from intStartIndex on, of destination items flagged
        ' Appended or Modified; only these slots may be overwritten.
        For i As Integer = intStartIndex To destList.Count - 1
          Select Case destList(i).EditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
              ' The index array grows by one per match and stays Nothing when nothing matches, so
              ' the second pass must stay behind the intCount check.
              ReDim Preserve intConvertItemList(intCount)
              intConvertItemList(intCount) = i
              intCount += 1
          End Select
        Next

        If intCount > 0 Then
          ' Second pass: a source entry is used only if its V511s edit flag is NotRegistered,
          ' Appended or Modified and its send mode is sendable. Any other entry is skipped without
          ' using up a slot.
          For Each itemSource As DataObjectV511s.Device.Address.CAbbr In sourceList
            Select Case itemSource.EditFlag
              Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                If IsEnableSendMode(itemSource) Then
                  ' Once every recorded slot is filled, the remaining source entries are ignored.
                  If intConvertCount >= intCount Then Exit For
                  ' The existing destination object is passed, so ConvertItem fills it instead of
                  ' creating one.
                  ConvertItem(itemSource, destList(intConvertItemList(intConvertCount)))
                  intConvertCount += 1
                End If
            End Select
          Next
        End If
      End If

      Return intConvertCount
    End Function

    ''' <summary>
    ''' Returns False for the Fax and NotRegistered send modes and True for every other value.
    ''' Entries with those two modes therefore never reach the V72 list through CreateCollection or
    ''' MoveCollection.
    ''' </summary>
    Private Shared Function IsEnableSendMode(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As Boolean
      Dim ret As Boolean
      Dim sendMode As DataObjectV511s.Device.Common.CEnumDefine.SendModeType
      sendMode = source.WhatIsMySendMode

      Select Case sendMode
        Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.Fax,
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered
          ret = False
        Case Else
          ret = True
      End Select

      Return ret
    End Function


    ''' <summary>
    ''' Copies a V511s entry field by field into dest, creating dest first when it is Nothing, and
    ''' returns that same object. Nested parts such as SendConfiguration and FaxConfiguration are
    ''' written into the objects dest already holds, so they must exist. ReferLicence, by contrast,
    ''' is replaced with a new object.
    ''' </summary>
    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
      If dest Is Nothing Then dest = New DataObjectV72.Device.Address.CAbbr

      With dest
        .AbbrNo = source.AbbrNo
        .Name = source.Name
        .SearchKey = source.SearchKey
        .IsWellUse = source.IsWellUse
        .EnableCommunicationSetting = source.EnableCommunicationSetting

        ' The reference licence is not copied. UseReferLicence is fixed to "Level" and
        ' ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
        .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
        .ReferLicence.UseReferLicence = "Level"
        .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        .ReferLicence.ReferGroupNo = "0"

        With .SendConfiguration
          .SendGroup = source.SendConfiguration.SendGroup
          With .NotificationMode
            .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
          End With
          With .EmailInfo
            .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
          End With
          .TargetAddressType = source.SendConfiguration.TargetAddressType
          With .AddressInfo
            .SendMode = source.SendConfiguration.AddressInfo.SendMode
            .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
            .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
            .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            With .IPAddressFaxMode
              .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
              .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            End With
            With .WebDavMode
              .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
              .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
              .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
              .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
              .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
              .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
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
            ' Example: a source with IsEcmOFF True and IsV34ModemOFF True ends with IsEcmOFF True
            ' and IsV34ModemOFF False; every other combination is copied unchanged.
            If .IsV34ModemOFF = True AndAlso .IsEcmOFF = True Then .IsV34ModemOFF = False '両方ONは違う。ECMが優先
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
          '2.3.0
          With .IfaxMode.Capability
            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
            With .ResolutionCapability
              ' The V511s resolution flags are strings, so each one passes through ChengeBoolean.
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

        ' The edit flag is set last and is translated between the two enum types rather than
        ' copied.
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Turns a string flag into a Boolean. An empty string gives False, and because Visual Basic
    ''' compares Nothing as equal to "", Nothing gives False too. Any other value goes to CBool,
    ''' which accepts "True", "False" and numeric text such as "0" or "1" but throws
    ''' InvalidCastException for other text.
    ''' </summary>
    Private Shared Function ChengeBoolean(strParam As String) As Boolean
      If strParam = "" Then
        Return False
      Else
        Return CBool(strParam)
      End If
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, converts every entry, Fax and NotRegistered ones included, by
    ''' calling the reflection-based Convert for each.
    ''' </summary>
    Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
      Dim destList As New DataObjectV72.Device.Address.CAbbrCollection

      For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
        destList.Add(Convert(item))
      Next

      Return destList
    End Function

    Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
      Dim dest As New DataObjectV72.Device.Address.CAbbr
      Dim objAs As Object
      ' Defaults are applied before the transfer, so any property the reflection copy does not
      ' fill keeps its default value.
      dest.SetDefault(True)
      objAs = dest

      CTransferByReflection.Transfer(source, objAs)
      ' The edit flag is assigned after the transfer, so the translated V72 value replaces
      ' whatever the reflection copy left there.
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function
  End Class
End Namespace
