' Converts V4-format address book entries into V611-format entries, either as a new collection or
' by overwriting chosen slots of an existing one. CreateCollection and MoveCollection both screen
' each source entry through IsEnableSendMode and pass the survivors to ConvertItem, which copies
' the entry field by field into a V611 object. CreateCollection adds one new object per surviving
' entry. MoveCollection first collects the destination slots flagged Deleted or Modified from a
' start index, then fills them in source order while keeping each slot's own AbbrNo. Its return
' value tells the caller how many slots were filled.
Option Explicit On
Namespace V40toV611.Address

    ''' <summary>全アドレス帳エントリー(V4フォーマット)</summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <param name="sourceList">ソースオブジェクト</param>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            ' A new collection is built on each call and the source is only read. An empty source,
            ' or one whose entries IsEnableSendMode all rejects, gives an empty collection.
            Dim list As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            ' Unlike MoveCollection, no EditFlag filter applies here: every entry is kept or
            ' dropped on send mode alone, and its flag is carried over through ConvertItem.
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(item) = True Then
                    ' Passing Nothing makes ConvertItem create the V611 object, so each added item
                    ' is a distinct new instance, added in source order.
                    list.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return list
        End Function

        ''' <summary>
        ''' オブジェクト移管
        ''' </summary>
        ''' <param name="sourceList">移管元オブジェクト</param>
        ''' <param name="destList">移管先オブジェクト</param>
        ''' <param name="intStartIndex">設定するインデックス番号</param>
        ''' <returns>設定された行数情報</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection,
                                              ByVal intStartIndex As Integer) As Integer
            ' intCurrentIndex counts the collected slots and indexList holds their positions.
            ' indexLen counts the slots already filled and is also the return value.
            Dim i As Integer
            Dim intCurrentIndex As Integer
            Dim indexList As Integer() = Nothing
            intCurrentIndex = 0
            Dim indexLen As Integer = 0

            'アドレス帳が存在していればデータ移管
            With destList
                ' The scan runs only when intStartIndex is below .Count. With 5 slots, start
                ' indexes 0 to 4 qualify, and 5 or higher returns 0 with destList untouched.
                If intStartIndex < .Count Then
                    ' Delete, Modifyのインデックス番号を格納
                    For i = intStartIndex To .Count - 1
                        ' Only Deleted and Modified slots are reused; any other flag leaves the
                        ' slot alone. Example: with 6 slots, start 2 and flags Modified,
                        ' Registered, Deleted, Modified at 2 to 5, indexList becomes {2, 4, 5} and
                        ' intCurrentIndex 3.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted,
                                 DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match and keeps earlier
                                ' positions, so its length equals intCurrentIndex after the
                                ' increment.
                                ReDim Preserve indexList(intCurrentIndex)
                                indexList(intCurrentIndex) = i
                                intCurrentIndex += 1
                        End Select
                    Next

                    ' Delete, Modifyの項目を移管する
                    If intCurrentIndex > 0 Then
                        ' Each eligible source entry overwrites the next collected slot, in source
                        ' order, until the collected slots run out. Source entries flagged delete
                        ' or modify take no slot, and neither do those that IsEnableSendMode
                        ' rejects.
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered,
                                    DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended,
                                    DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                                    If IsEnableSendMode(item) = True Then
                                        ' The check sits inside the eligibility test, so the loop
                                        ' ends at the first eligible entry that finds no slot
                                        ' left. Continuing the example, a fourth eligible source
                                        ' entry sees indexLen 3 equal to intCurrentIndex and stops
                                        ' the scan.
                                        If indexLen >= intCurrentIndex Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source value, so
                                        ' the slot's own number is saved first and written back
                                        ' afterwards. Only this top-level AbbrNo is restored;
                                        ' SendConfiguration.AddressInfo.AbbrNo keeps the source's
                                        ' value.
                                        Dim strAbbrNo As String = .Item(indexList(indexLen)).AbbrNo
                                        ' The slot already holds an object, because its EditFlag
                                        ' was read during the scan. ConvertItem therefore fills
                                        ' that object instead of creating one, and its return
                                        ' value is not needed.
                                        ConvertItem(item, .Item(indexList(indexLen)))
                                        .Item(indexList(indexLen)).AbbrNo = strAbbrNo
                                        indexLen += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the count of overwritten slots. It is 0 when the start index is out of
            ' range, when no Deleted or Modified slot exists, or when no source entry qualifies;
            ' in the example it is 3.
            Return indexLen
        End Function

        ''' <summary>対象のノードは有効なデータであるかを判別する。</summary>
        ''' <param name="source">対象ノード</param>
        ''' <returns>有効なデータならtrue、IPFaxならfalse</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As Boolean

            ' Only these three send modes are rejected, so an entry with any other value,
            ' including values not listed anywhere, is converted.
            Select Case source.WhatIsMySendMode
                Case 4, 11, 12       '4=>IFax(v4),11=>SIPFax,12=>IPAddressFax
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' オブジェクト構造変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr,
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            ' A caller passing Nothing receives the new object both through the ByRef argument and
            ' as the return value. A caller passing an object gets the same instance back, changed
            ' in place.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            With dest
                ' Only the fields named below are written; any other property of an existing dest
                ' keeps its earlier value.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration
                With .SendConfiguration
                    ' SendConfiguration and its nested objects are written into, not created. They
                    ' must already exist on dest, whether dest was passed in or created at the
                    ' top; a Nothing there raises NullReferenceException.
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
                    ' TargetAddressType and the SendMode below are copied unchanged, so the V611
                    ' side receives whatever values the V4 entry holds.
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
                        ' 20121018
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' 20121018

                        ' 20131107追加ここから
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' 20131107追加ここまで

                        ' 20160407 add
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' 20160407 add

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' smime
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' CertSize and CertData are copied as separate values, so they agree in
                        ' dest only as far as they agree in the source.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' FaxConfiguration
                With .FaxConfiguration
                    ' FaxConfiguration, like SendConfiguration, is filled through nested objects
                    ' that must already exist on dest.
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
                            ' Unlike the neighbouring fields, the Ifax capability and resolution
                            ' values pass through Common.CCommon.ChengeBoolean before assignment.
                            ' The paper width and compression flags below are assigned directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability

                                'EmailのCapability拡張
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
                ' EditFlag is set last and mapped through Common.CCommon.GetEditFlag instead of
                ' being copied. In MoveCollection, this means a reused slot's Deleted or Modified
                ' flag is replaced by the mapped flag of the source entry.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

    End Class

End Namespace
