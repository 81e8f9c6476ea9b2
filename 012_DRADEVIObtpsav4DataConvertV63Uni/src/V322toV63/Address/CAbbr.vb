' Converts address abbreviation entries from the V322 data objects into V63 entries.
' CreateCollection builds a new collection from each source entry whose send mode passes
' IsEnableSendMode. MoveCollection instead writes qualifying source entries into existing
' destination slots from a given start index onward; a slot qualifies when its edit flag is
' Appended or Modified. Both hand each entry to ConvertItem, which fills the given destination or
' a new one field by field and fixes the reference licence to a level-based setting. The resulting
' EditFlag comes from the source flag through CCommon.GetEditFlag, so a moved entry takes the
' source's flag, not the slot's.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V322toV63.Common


Namespace V322toV63.Address
    '------------------------------------------------------------------------------------------------------------------------
    ' V3.22=>V6.9 Convert Class
    ' <Description>
    ' Address.Abbr コンバートクラス
    '------------------------------------------------------------------------------------------------------------------------
    Public Class CAbbr
        '-----------------------------------------------------------------------------------
        ' コンバート(Collection)
        '
        ' Parameter:   (IN)   Source: コンバート元 
        '              (OUT)  Dest  : コンバート先
        '
        ' Retrun:      実行後の Dest オブジェクト
        '-----------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection
            ' A new collection is built on every call, and entries are added in source order.
            Dim retCollection As New DataObjectV63.Device.Address.CAbbrCollection
            For Each abbr As DataObjectV322.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NONE or NotRegistered are dropped. For example, five
                ' source entries of which two have send mode NONE give a three-entry result.
                If IsEnableSendMode(abbr) = True Then
                    ' Passing Nothing makes ConvertItem create a fresh V63 entry, so each added
                    ' entry is its own object.
                    retCollection.Add(ConvertItem(abbr, Nothing))
                End If
            Next
            Return retCollection
        End Function

        '-----------------------------------------------------------------------------------
        ' コンバート(Collection)
        ' 予約連番編集オブジェクトの移行処理に利用する
        '
        ' Parameter:   (IN)   Source: コンバート元 
        '              (INOUT)Dest  : コンバート先のコレクション
        '
        ' Retrun:      追加件数
        '-----------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DataObjectV63.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' iCount is the number of free slots found. ret is the number of entries written so
            ' far and also the index into intwork of the next slot to fill.
            Dim i, iCount As Integer
            ' intwork holds, in ascending order, the destination indices that may be overwritten.
            ' It stays Nothing when no slot qualifies, and the iCount > 0 check below keeps it
            ' from being read then.
            Dim intwork() As Integer = Nothing
            iCount = 0
            Dim ret As Integer = 0
            With destList
                ' The work runs only when intStartIndex is at most destList.Count - 1. Otherwise
                ' the method returns 0 and destList is left untouched.
                If intStartIndex <= .Count - 1 Then
                    'データの存在を判断するためのワークデータを作成
                    For i = intStartIndex To .Count - 1 Step 1
                        ' A slot qualifies only when its V63 edit flag is Appended or Modified. An
                        ' entry with any other flag is left as it is.
                        Select Case CType(.Item(i).EditFlag, DataObjectV63.Device.Common.CEnumDefine.EEditFlag)
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each qualifying slot, and the
                                ' earlier indices are kept.
                                ReDim Preserve intwork(iCount)
                                intwork(iCount) = i
                                iCount = iCount + 1
                            Case Else
                                'なにもしない
                        End Select
                    Next
                    'ワークデータへデータの追加
                    If iCount > 0 Then
                        ' Worked example: destList has six items, intStartIndex is 2, and slots 2
                        ' to 5 carry Appended, another flag, Modified, another flag, so intwork
                        ' becomes {2, 4}. The first two source entries that pass both checks
                        ' overwrite slots 2 and 4 in source order, and the method returns 2.
                        For Each entryData As DataObjectV322.Device.Address.CAbbr In sourceList
                            ' Source entries are picked by their V322 edit flag: Appended,
                            ' Modified or Registered. An entry with any other flag is skipped and
                            ' uses no slot.
                            Select Case CType(entryData.EditFlag, DataObjectV322.Device.Common.CEnumDefine.EEditFlag)
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Entries rejected by IsEnableSendMode also take no slot, so
                                    ' ret counts only the entries actually written. Qualifying
                                    ' entries beyond iCount are not written.
                                    If IsEnableSendMode(entryData) = True Then
                                        ' Exit For leaves the For Each over sourceList once every
                                        ' collected slot has been used.
                                        If ret >= iCount Then Exit For
                                        ' The existing item at the slot is passed as dest, so
                                        ' ConvertItem overwrites its fields, including EditFlag,
                                        ' instead of creating a new entry.
                                        ConvertItem(entryData, .Item(intwork(ret)))
                                        ret += 1
                                    End If
                                Case Else
                                    'なにもしない
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the number of slots overwritten, from 0 up to iCount.
            Return ret
        End Function
        ''' <summary>
        ''' Both collection methods use this gate. The send mode is cast to the V322 SendModeType
        ''' enum and compared with the rejected values.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean
            Select Case CType(source.WhatIsMySendMode, DataObjectV322.Device.Common.CEnumDefine.SendModeType)
                Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.NONE, _
                     DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ' An entry with send mode NONE or NotRegistered is not converted.
                    Return False
                Case Else
                    ' Any other send mode value, including values not named here, counts as
                    ' enabled.
                    Return True
            End Select
        End Function

        '-----------------------------------------------------------------------------------
        ' コンバート
        ' Parameter:   (IN)   Source: コンバート元 
        '              (INOUT)Dest  : コンバート先のオブジェクト
        '
        ' Retrun:      実行後の Dest オブジェクト
        '-----------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, ByRef dest As DataObjectV63.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr
            ' 初期化
            If dest Is Nothing Then dest = New DataObjectV63.Device.Address.CAbbr

            ' ---- >>>> Common項目
            ' 番号
            dest.AbbrNo = source.AbbrNo
            ' 名称
            dest.Name = source.Name

            ' ---- >>>> V6.9固有項目の初期値設定
            ' 検索キー
            dest.SearchKey = source.SearchKey
            ' IsWellUse and EnableCommunicationSetting are copied unchanged. A dest passed in is
            ' updated in place, stays in the ByRef argument and is also returned.
            dest.IsWellUse = source.IsWellUse
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced with a new object, so licence data already on dest
            ' is discarded. Only ReferPossibleLevel comes from the source; the mode is fixed to
            ' "Level" and the group number to "0".
            dest.ReferLicence = New DataObjectV63.Device.Address.Parameter.CReferLicence
            dest.ReferLicence.UseReferLicence = "Level"
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.ReferGroupNo = "0"

            ' Unlike ReferLicence, the send configuration is written into dest's existing nested
            ' objects. SendConfiguration and every sub-object reached through these With blocks
            ' must therefore already exist on dest, and fields not listed here keep their previous
            ' values.
            With dest.SendConfiguration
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
                    ' SendMode and every per-mode block below are copied whichever mode is
                    ' selected, so inactive modes also carry their source values.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        ' FTP, SMB and WebDAV credentials are copied exactly as stored in the
                        ' source, with no conversion.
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
                    ' The S/MIME settings are copied field by field into dest's existing
                    ' SmimeSetting, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = _
                        source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = _
                        source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = _
                        source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = _
                        source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            ' The fax configuration is also written in place into dest's nested objects. Only the
            ' Ifax capability and resolution values are transformed; every other field is copied
            ' directly.
            With dest.FaxConfiguration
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
                'FaxSendModeの変換
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    ' The timer's enable flag and its hour and minute are copied separately into
                    ' dest's existing Timer and TimeAccessValue.
                    .Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                    With .Timer.TimeAccessValue
                        .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                        .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                'IfaxModeの変換
                With .IfaxMode
                    'Capability
                    With .Capability
                        ' The Ifax capability and resolution values pass through
                        ' CCommon.ChengeBoolean to fill the V63 Is* properties. The paper-width
                        ' and compression flags below are copied unchanged.
                        .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        ' ResolutionCapabilityの変換
                        With .ResolutionCapability
                            .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        ' PaperCapabilityの変換
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        'Compressionの変換
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With
            ' EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' EditFlag, set just above through CCommon.GetEditFlag, is the last field written, so
            ' in MoveCollection the overwritten slot ends up with the flag derived from the
            ' source.
            Return dest
        End Function
    End Class
End Namespace
