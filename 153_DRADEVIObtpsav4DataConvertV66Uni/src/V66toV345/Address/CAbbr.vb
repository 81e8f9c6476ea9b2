' Converts V66 address book entries into V345 ones, either as new objects or by overwriting
' entries already in a V345 list. CreateCollection and MoveCollection both filter entries through
' IsEnableSendMode and pass each accepted entry to ConvertItem. ConvertItem copies fields one by
' one and applies a few fixed V345 values. MoveCollection differs in that it hands ConvertItem
' existing V345 slots, which ConvertItem then fills in place instead of creating new objects. The
' two Convert overloads take a separate path: they convert every entry, unfiltered, through
' SetDefault and CTransferByReflection.Transfer, and every path ends by mapping EditFlag through
' CCommon.GetEditFlag.
Namespace V66toV345.Address

    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V345 list that holds, in source order, only the entries whose send mode
        ''' passes IsEnableSendMode. Rejected entries are dropped, so the result can be shorter than
        ''' the source, and an empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection

            Dim aCollection As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection

            For Each aAbbr As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(aAbbr) = True Then
                    ' Passing Nothing makes ConvertItem create a new V345 object for each entry,
                    ' so the returned list shares no entry objects with any existing V345 list.
                    aCollection.Add(ConvertItem(aAbbr, Nothing))
                End If
            Next
            Return aCollection
        End Function

        ''' <summary>
        ''' Overwrites existing V345 entries with converted V66 entries and returns how many it
        ''' wrote. Target slots are the V345 items from intStartIndex onward whose flag is Modified
        ''' or Registered. Source items qualify when their flag is Registered, Appended or Deleted
        ''' and their send mode passes IsEnableSendMode. The n-th qualifying source item goes into
        ''' the n-th slot, and surplus items on either side are left untouched. destList itself is
        ''' never replaced, only the contents of its items.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer

            Dim i As Integer, k As Integer = 0
            Dim l() As Integer = Nothing
            Dim intCount As Integer = 0

            With destList
                ' When intStartIndex is past the last item, which includes any index on an empty
                ' list, nothing is scanned and the method returns 0.
                If intStartIndex <= .Count - 1 Then

                    For i = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified,
                                    DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' l collects the indices of usable slots in ascending order and
                                ' grows by one per match. For example, if items 2, 3 and 4 are
                                ' flagged Modified, Deleted and Registered and intStartIndex is 2,
                                ' then l becomes {2, 4} and intCount becomes 2.
                                ReDim Preserve l(intCount)
                                l(intCount) = i
                                intCount += 1
                        End Select
                    Next

                    ' With no usable slot the source list is never read and 0 is returned.
                    If intCount > 0 Then
                        ' Only source entries flagged Unknown, Add or Delete are moved. Once
                        ' every slot is filled, the remaining items are not moved.
                        For Each aAbbr As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
                            Select Case aAbbr.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered,
                                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended,
                                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' The send-mode check comes before the slot check, so a
                                    ' rejected entry neither uses up a slot nor ends the loop.
                                    If IsEnableSendMode(aAbbr) = True Then
                                        ' Continuing the example, a third qualifying source item
                                        ' finds k = 2 = intCount and ends the loop, so the method
                                        ' returns 2. k also ends below intCount when the source
                                        ' runs out of qualifying items first.
                                        If k >= intCount Then Exit For
                                        ' The slot object is not Nothing, so ConvertItem writes
                                        ' into it rather than creating a new one. This also
                                        ' replaces its EditFlag with the mapped source flag, and
                                        ' the returned reference is not needed.
                                        ConvertItem(aAbbr, .Item(l(k))) '2012/02/23 bugfix No.20709 5.3 向き変更
                                        k += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return k
        End Function

        ''' <summary>
        ''' Decides whether an entry can be registered in V345. The send modes NotRegistered,
        ''' IpAddressFax and None give False, and every other value from WhatIsMySendMode gives
        ''' True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode()
                Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                        DataObjectV66.Device.Common.CEnumDefine.SendModeType.IpAddressFax,
                        DataObjectV66.Device.Common.CEnumDefine.SendModeType.None
                    '登録不可
                    Return False
                Case Else
                    '登録可
                    Return True
            End Select
        End Function

        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     汎用アドレス帳をV345へ変換します
        ''' </summary>
        ''' <param name="source">V345へ変換する汎用アドレス帳</param>
        ''' <returns>V345の汎用アドレス帳オブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            'V345用のオブジェクトインスタンスを作成します
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr

            ' ConvertItem creates only dest itself and a new ReferLicence. SendConfiguration,
            ' FaxConfiguration and every object nested under them are written through With blocks
            ' without being created, so they must already exist on dest, whether dest was passed
            ' in or just constructed. The matching nested objects on the source must exist as
            ' well.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' 2014/09/01　追加
                '■Level
                .ReferLicence = New DataObjectV345.Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced by a new object even when dest was passed in, and it is
                ' always set to level mode with group "0". Only ReferPossibleLevel comes from the
                ' source, whatever the source's UseReferLicence and ReferGroupNo hold.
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
                        ' SendMode is copied as is, and the fields of every mode below are copied
                        ' whichever mode is selected.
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

                ' 修正：2016/06/22
                With .FaxConfiguration
                    ' Fax settings are copied field by field. The only values changed on the way
                    ' are CommLine for Line3 and Line4 and the five resolution flags.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' Line is copied first, so for these two values only the V345 CommLine
                            ' is forced to "None". The source Line must be non-Nothing,
                            ' because calling Equals on Nothing throws.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                            OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If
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
                                ' The V66 resolution values are strings and become Booleans
                                ' through ChengeBoolean, so an empty or Nothing value reads as
                                ' False.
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

                ' EditFlag is set last, from the V66 flag via CCommon.GetEditFlag. When called
                ' from MoveCollection, this replaces the Modified or Registered flag that made the
                ' slot eligible.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The object dest now refers to is the one returned, so a caller can use either the
            ' ByRef argument or the return value.
            Return dest
        End Function

        ''' <summary>
        ''' Maps a string to a Boolean. VB string comparison treats Nothing as equal to "", so both
        ''' Nothing and an empty string give False. Any other text goes to CBool, which accepts
        ''' "True", "False" and numeric strings (non-zero is True) and throws InvalidCastException
        ''' for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     汎用アドレス帳一覧をV345へ変換します
        ''' </summary>
        ''' <param name="sourceList">V345へ変換する汎用アドレス帳一覧</param>
        ''' <returns>V345の汎用アドレス帳一覧オブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            'V345用のオブジェクトインスタンスを作成します
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            'すべてのアドレス帳をV345へ変換します
            For Each address0 As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
                ' Unlike CreateCollection, this converts every entry with no send-mode filter, and
                ' it uses the Convert overload below rather than ConvertItem.
                destList.Add(Convert(address0))
            Next
            'V345のアドレス帳一覧を返します
            Return destList
        End Function

        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     汎用アドレス帳をV345へ変換します
        ''' </summary>
        ''' <param name="source">V345へ変換する汎用アドレス帳</param>
        ''' <returns>V345の汎用アドレス帳オブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            'V345用のオブジェクトインスタンスを作成します
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            ' SetDefault runs before the transfer, so the transfer works on an already defaulted
            ' object.
            dest.SetDefault(True)
            'プロパティを転送
            CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is assigned after the transfer, so the result carries the mapped V345 flag
            ' whatever the transfer wrote to that property.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
