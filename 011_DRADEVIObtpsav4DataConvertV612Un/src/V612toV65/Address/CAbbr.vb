' Converts abbreviated address entries from the DataObjectV612 model into the DataObjectV65 model,
' either building new v7 collections or writing v6 entries into existing v7 slots. There are two
' conversion paths. ConvertItem maps fields one by one and forces some reference-licence values,
' and CreateCollection and MoveCollection use it together with the send-mode filter
' IsEnableSendMode. The Convert overloads instead hand each item to CTransferByReflection.Transfer
' and do no send-mode filtering. Every path ends by mapping the v6 edit flag through
' CCommon.GetEditFlag.
Imports v6 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports v7 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V612toV65.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new v7 collection that holds only the source entries whose send mode is not
        ''' NotRegistered, keeping source order. An empty source list gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v6.Device.Address.CAbbrCollection) As v7.Device.Address.CAbbrCollection

            Dim dst As New v7.Device.Address.CAbbrCollection

            ' SendModeによるフィルタリングあり
            For Each item As v6.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(item) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh v7 entry, and its return
                    ' value is the object that gets added.
                    dst.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return dst

        End Function

        ''' <summary>
        ''' Overwrites existing v7 entries in place instead of appending. The first pass collects
        ''' the positions from intStartIndex onward whose v7 EditFlag is Modified or Deleted. The
        ''' second pass writes the edited v6 entries into those positions in order. It returns how
        ''' many slots were written, which is at most the number of flagged slots and is 0 when none
        ''' are flagged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v6.Device.Address.CAbbrCollection, ByRef destList As v7.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intIndices() As Integer = Nothing
            Dim intTargetNumber As Integer = 0
            Dim intUpdateCount As Integer = 0

            '========================================
            '  編集対象数のカウント
            '========================================
            With destList
                ' A start index past the last element skips the scan, so intTargetNumber stays 0
                ' and the method returns 0 without touching destList.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case v7.Device.Common.CEnumDefine.EEditFlag.Modified, v7.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The index array grows by one element per flagged slot. With 5
                                ' entries, intStartIndex 1, and only entries 2 and 4 flagged,
                                ' intIndices ends as {2, 4} and intTargetNumber as 2.
                                ReDim Preserve intIndices(intTargetNumber)
                                intIndices(intTargetNumber) = i
                                intTargetNumber += 1

                            Case Else
                        End Select
                    Next
                End If
            End With

            '========================================
            '  編集対象数が0より多い場合に
            '  データの格納を行う
            '========================================
            If intTargetNumber > 0 Then

                ' Source entries are matched to flagged slots purely by order. In the example, the
                ' first qualifying v6 entry goes to slot 2 and the second to slot 4.
                For Each address As v6.Device.Address.CAbbr In sourceList
                    Select Case address.EditFlag
                        ' The source is tested with the v6 enum and the destination with the v7
                        ' enum, so an Appended source entry can also fill a Modified or Deleted v7
                        ' slot.
                        Case v6.Device.Common.CEnumDefine.EEditFlag.Appended, v6.Device.Common.CEnumDefine.EEditFlag.Modified, v6.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' Once every flagged slot has been filled, any further edited source
                            ' entries are skipped. Entries with a NotRegistered send mode do not
                            ' use up a slot.
                            If IsEnableSendMode(address) AndAlso intUpdateCount < intTargetNumber Then
                                ' ConvertItem overwrites AbbrNo with the source's value, so the
                                ' slot's own number is saved here and put back afterwards. The v7
                                ' entry keeps its position number while taking the v6 content.
                                Dim strAbbrNo As String = destList(intIndices(intUpdateCount)).AbbrNo
                                ConvertItem(address, destList(intIndices(intUpdateCount)))
                                destList(intIndices(intUpdateCount)).AbbrNo = strAbbrNo
                                intUpdateCount += 1
                            End If

                        Case Else

                    End Select
                Next

            End If

            ' The count can be lower than intTargetNumber when fewer edited, sendable source
            ' entries exist than flagged slots. The remaining slots are left unchanged.
            Return intUpdateCount

        End Function

        ''' <summary>
        ''' Returns False only for the NotRegistered send mode and True for every other value. Both
        ''' CreateCollection and MoveCollection use this to drop such entries.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode

                Case v6.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v6.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v6.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else

                    Return True

            End Select

        End Function

        ''' <summary>
        ''' Copies the v6 entry onto dest field by field and returns it. When dest is Nothing, a new
        ''' v7 entry is created first and also assigned back through the ByRef parameter. An
        ''' existing dest is updated in place, and nested objects such as SendConfiguration and
        ''' FaxConfiguration are assumed to already exist on it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v6.Device.Address.CAbbr, ByRef dest As v7.Device.Address.CAbbr) As v7.Device.Address.CAbbr

            If dest Is Nothing Then dest = New v7.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced with a new object rather than copied. UseReferLicence
                ' is always "Level" and ReferGroupNo is always "0", and only ReferPossibleLevel
                ' comes from the source. CGroupAbbr.Convert, by contrast, copies all three values.
                .ReferLicence = New v7.Device.Address.Parameter.CReferLicence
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

                        ' These AbbrNo and GroupAbbrNo values belong to the address info inside
                        ' SendConfiguration and are separate from the entry-level AbbrNo set at
                        ' the top of the With block.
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
                                ' The v6 resolution flags are strings and the v7 ones are
                                ' Booleans, so each one goes through ChengeBoolean. The paper and
                                ' compression flags are assigned directly.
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
                ' The edit flag is mapped last. When MoveCollection calls this method, the v7
                ' slot's flag is therefore replaced by the converted v6 flag.
                .EditFlag = UnityToUnity.V612toV65.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False, because Nothing compares equal to "" in Visual
        ''' Basic. Otherwise CBool applies: "True" and "False" are accepted in any case, numeric
        ''' text gives True unless it is zero, and other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Converts every entry through the reflection-based overload, with no send-mode filtering.
        ''' The result always has the same count and order as the source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v6.Device.Address.CAbbrCollection) As v7.Device.Address.CAbbrCollection
            Dim listDst As New v7.Device.Address.CAbbrCollection

            Dim itemSrc As v6.Device.Address.CAbbr

            For Each itemSrc In sourceList
                listDst.Add(Convert(itemSrc))
            Next

            Return listDst
        End Function

        ''' <summary>
        ''' SetDefault runs before Transfer so the new entry is initialised before source values are
        ''' applied. EditFlag is assigned after Transfer so the converted flag is the one that
        ''' remains.
        ''' </summary>
        Public Shared Function Convert(ByVal source As v6.Device.Address.CAbbr) As v7.Device.Address.CAbbr

            Dim dst As New v7.Device.Address.CAbbr

            dst.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dst))

            dst.EditFlag = UnityToUnity.V612toV65.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dst
        End Function


    End Class

End Namespace
