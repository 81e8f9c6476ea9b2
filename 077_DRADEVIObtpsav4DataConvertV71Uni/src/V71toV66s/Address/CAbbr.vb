' Converts address-book data from the V71 data objects into the matching V66s data objects,
' covering abbreviated entries (CAbbr), group entries (CGroupAbbr) and program keys (CProgramKey).
' CAbbr offers two paths. CreateCollection and MoveCollection copy field by field through
' ConvertItem and drop entries whose send mode IsEnableSendMode rejects. Convert instead fills a
' defaulted object by reflection. MoveCollection writes into an existing V66s list, reusing its
' free slots, and CreateCollection builds a new one. Every path ends by mapping the edit flag
' through CCommon.GetEditFlag, so the V66s flag is always derived rather than copied directly.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.Common

Namespace V71toV66s.Address

'*******************************************************************
'CAbbrクラス
'*******************************************************************
   Public Class CAbbr
    ''' <summary>
    ''' Builds a new V66s list holding one converted entry for each source entry whose send mode is
    ''' allowed, in source order. Rejected entries are skipped, so the result can be shorter than
    ''' the source, and an empty source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection
      Dim destList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection()

      For Each source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In sourceList
        If IsEnableSendMode(source) Then
          ' Passing Nothing makes ConvertItem create a fresh destination object for each entry.
          destList.Add(ConvertItem(source, Nothing))
        End If
      Next

      Return destList
    End Function

    ''' <summary>
    ''' Writes converted source entries into slots of destList at or after intStartIndex whose edit
    ''' flag is Deleted or Registered, and returns how many slots were filled. For example, with 10
    ''' entries, intStartIndex 6 and flagged entries at 7 and 9, deleteArray becomes {7, 9}. The
    ''' first two qualifying sources fill slots 7 and 9, a third qualifying source hits the Exit
    ''' For, and the result is 2. If no slot is flagged, sourceList is not read and 0 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      Dim i As Integer
      Dim deleteArray As Integer() = Nothing
      Dim intDeleteCount As Integer = 0
      Dim intSendModeCount As Integer = 0

      ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
      If intStartIndex < destList.Count Then
        ' The first pass only records the indexes of reusable slots, in ascending order, so slots
        ' are filled from the lowest index upward.
        For i = intStartIndex To destList.Count - 1
          If destList(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted OrElse _
             destList(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered Then
            ' The array grows by one element per flagged slot, so its length always equals
            ' intDeleteCount.
            ReDim Preserve deleteArray(intDeleteCount)
            deleteArray(intDeleteCount) = i
            intDeleteCount = intDeleteCount + 1
          End If
        Next
        If intDeleteCount > 0 Then
          For Each source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In sourceList
            ' Only source entries flagged as appended or modified are candidates, and they must
            ' also pass the send-mode check. All other source entries are ignored.
            Select Case source.EditFlag
              Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                If IsEnableSendMode(source) Then
                  ' Qualifying source entries beyond the free slots are not moved. The
                  ' slot object is updated in place, so fields ConvertItem does not assign keep
                  ' the old entry's values.
                  If intSendModeCount >= intDeleteCount Then Exit For
                  ' ConvertItem overwrites AbbrNo with the source's number. Saving it here and
                  ' restoring it after the call keeps the slot's own number while every other
                  ' converted field comes from the source.
                  Dim strAbbrNo As String = destList(deleteArray(intSendModeCount)).AbbrNo
                  ConvertItem(source, destList(deleteArray(intSendModeCount)))
                  destList(deleteArray(intSendModeCount)).AbbrNo = strAbbrNo
                  intSendModeCount = intSendModeCount + 1
                End If

            End Select
          Next
        End If
      End If

      Return intSendModeCount
    End Function

    ''' <summary>
    ''' Returns False for the send-mode codes 4, 11 and 12 and True for any other value that
    ''' WhatIsMySendMode reports.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As Boolean
      Dim bRet As Boolean = True

      Select Case source.WhatIsMySendMode()
        Case 4, 11, 12
          bRet = False
      End Select

      Return bRet
    End Function


    ''' <summary>
    ''' Copies the source entry's fields into dest and returns it. If dest is Nothing, a new object
    ''' is created and, because the parameter is ByRef, also handed back to the caller's variable.
    ''' When dest is an existing object, it is updated in place. The nested With blocks write into
    ''' sub-objects that dest already holds, so those objects must exist before the call.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr
      If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr
      With dest
        .AbbrNo = source.AbbrNo
        .Name = source.Name
        .SearchKey = source.SearchKey
        .IsWellUse = source.IsWellUse
        .EnableCommunicationSetting = source.EnableCommunicationSetting

        ' ReferLicence is always replaced with a new instance. Only ReferPossibleLevel comes from
        ' the source, while UseReferLicence and ReferGroupNo are set to the fixed values "Level"
        ' and "0" whatever the source holds.
        .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.Parameter.CReferLicence
        .ReferLicence.UseReferLicence = "Level"
        .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        .ReferLicence.ReferGroupNo = "0"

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

            ' These AbbrNo and GroupAbbrNo values sit inside the send configuration's address
            ' info. They are separate from the entry-level AbbrNo set at the top, which
            ' MoveCollection restores.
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
                ' The source stores the resolution flags as strings. ChengeBoolean turns an empty
                ' string into False and passes any other value through CBool.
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

        ' The edit flag is written last, after all other fields, and is mapped between the two
        ' versions' enumerations rather than copied as a number.
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      End With

      Return dest
    End Function
    ''' <summary>
    ''' An empty string yields False. "True"/"False" and numeric strings follow CBool's rules, so
    ''' "0" gives False and "1" gives True. Any other text makes CBool throw an
    ''' InvalidCastException, which is not caught here.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      If strParam = "" Then
        Return False
      Else
        Return CBool(strParam)
      End If

    End Function

    ''' <summary>
    ''' Converts every entry with Convert(source), with no send-mode filtering, so the result has
    ''' exactly as many entries as sourceList and keeps their order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection
      Dim destList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection
      For Each source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In sourceList
        destList.Add(Convert(source))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' Creates a defaulted V66s entry and copies matching data onto it by reflection instead of the
    ''' explicit field list ConvertItem uses. SetDefault runs first so the defaults cannot overwrite
    ''' what the transfer copies. EditFlag is set after the transfer, so the GetEditFlag result
    ''' replaces anything the transfer wrote there.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr
      Dim dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr
      dest.SetDefault(True)
      CTransferByReflection.Transfer(CType(source, Object), CType(dest, Object))
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      Return dest
    End Function
  End Class
'*******************************************************************
'CGroupAbbrクラス
'*******************************************************************
  Public Class CGroupAbbr
    ''' <summary>
    ''' Converts each group entry in order. The result always has the same count as sourceList, and
    ''' an empty source gives an empty list.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbrCollection
      Dim destList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbrCollection
      For Each source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr In sourceList
        destList.Add(Convert(source))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' Starts from a defaulted group entry and copies its fields explicitly. Unlike
    ''' CAbbr.ConvertItem, all three ReferLicence fields are taken from the source here.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr
      Dim dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr
      dest.SetDefault(True)
      dest.GroupAbbrNo = source.GroupAbbrNo
      dest.Name = source.Name
      dest.SendGroup = source.SendGroup

      ' A new list is built and filled element by element, so the V66s entry does not share the
      ' source's list object. An empty source list leaves it empty.
      dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.Parameter.CAbbrNoList
      For Each abbrNo As String In source.AbbrNoList
        dest.AbbrNoList.Add(abbrNo)
      Next

      dest.Model = source.Model
      dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

      ' As in the other converters, the edit flag is mapped last.
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      Return dest
    End Function
  End Class

'*******************************************************************
'CProgramKeyクラス
'*******************************************************************
  Public Class CProgramKey
    ''' <summary>
    ''' Converts each program key in order, so the result matches the source's count and order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKeyCollection
      Dim destList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKeyCollection
      For Each source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey In sourceList
        destList.Add(Convert(source))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' Follows the same pattern as CAbbr.Convert: defaults are applied first, a reflection transfer
    ''' follows, and the mapped edit flag is set last so it replaces any value the transfer copied.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey
      Dim dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey
      dest.SetDefault(True)
      CTransferByReflection.Transfer(CType(source, Object), CType(dest, Object))
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      Return dest
    End Function
  End Class

End Namespace
