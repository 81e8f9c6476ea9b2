' Converts version 3 address book entries into version 5.3 entries and drops entries whose send
' mode is rejected. CreateCollection filters every source entry through IsEnableSendMode and
' converts the rest into a new list. MoveCollection applies the same filter while writing
' converted entries over chosen rows of an existing list. ConvertItem copies the send,
' notification, fax and internet fax settings field by field and fills in a level-based refer
' licence. Edit flag and boolean translation comes from CCommon.
Imports AV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports AV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Imports CV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports CV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common

Namespace V30toV53.Address
Public Class CAbbr

    ''' <summary>
    ''' Entries rejected by IsEnableSendMode are left out, so the result may be shorter than the
    ''' source; for example, three entries where one has send mode None give two.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As AV30.CAbbrCollection) As AV53.CAbbrCollection
        Dim destList As New AV53.CAbbrCollection()
        For Each item As AV30.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                destList.Add(CAbbr.ConvertItem(item, Nothing))
            End If
        Next item
        Return destList
    End Function


    Public Shared Function MoveCollection(ByVal sourceList As AV30.CAbbrCollection, ByRef destList As AV53.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intEditIndex lists the reusable destination indexes and intTargetCount is its length;
        ' intItemIndex is the number of rows written, which is also returned.
        Dim intEditIndex As Integer() = Nothing
        Dim intTargetCount As Integer = 0
        Dim intItemIndex As Integer = 0
        ' When intStartIndex is past the last index of destList, nothing is touched and 0 is
        ' returned.
        If intStartIndex < destList.Count Then
            For intCount As Integer = intStartIndex To destList.Count - 1
                ' Only rows flagged Appended or Modified, from the start index on, become targets.
                ' For example, start 0 with flags Modified, Deleted and Appended gives rows 0 and
                ' 2.
                Select Case destList(intCount).EditFlag
                Case CV53.CEnumDefine.EEditFlag.Appended,
                      CV53.CEnumDefine.EEditFlag.Modified
                    ReDim Preserve intEditIndex(intTargetCount)
                    intEditIndex(intTargetCount) = intCount
                    intTargetCount += 1
                End Select
            Next intCount
            If intTargetCount > 0 Then
                For Each item As AV30.CAbbr In sourceList
                    ' Source entries flagged Registered or Deleted qualify, and any other flag is
                    ' skipped.
                    Select Case item.EditFlag
                    Case CV30.CEnumDefine.EEditFlag.Registered,
                         CV30.CEnumDefine.EEditFlag.Registered,
                         CV30.CEnumDefine.EEditFlag.Deleted
                        ' An entry with a rejected send mode is skipped before the capacity check,
                        ' so it neither consumes a target nor stops the loop.
                        If IsEnableSendMode(item) Then
                            ' Once all targets are filled, the remaining source entries are
                            ' ignored.
                            If intItemIndex >= intTargetCount Then Exit For
                            ' The row already holds an object, so ConvertItem fills that same
                            ' object in place.
                            ConvertItem(item, destList(intEditIndex(intItemIndex)))
                            intItemIndex += 1
                        End If
                    End Select
                Next item
            End If
        End If
        ' Returns how many rows were overwritten: 0 when the start index is out of range or when
        ' no target or source qualified.
        Return intItemIndex
    End Function

    ''' <summary>
    '''   <para>Check SendMode</para>
    ''' </summary>
    ''' <param name="source">Data of v3</param>
    ''' <returns>True if the send mode can be converted, otherwise False
    ''' </returns>
    Private Shared Function IsEnableSendMode(ByVal source As AV30.CAbbr) As Boolean
        Dim ret As Boolean = False

        ' The mode comes from the entry's WhatIsMySendMode. Send modes None and NotRegistered
        ' return False; Email and every other mode, through Case Else, return True, so only those
        ' two modes are rejected.
        Select Case source.WhatIsMySendMode()
        Case CV30.CEnumDefine.SendModeType.None,
             CV30.CEnumDefine.SendModeType.None,
             CV30.CEnumDefine.SendModeType.NotRegistered
            ret = False
        Case CV30.CEnumDefine.SendModeType.Email,
             CV30.CEnumDefine.SendModeType.None,
             CV30.CEnumDefine.SendModeType.None,
             CV30.CEnumDefine.SendModeType.None,
             CV30.CEnumDefine.SendModeType.None
            ret = True
        Case Else
            ret = True
        End Select

        Return ret
    End Function

    ''' <summary>
    '''    <para>Convert Serialzable Class</para>
    ''' </summary>
    ''' <param name="source">Original instance of CAbbr</param>
    ''' <param name="dest">Target instance of CAbbr</param>
    ''' <returns>If about this information, null set.</returns>
    ''' <remarks></remarks>
     Public Shared Function ConvertItem(ByVal source As AV30.CAbbr,
                                       ByRef dest As AV53.CAbbr) As AV53.CAbbr
        ' A supplied target is filled in place; otherwise a new one is created, and because dest
        ' is ByRef the caller's variable also receives it. source must not be Nothing, since its
        ' fields are read without a check.
        If (dest Is Nothing) Then dest = New AV53.CAbbr()

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The refer licence is always replaced by a new object set to level mode with group
            ' "0"; only the possible level comes from the source.
            .ReferLicence = New CReferLicence With {.UseReferLicence = "Level", .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel, .ReferGroupNo = "0"}
            ' SendConfiguration and its nested blocks are written into directly, so they must
            ' already exist on the target. The FTP, SMB, box, fax, internet fax, SIP fax and IP
            ' fax settings are all copied whether or not the send mode uses them.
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
                    ' The address info's AbbrNo and GroupAbbrNo are copied separately from the
                    ' entry's own AbbrNo set above.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    With .WebDavMode
                    End With
                End With
            End With


            ' The fax configuration is copied field by field, including the line, timer, TxSUB and
            ' TxPWD values.
            With .FaxConfiguration
                ' Only Model is taken from NetworkFaxMode.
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

                        ' The internet fax capability and resolution values pass through
                        ' CCommon.ChengeBoolean to fill the target's boolean fields. The paper
                        ' width and compression flags are copied without conversion.
                        .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
            ' The edit flag is converted last through CCommon.GetEditFlag, because the version 3
            ' and version 5.3 enum types differ.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
     End Function
  End Class
End Namespace
