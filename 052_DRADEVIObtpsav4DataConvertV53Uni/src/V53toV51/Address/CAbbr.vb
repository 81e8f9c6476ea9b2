' Converts personal address book entries (Abbr) from V53 data objects to V51 ones.
' CreateCollection and MoveCollection both skip entries that IsEnableSendMode rejects, and both
' hand each kept entry to ConvertItem. ConvertItem copies fields one by one into the nested V51
' parts and maps the edit flag through the imported GetEditFlag. MoveCollection overwrites chosen
' positions of an existing V51 list while keeping each position's AbbrNo. The Convert overloads
' form a separate path: they do not filter by send mode and fill each entry through
' CTransferByReflection.Transfer instead of ConvertItem.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV51.Common.CCommon

Namespace V53toV51.Address
    Public Class CAbbr

        ''' <summary>
        ''' Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
        ''' sourceList and its positions need not line up with it. Example: five source entries, two
        ''' of which have send mode None, give a three-entry list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection

            Dim dest As New DataObjectV51.Device.Address.CAbbrCollection
            Dim sourceElement As DataObjectV53.Device.Address.CAbbr
            Dim destElement As DataObjectV51.Device.Address.CAbbr

            For Each sourceElement In sourceList
                If IsEnableSendMode(sourceElement) = True Then
                    ' destElement is reset before each call because ConvertItem takes it ByRef and
                    ' sets it to the object it creates. Without the reset, each later entry would
                    ' be written into the object already added, and that same object would be
                    ' added again.
                    destElement = Nothing
                    dest.Add(ConvertItem(sourceElement, destElement))
                End If
            Next
            Return dest

        End Function

        ' Abbr配列を送信モードに応じて、インデックスを空けて格納する
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Returns the number of destination entries overwritten, held in cnt. The first pass
            ' records destination positions from intStartIndex on that are flagged Modified or
            ' Deleted. The second pass converts qualifying source entries into those positions in
            ' order.
            Dim i As Integer
            Dim cnt As Integer = 0
            Dim arrIndexLimit As Integer = 0
            Dim arrIndex() As Integer = Nothing
            Dim moveAbbrE As DataObjectV53.Device.Address.CAbbr

            With destList
                ' Nothing is changed and 0 is returned unless intStartIndex is at most the last
                ' index of destList. An empty destList also returns 0.
                If intStartIndex < destList.Count Then
                    For i = intStartIndex To destList.Count - 1

                        ' Only Modified and Deleted V51 entries are targets; entries with other
                        ' flags keep their contents. Example: flags Registered, Deleted, Modified
                        ' and Registered with intStartIndex 0 record positions 1 and 2.
                        Select Case destList(i).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ReDim Preserve arrIndex(arrIndexLimit)
                                arrIndex(arrIndexLimit) = i
                                arrIndexLimit = arrIndexLimit + 1

                        End Select
                    Next

                    If arrIndexLimit > 0 Then
                        For Each moveAbbrE In sourceList
                            Select Case moveAbbrE.EditFlag
                                ' A source entry must be Registered, Modified or Appended and also
                                ' pass IsEnableSendMode, and a rejected entry uses no position.
                                ' Continuing the example, if the first such source entry has send
                                ' mode None, the next two fill positions 1 and 2 and cnt ends at
                                ' 2.
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If IsEnableSendMode(moveAbbrE) = True Then
                                        If cnt >= arrIndexLimit Then Exit For
                                        ' ConvertItem writes source.AbbrNo into the entry, so the
                                        ' slot's own number is saved here and written back
                                        ' afterwards. Each destination position therefore keeps
                                        ' its AbbrNo.
                                        Dim strAbbrNo As String = destList.Item(arrIndex(cnt)).AbbrNo
                                        ConvertItem(moveAbbrE, destList.Item(arrIndex(cnt)))
                                        destList.Item(arrIndex(cnt)).AbbrNo = strAbbrNo
                                        cnt += 1
                                    End If

                            End Select
                        Next
                    End If
                End If
            End With
            ' This is 0 when intStartIndex is out of range or no position qualified. It is less
            ' than arrIndexLimit when the source has too few qualifying entries.
            Return cnt

        End Function

        ''' <summary>
        ''' Abbrの送信モードを判定し、変換の可否を返す
        ''' </summary>
        ''' <param name="source">Abbrをセットする。</param>
        ''' <returns>変換しない場合False</returns>
        ''' <history>
        ''' 2009.06.02 Create
        ''' 2012.03.08 拡張送信削除対応
        ''' </history>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

            ' The mode comes from the entry's own WhatIsMySendMode, and any result other than
            ' NotRegistered or None counts as sendable.
            Dim enumSendMode As DataObjectV53.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case enumSendMode
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                , DataObjectV53.Device.Common.CEnumDefine.SendModeType.None _
                , DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 個別アドレス帳情報を変換(1つ)
        ''' </summary>
        ''' <param name="source">個別アドレス帳(53)</param>
        ''' <param name="dest">個別アドレス帳(51)</param>
        ''' <returns>個別アドレス帳(51)</returns>
        ''' <history>
        ''' </history>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV51.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr

#Region "Valueの使用されるタグ以外の値の設定"
            ' dest is ByRef, so a new object made here also reaches the caller's variable. Only
            ' dest itself may be Nothing: nested parts such as SendConfiguration, FaxConfiguration
            ' and SmimeSetting are written into as they stand in dest. The nested parts of source
            ' are read without checks.
            If dest Is Nothing Then dest = New DataObjectV51.Device.Address.CAbbr
            With dest
                ' CAbbr
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' CReferLicence
                .ReferLicence = New DataObjectV51.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"    ' 0なのか空なのか⇒PrScan上で編集されないので常に「0」をセット

                ' CSendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' CNotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' CEmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' CEmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' CAddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' CEmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' CFtpServerMode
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

                        ' CSmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' CBoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' CFaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' CIfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' CSipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' CIPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' CWebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' Others
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' CFaxConfiguration
                With .FaxConfiguration
                    ' CNetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' CFaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' CCommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' CInOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' CFaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' CTimer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ' CTimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' Ifaxモード
                    With .IfaxMode

                        ' Ifaxの機能
                        With .Capability

                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            ' 解像度
                            With .ResolutionCapability
                                ' The source resolution values are passed through ChengeBoolean to
                                ' become Booleans. The paper and compression flags below are
                                ' copied directly, without conversion.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' 原稿サイズ
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With

                            ' 圧縮モード
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                            End With

                        End With
                    End With
                End With
#End Region

                ' The edit flag is mapped rather than assigned because V53 and V51 declare
                ' separate EEditFlag types.
                .EditFlag = GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' An empty string gives False. Otherwise CBool parses the text: "True" gives True, "False"
        ''' gives False, a numeric string such as "0" gives False and "1" gives True, and text that
        ''' is neither throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then Return False
            Return CBool(strParam)

        End Function

#Region "Convert Method"

        ''' <summary>
        ''' Unlike CreateCollection, this converts every entry, including those IsEnableSendMode
        ''' would reject, so the output has the same length and order as sourceList.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) _
                As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection

            Dim dest As New DataObjectV51.Device.Address.CAbbrCollection
            Dim element As DataObjectV53.Device.Address.CAbbr

            For Each element In sourceList
                dest.Add(Convert(element))
            Next
            Return dest

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) _
                As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr

            ' The new entry gets its defaults from SetDefault(True) before the reflection
            ' transfer. EditFlag is set after the transfer, so the mapped V51 flag is the value
            ' that stays, whatever the transfer wrote there.
            Dim dest As New DataObjectV51.Device.Address.CAbbr

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
