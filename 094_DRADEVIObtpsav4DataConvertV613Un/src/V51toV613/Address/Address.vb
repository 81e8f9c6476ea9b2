' Maps V51 address-book data (single-address entries, group entries and program keys) onto V613
' objects. CAbbr has two field-by-field paths. CreateCollection builds fresh V613 entries through
' ConvertItem. MoveCollection instead writes V51 entries into existing V613 slots whose edit flag
' is Appended or Deleted, and both of these paths filter entries with IsEnableSendMode. The
' Convert overloads of CAbbr and CProgramKey take another route: they seed V613 defaults and copy
' matching properties by reflection, while CGroupAbbr copies its fields by hand. Every path sets
' the resulting edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V51toV613.Common


Namespace V51toV613.Address
''' <summary>
''' Converts address book entries from the V51 model to V613. Entries whose send mode is Fax, Smb or
''' IPAddressFax have no V613 counterpart here, so CreateCollection and MoveCollection drop them.
''' </summary>
Public Class CAbbr

  ''' <summary>
  ''' Builds a new V613 collection in source order. Filtered entries leave no gap, so positions in
  ''' the result can shift. Example: a Fax entry between two other entries gives a two-entry result,
  ''' with the third source entry landing at position 1.
  ''' </summary>
  Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection

    Dim destList As New DataObjectV613.Device.Address.CAbbrCollection

    For Each item As DataObjectV51.Device.Address.CAbbr In sourceList
      If IsEnableSendMode(item) Then

        ' Passing Nothing makes ConvertItem allocate a new V613 entry, which it returns and which
        ' is added here.
        Call destList.Add(ConvertItem(item, Nothing))
      End If
    Next

    Return destList
  End Function

  ''' <summary>
  ''' Overwrites existing V613 entries in place instead of adding new ones. Returns how many source
  ''' entries were written, which is zero when no target slot is found.
  ''' </summary>
  Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

    Dim intPos As Integer
    Dim intDestCount As Integer = 0
    ' intDestIndexes holds the positions of writable slots and intCount their number. intDestCount
    ' counts the slots written so far and is also the return value.
    Dim intDestIndexes() As Integer = Nothing
    Dim intCount As Integer = 0

    '初期分を新規登録である考える
    If intStartIndex <= destList.Count - 1 Then
      For intPos = intStartIndex To destList.Count - 1
        ' Only V613 entries flagged Appended or Deleted count as free slots, taken in ascending
        ' index order from intStartIndex. Example: five entries, intStartIndex 2, flags
        ' Registered, Appended, Deleted at positions 2 to 4 give intDestIndexes {3, 4} and
        ' intCount 2.
        Select Case destList.Item(intPos).EditFlag
          Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, _
             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
            ' ReDim Preserve grows the array by one element per slot found and keeps the positions
            ' already stored.
            ReDim Preserve intDestIndexes(intCount)
            intDestIndexes(intCount) = intPos
            intCount += 1
        End Select
      Next


      If intCount > 0 Then
        For Each item As DataObjectV51.Device.Address.CAbbr In sourceList

          ' Source entries with any other edit flag are skipped and use no slot.
          Select Case item.EditFlag

            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                 DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                 DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified

              ' Entries whose send mode is dropped also use no slot. Continuing the example,
              ' source entries Modified, Appended with Fax, and Appended with another mode land in
              ' slots 3 and 4. The Fax entry is skipped and 2 is returned.
              If IsEnableSendMode(item) Then

                ' Once every slot is filled the loop ends. Later source entries are not written
                ' and are not counted in the result.
                If intDestCount >= intCount Then Exit For
                ' ConvertItem overwrites the entry AbbrNo with the source number. The slot's own
                ' number is saved here and written back after the call, so the slot keeps its
                ' number and takes every other field from the source.
                Dim strAbbrNo As String = destList.Item(intDestIndexes(intDestCount)).AbbrNo
                Call ConvertItem(item, destList.Item(intDestIndexes(intDestCount)))
                destList.Item(intDestIndexes(intDestCount)).AbbrNo = strAbbrNo
                intDestCount += 1
              End If
          End Select
        Next
      End If
    End If

    Return intDestCount
  End Function

  ''' <summary>
  ''' True when the entry's send mode can be kept in V613. Fax, Smb and IPAddressFax return False.
  ''' </summary>
  Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
    Select Case source.WhatIsMySendMode()
      Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.Fax, _
           DataObjectV51.Device.Common.CEnumDefine.SendModeType.Smb, _
           DataObjectV51.Device.Common.CEnumDefine.SendModeType.IPAddressFax
        Return False
      Case Else
        Return True
    End Select
  End Function

  ''' <summary>
  ''' Copies source into dest, allocating dest when it is Nothing, and returns that same object.
  ''' Nested groups such as SendConfiguration and FaxConfiguration are written into dest's existing
  ''' sub-objects rather than replaced. Those sub-objects must therefore exist on dest, and the
  ''' matching source groups must be non-Nothing.
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, _
                                     ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr

    If dest Is Nothing Then
      dest = New DataObjectV613.Device.Address.CAbbr
    End If

    With dest
      .AbbrNo = source.AbbrNo
      .Name = source.Name
      .SearchKey = source.SearchKey
      .IsWellUse = source.IsWellUse
      .EnableCommunicationSetting = source.EnableCommunicationSetting

      ' ReferLicence is the only group replaced with a new object, and it is not copied.
      ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0"; only ReferPossibleLevel comes
      ' from the source.
      .ReferLicence = New DataObjectV613.Device.Address.Parameter.CReferLicence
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

          ' This AbbrNo belongs to AddressInfo, not to the entry itself, so the AbbrNo restore in
          ' MoveCollection leaves it as copied from the source.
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


        '再変換部
        With .IfaxMode
          With .Capability
            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

            With .ResolutionCapability
              ' V51 stores these resolution flags as strings and V613 uses Boolean, so they go
              ' through ChengeBoolean. The other fields are assigned directly.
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
      ' Set after all data fields. In MoveCollection, this replaces the slot's Appended or Deleted
      ' flag with the mapped flag of the source entry.
      .EditFlag = CCommon.GetEditFlag(source.EditFlag)

    End With

    Return dest
  End Function

  ''' <summary>
  ''' An empty string yields False, and so does Nothing, which the VB = operator treats as equal to
  ''' "". Any other text goes through CBool: "True" and "False" convert, and text CBool cannot read
  ''' throws InvalidCastException.
  ''' </summary>
  Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
    Dim rturnValue As Boolean
    If (strParam = "") Then
      rturnValue = False
    Else
      rturnValue = CBool(strParam)
    End If

    Return rturnValue
  End Function

  ''' <summary>
  ''' Unlike CreateCollection, this overload applies no send-mode filter, so Fax, Smb and
  ''' IPAddressFax entries are converted too. Each entry goes through the reflection overload
  ''' instead of ConvertItem.
  ''' </summary>
  Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection

    Dim destList As New DataObjectV613.Device.Address.CAbbrCollection

    For Each item As DataObjectV51.Device.Address.CAbbr In sourceList
      Call destList.Add(Convert(item))
    Next

    Return destList
  End Function

  Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr

    Dim destList As New DataObjectV613.Device.Address.CAbbr
    ' Defaults are set first so that properties the reflection transfer does not match keep their
    ' V613 defaults.
    destList.SetDefault(True)

    Dim target As Object = destList
    Call CTransferByReflection.Transfer(source, target)

    ' Assigned after the transfer, so the mapped flag wins over whatever the reflection copy wrote
    ' to EditFlag.
    destList.EditFlag = CCommon.GetEditFlag(source.EditFlag)

    Return destList
  End Function

End Class

''' <summary>
''' Converts group entries by explicit assignments made after SetDefault(True). Any V613 property
''' not assigned below keeps its default value.
''' </summary>
Public Class CGroupAbbr

  ''' <summary>
  ''' One output entry per input entry in the same order; nothing is filtered here.
  ''' </summary>
  Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV613.Device.Address.CGroupAbbrCollection

    Dim destList As New DataObjectV613.Device.Address.CGroupAbbrCollection

    For Each item As DataObjectV51.Device.Address.CGroupAbbr In sourceList
      Call destList.Add(Convert(item))
    Next

    Return destList
  End Function

  Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV613.Device.Address.CGroupAbbr

    Dim destList As New DataObjectV613.Device.Address.CGroupAbbr
    destList.SetDefault(True)

    destList.GroupAbbrNo = source.GroupAbbrNo
    destList.Name = source.Name
    destList.SendGroup = source.SendGroup
    ' A new list is filled item by item, so the V613 entry never holds the V51 list object.
    destList.AbbrNoList = New DataObjectV613.Device.Address.Parameter.CAbbrNoList
    For Each item As String In source.AbbrNoList
      destList.AbbrNoList.Add(item)
    Next

    destList.Model = source.Model
    ' All three ReferLicence values are copied as they are, unlike CAbbr.ConvertItem, which fixes
    ' UseReferLicence and ReferGroupNo.
    destList.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
    destList.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
    destList.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

    ' The flag is mapped last, as in the CAbbr paths, so the group's edit state follows the source
    ' entry.
    destList.EditFlag = CCommon.GetEditFlag(source.EditFlag)

    Return destList
  End Function

End Class

''' <summary>
''' Uses the same defaults-then-reflection pattern as CAbbr.Convert, with the edit flag mapped after
''' the transfer.
''' </summary>
Public Class CProgramKey

  ''' <summary>
  ''' One output entry per input entry in source order, with no filtering.
  ''' </summary>
  Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV613.Device.Address.CProgramKeyCollection

    Dim destList As New DataObjectV613.Device.Address.CProgramKeyCollection

    For Each item As DataObjectV51.Device.Address.CProgramKey In sourceList
      Call destList.Add(Convert(item))
    Next

    Return destList
  End Function

  Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV613.Device.Address.CProgramKey

    Dim target As Object
    Dim destList As New DataObjectV613.Device.Address.CProgramKey
    destList.SetDefault(True)

    target = destList
    Call CTransferByReflection.Transfer(source, target)

    destList.EditFlag = CCommon.GetEditFlag(source.EditFlag)

    Return destList
  End Function

End Class
End Namespace
