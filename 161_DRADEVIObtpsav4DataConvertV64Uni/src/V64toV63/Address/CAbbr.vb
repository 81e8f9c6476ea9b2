' Converts V64 abbreviated-address entries into the V63 shape. CreateCollection and MoveCollection
' copy fields explicitly through ConvertItem and skip any entry whose send mode is NotRegistered.
' CreateCollection builds new V63 items. MoveCollection overwrites existing V63 items flagged
' Appended or Modified, matching them with source entries by position. The two Convert overloads
' take a separate route: they start from defaults and copy members by reflection, with no
' send-mode filter. Every path maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.Common
Namespace V64toV63.Address
	Public Class CAbbr

        ''' <summary>
        ''' Only entries with a registered send mode are converted, each into a new V63 object. The
        ''' result can therefore be shorter than the source, and its positions need not line up with
        ''' source positions.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection
            Dim destList As DataObjectV63.Device.Address.CAbbrCollection = New DataObjectV63.Device.Address.CAbbrCollection

            Dim item As DataObjectV64.Device.Address.CAbbr
            For Each item In sourceList
                If IsEnableSendMode(item) Then
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return destList
        End Function


        ' ソートして、登録がされていたサブアドレス情報に対するインデックスを格納した配列を戻す
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection, _
                                             ByRef destList As DataObjectV63.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer _
                                              ) As Integer
            ' Returns how many dest items were overwritten. aryDestOrignalAbbrList holds the dest
            ' indexes eligible for overwrite, and intTotalAbbrCount is its length.
            Dim intIndex As Integer
            Dim intTotalAbbrCount As Integer
            Dim aryDestOrignalAbbrList As Integer() = Nothing
            intTotalAbbrCount = 0
            Dim intAbbrCount As Integer = 0

            With destList
                ' マージ先のデータの調査
                If intStartIndex <= destList.Count - 1 Then
                    ' Collects, in ascending order, the indexes of Appended or Modified dest items
                    ' from intStartIndex onward. If intStartIndex is past the end, nothing is
                    ' collected and 0 is returned.
                    For intCount As Integer = intStartIndex To destList.Count - 1
                        Select Case destList(intCount).EditFlag
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve aryDestOrignalAbbrList(intTotalAbbrCount)
                                aryDestOrignalAbbrList(intTotalAbbrCount) = intCount
                                intTotalAbbrCount += 1
                            Case Else
                        End Select

                    Next intCount

                    ' マージ元となる登録データに対するソート
                    If intTotalAbbrCount > 0 Then
                        ' Example: slots [0, 2, 3] and source items [Deleted with an FTP mode,
                        ' Appended but NotRegistered, Modified with a fax mode]. The first goes to
                        ' dest 0, the second is skipped, and the third goes to dest 2, so 2 is
                        ' returned. Deleted source items count here too.
                        For Each sourceListItem As DataObjectV64.Device.Address.CAbbr In sourceList
                            With sourceListItem
                                Select Case .EditFlag
                                    Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                                        ' Each qualifying source item takes the next slot index in
                                        ' order, until the slots found run out.
                                        If IsEnableSendMode(sourceListItem) = True _
                                        Then
                                            ' The slot check runs only for items that would be
                                            ' written, so skipped items never end the loop early.
                                            ' Once every slot is filled, the remaining source
                                            ' items are ignored.
                                            If intAbbrCount >= intTotalAbbrCount Then Exit For
                                            ' 指定された位置にデータを入れていく
                                            ConvertItem(sourceListItem, destList(aryDestOrignalAbbrList(intAbbrCount)))
                                            intAbbrCount += 1
                                        End If

                                End Select
                            End With
                        Next
                    End If
                End If
            End With
            Return intAbbrCount
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered. Every other mode counts
        ''' as enabled.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV64.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Writes source fields into dest, creating dest when it is Nothing. Because dest is ByRef,
        ''' the caller's variable then receives the new object. Nested parts such as
        ''' SendConfiguration and FaxConfiguration are written member by member into dest's existing
        ''' sub-objects, so anything not listed keeps its prior value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.Address.CAbbr, _
                                              ByRef dest As DataObjectV63.Device.Address.CAbbr _
                                             ) As DataObjectV63.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV63.Device.Address.CAbbr()
            Else
                ' Nothingを代入しない
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always rebuilt as level-based with group "0". Only the permitted
                ' level comes from the source; any source group setting is dropped.
                .ReferLicence = New DataObjectV63.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The address data for every transport mode is copied, whatever SendMode is
                ' selected, so inactive modes carry their values across too.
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
                        ' S/MIME certificate data is assigned as the same value from the source.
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

                                ' The source holds these resolution capabilities as strings;
                                ' ChengeBoolean turns them into the V63 booleans, treating an
                                ' empty value as False.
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

                ' Set after all other fields, so the mapped V63 flag is what dest ends with.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string, or Nothing (which VB's string equality treats as ""), gives False.
        ''' Anything else goes through CBool, which accepts "True" or "False" in any case, or a
        ''' numeric string where "0" is False and any other number is True. Any other text throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this keeps every source entry, including NotRegistered ones,
        ''' and converts each through the reflection-based overload.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection
            Dim destList As DataObjectV63.Device.Address.CAbbrCollection = New DataObjectV63.Device.Address.CAbbrCollection

            Dim item As DataObjectV64.Device.Address.CAbbr
            For Each item In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Builds a new V63 item from defaults and copies matching members by reflection instead of
        ''' ConvertItem's explicit mapping. None of ConvertItem's fixed ReferLicence values or
        ''' string-to-boolean conversions are applied here.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV64.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr

            Dim dest As New DataObjectV63.Device.Address.CAbbr()
            ' Defaults go in first, so members the reflection transfer does not reach keep their
            ' default values. The edit flag is assigned after the transfer so that it ends up as
            ' the mapped V63 value.
            dest.SetDefault(True)

            '-------------------------------------------------------
            'リフレクションによる転送を行う (Listも転送可能)
            CTransferByReflection.Transfer(source, CObj(dest))
            '-------------------------------------------------------

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
End Namespace
