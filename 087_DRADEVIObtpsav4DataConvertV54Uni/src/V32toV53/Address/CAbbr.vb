' Converts V32 address abbreviation entries into V53 entries. CreateCollection builds a new V53
' list from every source entry whose send mode passes IsEnableSendMode. MoveCollection instead
' overwrites V53 entries already flagged Modified or Deleted, starting at a given index, with
' edited source entries. Both hand each entry to ConvertItem, which copies the fields one by one
' into a new or existing destination object and sets the edit flag last. All members are Shared
' and keep no state between calls, so they need no particular call order.
Namespace V32toV53.Address
    ''' <summary>
    ''' Addressの最上位階層
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Addressの簡易コレクションを生成してその参照を返します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The result is always a new list, even when sourceList has no entries or none pass
            ' the filter; in those cases the caller gets an empty collection.
            Dim destList As New bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

            ' Source order is kept: converted entries are appended in the same order the source
            ' list enumerates them.
            For Each source As bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is rejected are left out entirely, so the result can be
                ' shorter than sourceList.
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem build a fresh V53 object, so no
                    ' destination entry is shared with another list.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 破壊操作をして結果対象を無視してデータコピーします
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                       ByRef destList As bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                       ByVal intStartIndex As Integer) As Integer

            ' Counts how many recorded destination slots have been overwritten so far. It is also
            ' the return value and the read position into intTargetItems.
            Dim intTargetDestItemCounter As Integer = 0
            ' Number of destination indexes recorded in intTargetItems during the scan.
            Dim intTargetItemCounter As Integer = 0
            ' Holds the destination indexes flagged Modified or Deleted, in ascending order. It
            ' stays Nothing when no slot qualifies, and the second loop is then skipped by the
            ' count check.
            Dim intTargetItems() As Integer = Nothing

            ' The scan runs only when intStartIndex is at most destList.Count - 1. Otherwise
            ' nothing is touched and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                ' Scans from intStartIndex to the end of destList. For example, with five entries,
                ' intStartIndex 2 and flags Modified at 2, none at 3 and Deleted at 4,
                ' intTargetItems becomes {2, 4} and intTargetItemCounter becomes 2.
                For intTargetIndex As Integer = intStartIndex To destList.Count - 1

                    Select Case destList(intTargetIndex).EditFlag
                        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' Grows the array by one element per hit while keeping earlier
                            ' entries, so its length always equals intTargetItemCounter after the
                            ' next line.
                            ReDim Preserve intTargetItems(intTargetItemCounter)
                            intTargetItems(intTargetItemCounter) = intTargetIndex
                            intTargetItemCounter = intTargetItemCounter + 1
                    End Select
                Next
                'If 更新されているリスト番号が存在する場合 Then
                If intTargetItemCounter > 0 Then
                    ' Each qualifying source entry is matched to the next recorded slot in order.
                    ' Source entries are not matched by key or by position.
                    For Each source As bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                        ' Only source entries with an Appended, Modified or Deleted flag are
                        ' candidates; entries with any other flag are skipped without using a
                        ' slot.
                        Select Case source.EditFlag
                            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Source entries passing both the flag filter and the send mode
                                ' filter fill the recorded slots until they are used up. If
                                ' there are fewer, the remaining slots are left unchanged.
                                If IsEnableSendMode(source) Then
                                    ' Stops once every recorded slot is used. With slots {2, 4}
                                    ' and three qualifying sources, the first two fill indexes 2
                                    ' and 4, the third exits the loop, and the method returns 2.
                                    If intTargetDestItemCounter >= intTargetItemCounter Then Exit For
                                    ' Saves the slot's own AbbrNo, because ConvertItem overwrites
                                    ' AbbrNo with the source value.
                                    Dim strAbbrNo As String = destList(intTargetItems(intTargetDestItemCounter)).AbbrNo
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' writes its fields in place instead of creating a new entry.
                                    ' It also replaces the slot's Modified or Deleted flag with
                                    ' the flag mapped from the source.
                                    ConvertItem(source, destList(intTargetItems(intTargetDestItemCounter)))
                                    ' Restores the saved number so the slot keeps its place in the
                                    ' destination numbering. Only the top-level AbbrNo is
                                    ' restored; SendConfiguration.AddressInfo.AbbrNo keeps the
                                    ' value copied from the source.
                                    destList(intTargetItems(intTargetDestItemCounter)).AbbrNo = strAbbrNo
                                    intTargetDestItemCounter = intTargetDestItemCounter + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Returns how many destination slots were overwritten. This is 0 when intStartIndex is
            ' past the end, when no slot is flagged, or when no source entry qualifies.
            Return intTargetDestItemCounter
        End Function

        ''' <summary>
        ''' 変換対象のSendModeかどうかを返します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean
            ' Returns False only when the send mode is NotRegistered; every other send mode value
            ' is accepted for conversion.
            Select Case source.WhatIsMySendMode
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies every mapped field of a V32 entry into a V53 entry and returns it. When dest is
        ''' Nothing, a new object is created and also assigned back through the ByRef parameter.
        ''' Nested sections such as SendConfiguration and FaxConfiguration are written in place on
        ''' the destination's existing objects, so those objects must already exist. ReferLicence is
        ''' the only section replaced with a new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
                                           ByRef dest As bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is rebuilt rather than copied. Any reference settings already on an
                ' existing destination are discarded, and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New bt.psa.v4.DataObjectV53.Device.Address.Parameter.CReferLicence
                ' The V53 licence is always set to level-based reference, and the group number is
                ' fixed to "0" on the next lines regardless of the source.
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
                        ' The V32 send mode value is copied directly. Every per-mode block below
                        ' is filled no matter which mode is selected, so unused modes also carry
                        ' over their source values.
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

                        'ver3.4で追加されている項目をすべて後ろに
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' The group number and the S/MIME settings and data come straight from the
                        ' V32 address info, with no reformatting.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        '↑

                    End With
                End With

                With .FaxConfiguration
                    ' The network fax model is copied as is; the rest of the fax configuration
                    ' follows field by field.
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
                            ' The Ifax capability and resolution flags go through
                            ' CCommon.ChengeBoolean instead of direct assignment, because the V53
                            ' side uses the Is-prefixed properties set here.
                            .IsIfaxCapability = v4.DataConvertV54.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = v4.DataConvertV54.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = v4.DataConvertV54.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = v4.DataConvertV54.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = v4.DataConvertV54.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = v4.DataConvertV54.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' The paper width and compression flags, unlike the capability
                                ' flags above, are assigned directly from the source properties of
                                ' the same name.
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
                ' Sets the edit flag last, mapped from the V32 flag by CCommon.GetEditFlag. In
                ' MoveCollection this replaces the Modified or Deleted flag that caused the slot
                ' to be chosen.
                .EditFlag = bt.psa.v4.DataConvertV54.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object the caller receives through dest, which CreateCollection
            ' adds to its list.
            Return dest
        End Function

    End Class
End Namespace
