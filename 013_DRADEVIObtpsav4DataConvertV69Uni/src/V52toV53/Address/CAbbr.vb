' Converts V52 address entries (CAbbr) into V53 ones, either as new collections or by overwriting
' chosen slots in an existing V53 list. CreateCollection and MoveCollection both use
' IsEnableSendMode to drop entries whose send mode is NotRegistered. They pass each kept entry to
' ConvertItem, which copies fields one by one and maps the edit flag through CCommon.GetEditFlag.
' The two Convert overloads take another path: they set defaults on a new V53 object, fill it
' through CTransferByReflection.Transfer and then map the edit flag, with no send-mode filtering.
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V52toV53.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new V53 collection in source order and leaves out each entry that IsEnableSendMode
    ''' rejects. Every kept entry is a new object, because ConvertItem receives Nothing as its
    ''' destination. An empty source yields an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As V52.Device.Address.CAbbrCollection) As V53.Device.Address.CAbbrCollection
        Dim dest As New V53.Device.Address.CAbbrCollection
        For Each source As V52.Device.Address.CAbbr In sourceList
            ' 宛先登録可に設定可能条件追加
            If IsEnableSendMode(source) Then
                dest.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return dest
    End Function


    ''' <summary>
    ''' Writes edited V52 entries into existing slots of destList instead of appending, and returns
    ''' how many slots were used. Slots are the positions from intStartIndex onward whose EditFlag
    ''' is Appended or Deleted. A source qualifies when its EditFlag is Appended, Modified or
    ''' Deleted and its send mode is not NotRegistered. Sources fill slots in order, and sources
    ''' beyond the slot count are ignored. Example: with five entries, a start of 2, and entries 2
    ''' and 4 marked Appended, the slots are 2 and 4; three qualifying sources fill 2 and 4, the
    ''' third is dropped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As V52.Device.Address.CAbbrCollection, _
                                          ByRef destList As V53.Device.Address.CAbbrCollection, _
                                          intStartIndex As Integer) As Integer
        Dim i As Integer

        '開始インデックス以降のdestにおいて、バックアップ対象外（Add-Deleteチェック済）のインデックスを記録する
        Dim BackupTargetIndexList() As Integer = Nothing
        ' Number of recorded slots; it also stops the filling once every slot is used.
        Dim BackupTargetCount As Integer = 0
        ' Index of the next slot to fill; after the loop it equals the count returned to the
        ' caller.
        Dim iUseIndex As Integer = 0
        With destList
            ' Runs only when intStartIndex is less than Count; otherwise nothing is written
            ' and 0 is returned. For example, with 5 entries a start index of 5 or more returns 0.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case V53.Device.Common.CEnumDefine.EEditFlag.Appended _
                        , V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one element per matching slot, so it holds
                            ' exactly BackupTargetCount indices in ascending order.
                            ReDim Preserve BackupTargetIndexList(BackupTargetCount)
                            BackupTargetIndexList(BackupTargetCount) = i
                            BackupTargetCount += 1
                        Case Else
                    End Select
                Next

                ' With no slot found, nothing is converted and 0 is returned, even if the source
                ' holds edited entries.
                If BackupTargetCount > 0 Then  '書き換え対象データあり
                    For Each source As V52.Device.Address.CAbbr In sourceList
                        ' 宛先登録可に設定可能条件追加
                        Select Case source.EditFlag
                            Case V52.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , V52.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , V52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Once iUseIndex reaches BackupTargetCount, the remaining sources
                                ' are skipped rather than indexing past the end of the array.
                                If IsEnableSendMode(source) AndAlso iUseIndex < BackupTargetCount Then
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and restored after the
                                    ' copy. The position keeps its number while every other field,
                                    ' including EditFlag, comes from the source.
                                    Dim strAbbrNo As String = .Item(BackupTargetIndexList(iUseIndex)).AbbrNo
                                    ConvertItem(source, .Item(BackupTargetIndexList(iUseIndex)))
                                    .Item(BackupTargetIndexList(iUseIndex)).AbbrNo = strAbbrNo
                                    iUseIndex += 1
                                End If
                            Case Else
                        End Select
                    Next

                End If
            End If
        End With

        Return iUseIndex

    End Function
    ''' <summary>
    ''' Returns False only when the V52 send mode is NotRegistered and True for every other value,
    ''' so both CreateCollection and MoveCollection exclude unregistered destinations.
    ''' </summary>
    Private Shared Function IsEnableSendMode(source As V52.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case V52.Device.Common.CEnumDefine.SendModeType.NotRegistered, V52.Device.Common.CEnumDefine.SendModeType.NotRegistered, V52.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Copies a V52 entry field by field into dest, creating a new V53 CAbbr when dest is Nothing;
    ''' the result is both returned and left in dest through ByRef. Nested objects such as
    ''' SendConfiguration, FaxConfiguration and their sub-modes are written into, not created, so
    ''' they must already exist on dest. When an existing dest is passed, any member not assigned
    ''' here keeps its old value.
    ''' </summary>
    Public Shared Function ConvertItem(source As V52.Device.Address.CAbbr, _
                                       ByRef dest As V53.Device.Address.CAbbr) _
                                       As V53.Device.Address.CAbbr
        If dest Is Nothing Then dest = New V53.Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced with a new object rather than copied. Only
            ' ReferPossibleLevel comes from the source; UseReferLicence is forced to "Level" and
            ' ReferGroupNo to "0" for every converted entry.
            .ReferLicence = New CReferLicence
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' Only the four SmimeSetting members listed are copied into the SmimeSetting
                    ' object that dest already holds.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            With .FaxConfiguration
                ' Only the Model of NetworkFaxMode is carried over.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    'Ver.3.5:海外FAX・V.34モードOFFサポートは一旦ADTR優先でeBKMと位置を合わせる
                    'Ver.6.0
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
                            ' The V52 resolution flags are strings, and ChengeBoolean turns them
                            ' into V53 Booleans, so an empty value becomes False.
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

            ' EditFlag is set last, mapped from the V52 enum to the V53 enum by
            ' CCommon.GetEditFlag.
            .EditFlag = V52toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' An empty string gives False, and so does Nothing, since VB compares Nothing as equal to "".
    ''' Any other text goes through CBool, which accepts True/False words or numbers (for example
    ''' "1" gives True and "0" gives False). CBool throws InvalidCastException for text it cannot
    ''' convert, such as "yes".
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Converts every entry with no send-mode filter, unlike CreateCollection, so NotRegistered
    ''' entries are kept; order follows the source.
    ''' </summary>
    Public Shared Function Convert(sourceList As V52.Device.Address.CAbbrCollection) As V53.Device.Address.CAbbrCollection
        Dim dest As New V53.Device.Address.CAbbrCollection
        For Each source As V52.Device.Address.CAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Defaults are applied before CTransferByReflection.Transfer fills the object from source.
    ''' EditFlag is assigned afterwards, so the result always carries the mapped V53 flag whatever
    ''' the transfer wrote.
    ''' </summary>
    Public Shared Function Convert(source As V52.Device.Address.CAbbr) As V53.Device.Address.CAbbr
        Dim dest As New V53.Device.Address.CAbbr
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        dest.EditFlag = V52toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
