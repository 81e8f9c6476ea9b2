' Converts V32 address-book abbreviation entries into the V612 model, either as a new collection
' or by overwriting pending entries of an existing one. CreateCollection and MoveCollection both
' filter sources through IsEnableSendMode and pass each remaining entry to ConvertItem, which
' copies every mapped field from the V32 entry onto a V612 entry. CreateCollection builds new
' entries. MoveCollection reuses destination entries already flagged Appended or Modified and
' reports how many it filled. ConvertItem can also be called on its own, with or without an
' existing destination object.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common


Namespace V32toV612.Address
    ''' <summary>
    ''' Convert Class Abbr
    ''' </summary>
    Public Class CAbbr
#Region "Public Method"

        ''' <summary>
        ''' Create AbbrCollection from CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">Source : CAbbrCollection</param>
        ''' <returns>New CAbbrCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V32Address.CAbbrCollection) As Device.Address.CAbbrCollection
            ' Entries come out in source order, and sources rejected by IsEnableSendMode leave no
            ' gap; an empty source list yields an empty collection.
            Dim result As New Device.Address.CAbbrCollection

            For Each source As V32Address.CAbbr In sourceList
                'Not convert if SendMode not convert.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new V612 entry for each source,
                    ' so no two results share an object.
                    result.Add(ConvertItem(source, Nothing))
                End If

            Next

            Return result
        End Function

        ''' <summary>
        ''' Move CAbbrCollection to new Version CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">Source : CAbbrCollection.</param>
        ''' <param name="destList">Dest : CAbbrCollection.</param>
        ''' <param name="intStartIndex">StartIndex.</param>
        ''' <returns>Converted Item Count.</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V32Address.CAbbrCollection, _
                                              ByRef destList As Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            ' Holds the destination indexes that may be overwritten, in ascending order; it stays
            ' Nothing when no slot qualifies, which the intCnt check below guards against.
            Dim intArr() As Integer = Nothing
            Dim intCnt As Integer = 0
            Dim intCntConverted As Integer = 0
            ' Nothing is done and 0 is returned unless intStartIndex is at most Count - 1. For
            ' example, with Count 5, a start of 3 scans slots 3 and 4, while a start of 4 scans
            ' slot 4 only.
            If intStartIndex <= destList.Count - 1 Then
                For intIndex = intStartIndex To destList.Count - 1
                    ' First pass: only destination slots whose EditFlag is Appended or Modified
                    ' are collected; slots with any other flag are never touched.
                    Select Case (destList.Item(intIndex)).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            '登録対象の場合退避
                            ReDim Preserve intArr(intCnt)
                            ' ReDim Preserve grows the array by one element per match, so earlier
                            ' indexes survive and intArr(intCnt) is the newest slot.
                            intArr(intCnt) = intIndex
                            intCnt = intCnt + 1
                    End Select
                Next

                ' Without any collected slot the source list is not read at all and 0 is returned.
                If intCnt > 0 Then
                    ' Second pass: eligible sources are taken in order and paired with the
                    ' collected slots in order. Example: a 5-entry destination with slots 3 and 4
                    ' Appended and a start of 0, and eligible sources A, B, C; A overwrites slot
                    ' 3, B overwrites slot 4, C is dropped, and 2 is returned.
                    For Each objSource As V32Address.CAbbr In sourceList
                        Select Case objSource.EditFlag
                            ' Source entries flagged anything other than Registered, Appended or
                            ' Modified are skipped and do not use up a slot.
                            Case V32Common.CEnumDefine.EEditFlag.Registered, V32Common.CEnumDefine.EEditFlag.Appended, V32Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(objSource) Then
                                    ' Eligible source items beyond the collected slots are
                                    ' not converted.
                                    If intCntConverted >= intCnt Then Exit For
                                    ' The existing destination object is overwritten in place, so
                                    ' any of its fields that ConvertItem does not map keep their
                                    ' previous values.
                                    ConvertItem(objSource, destList.Item(intArr(intCntConverted)))
                                    intCntConverted = intCntConverted + 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' The count tells callers how many destination slots now carry converted data; it can
            ' be smaller than both the number of eligible sources and the number of collected
            ' slots.
            Return intCntConverted
        End Function

        ''' <summary>
        ''' チェック対象のアドレス帳データの機能が変換対象か調べます。
        ''' </summary>
        ''' <param name="source">チェック対象</param>
        ''' <returns>
        ''' 戻り値 : True 変換対象一覧に含まれている。
        '''          False 変換対象一覧に含まれていない。
        ''' </returns>
        Private Shared Function IsEnableSendMode(ByVal source As V32Address.CAbbr) As Boolean
            ' The decision rests solely on the send mode the source entry reports.
            Dim mode As V32Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case mode
                ' Fax and NotRegistered entries are excluded from conversion; every other mode
                ' falls to Case Else and is accepted.
                Case V32Common.CEnumDefine.SendModeType.Fax, V32Common.CEnumDefine.SendModeType.NotRegistered, V32Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Convert Item Abbr
        ''' </summary>
        ''' <param name="source">Source : CAbbr</param>
        ''' <param name="dest">Dest : Device.Address.CAbbr</param>
        ''' <returns>Device.Address.CAbbr</returns>
        Public Shared Function ConvertItem(ByVal source As V32Address.CAbbr, _
                                           ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr

            ' When dest is Nothing a new V612 entry is created, and because dest is ByRef the
            ' caller's variable receives it too; otherwise the given entry is filled in place.
            If dest Is Nothing Then
                dest = New Device.Address.CAbbr()
            End If


            ' The nested With blocks write into sub-objects already present on dest, such as
            ' SendConfiguration, FaxConfiguration and their children, so those must exist on the
            ' destination instance; only ReferLicence is replaced outright.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is rebuilt on every call. The usage mode is fixed to the text Level
                ' and the group number to "0", and only the referable level comes from the source.
                .ReferLicence = New Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Settings for every transport type are copied whatever SendMode the entry uses,
                ' so inactive modes carry their V32 values across as well.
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
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FtpServerMode
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' Credentials are copied as plain values with no transformation.
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                        End With

                        'SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With

                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDavMode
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

                        'SmimeSetting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData and the SmimeSetting certificate fields are assigned directly
                        ' from the source, with no size or content checks.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' Fax settings are copied field by field from the matching V32 sub-objects, again
                ' into sub-objects that dest already holds.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        'CommLine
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

                        'V2以降未使用
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            'TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'IfaxCapability
                    With .IfaxMode
                        'Capability
                        With .Capability
                            ' The V32 iFax capability and resolution values go through
                            ' Common.CCommon.ChengeBoolean to fill the V612 Is-prefixed
                            ' properties, while paper width and compression flags are copied
                            ' unchanged.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            'ResolutionCapability
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The V32 edit flag is passed through Common.CCommon.GetEditFlag to obtain the
                ' V612 edit flag, which MoveCollection later inspects on destination entries.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With


            ' The returned object is the one dest now refers to, so callers may use either the
            ' return value or the ByRef argument.
            Return dest
        End Function

#End Region


    End Class


End Namespace
