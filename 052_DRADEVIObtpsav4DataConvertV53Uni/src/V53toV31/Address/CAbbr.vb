' Converts address book entries from Ver5.3 data objects into Ver3.1 data objects through shared
' functions that keep no state of their own. CreateCollection builds a new list, drops entries
' whose send mode IsEnableSendMode rejects, and maps each kept entry field by field with
' ConvertItem. MoveCollection instead writes qualifying source entries into existing Deleted or
' Registered slots of a Ver3.1 list from a start index, and each slot keeps its own AbbrNo.
' Convert copies every entry through CTransferByReflection on top of SetDefault values. Each path
' finishes an entry by mapping its EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV23
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV31.Common

Namespace V53toV31.Address
    '*********************************************************************
    ' <summary>
    ' データオブジェクト(Ver5.3→Ver3.1)アドレス帳
    ' </summary>
    '*********************************************************************
    Public Class CAbbr

        '///////////////////////////////////////////////////////////////////////
#Region "Collection"
        '*********************************************************************
        ' <summary>
        ' 変換します。
        ' </summary>
        ' 
        ' <param name="sourceList">複製元のコレクション</param>
        ' <returns>複製後のコレクション</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection
            ' A new collection is built on each call and sourceList is only read; kept entries are
            ' added in the order the loop visits them, so the result can be shorter than the
            ' source.
            Dim EncodeList As New DataObjectV31.Device.Address.CAbbrCollection
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is BOX, None or IPADDRESSFAX are left out entirely, so
                ' an empty source or one where every entry is rejected gives an empty collection.
                If Not IsEnableSendMode(source) = True Then Continue For

                ' Passing Nothing as dest makes ConvertItem allocate a new Ver3.1 entry for every
                ' kept source.
                EncodeList.Add(ConvertItem(source, Nothing))
            Next

            Return EncodeList
        End Function

        '*********************************************************************
        ' <summary>
        ' コレクションを移動します。
        ' </summary>
        ' 
        ' <param name="sourceList">複製元のコレクション</param>
        ' <param name="destList">複製先のコレクション（ジェネリックでは複製できない）</param>
        ' <param name="intStartIndex">対象になるコレクションの先頭インデックス</param>
        ' <returns>移動した件数</returns>
        ' <remarks>変換元、先が使用不可機種の場合、移動が必要</remarks>
        '*********************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' intAllInvalid collects, in ascending order, the destList indexes that may be
            ' overwritten; it stays Nothing when no such slot is found.
            Dim intAllInvalid() As Integer = Nothing
            ' intInvalidMin counts the indexes stored in intAllInvalid and is also the position
            ' the next one is written to.
            Dim intInvalidMin As Integer = 0
            ' intAll counts the slots already filled, indexes the next slot in intAllInvalid, and
            ' is the return value.
            Dim intAll As Integer = 0
            ' Nothing is scanned unless intStartIndex is at most the last index. A start index
            ' past the last slot returns 0 without touching destList.
            If intStartIndex < destList.Count Then
                ' Example: with five entries, intStartIndex 2, Deleted at index 2, any other flag
                ' at 3 and Registered at 4, the scan ends with intAllInvalid = {2, 4} and
                ' intInvalidMin = 2.
                For i As Integer = intStartIndex To destList.Count - 1
                    '-- 対象無効データが発生した場合
                    Select Case destList(i).EditFlag
                        Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve with the current count as upper bound grows the array
                            ' by one element and keeps the indexes already stored; Registered
                            ' slots below go through the same step.
                            ReDim Preserve intAllInvalid(intInvalidMin)
                            intAllInvalid(intInvalidMin) = i
                            intInvalidMin += 1
                        Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve intAllInvalid(intInvalidMin)
                            intAllInvalid(intInvalidMin) = i
                            intInvalidMin += 1
                    End Select
                Next
                '- 無効データがある場合
                If intInvalidMin > 0 Then
                    ' Source entries are visited in collection order, and the k-th qualifying
                    ' source fills the k-th collected slot, so in the example the first one goes
                    ' to index 2 and the second to index 4.
                    For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Only sources flagged Registered or Deleted are moved; a source with
                            ' any other flag is passed over without using a slot.
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered,
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted,
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' A rejected send mode also passes the source over without using a
                                ' slot, the same filter CreateCollection applies.
                                If Not IsEnableSendMode(source) = True Then Continue For
                                ' Once every collected slot is filled, no further sources are
                                ' examined; in the example a third qualifying source ends the loop
                                ' here.
                                If intAll >= intInvalidMin Then Exit For
                                ' The slot's AbbrNo is saved first because ConvertItem overwrites
                                ' AbbrNo with the source's number.
                                Dim strAbbrNo As String = destList(intAllInvalid(intAll)).AbbrNo
                                ' Because an existing entry is passed as dest, ConvertItem writes
                                ' into it in place instead of creating a new one.
                                ConvertItem(source, destList(intAllInvalid(intAll)))
                                ' Putting the saved number back leaves the slot with its original
                                ' AbbrNo while all other mapped fields now hold the source's data.
                                destList(intAllInvalid(intAll)).AbbrNo = strAbbrNo
                                intAll += 1
                        End Select
                    Next
                End If
            End If

            ' Returns the number of slots overwritten: 0 when intStartIndex is not below
            ' destList.Count, when no slot is Deleted or Registered, or when no source qualifies;
            ' in the example it is 2 if at least two sources qualify.
            Return intAll
        End Function

        '*********************************************************************
        ' <summary>
        ' たどり先が有効か判定
        ' </summary>
        ' 
        ' <param name="source">判定項目</param>
        ' <returns>結果</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' BOX, None and IPADDRESSFAX give False; every other send mode reaches Case Else and
            ' is accepted.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.BOX
                    Return False
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.IPADDRESSFAX
                    Return False
                Case Else
                    Return True
            End Select
        End Function
#End Region


#Region "Single"
        '*********************************************************************
        ' <summary>
        ' 変換します。
        ' </summary>
        ' 
        ' <param name="source">複製元</param>
        ' <param name="dest">複製先(Nothingの場合新規)</param>
        ' <returns>複製後</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV31.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr
            ' When dest is Nothing a new entry is created and, since dest is ByRef, it is also
            ' handed back through the caller's variable; otherwise every field mapped below
            ' overwrites the given entry and unmapped fields keep their values.
            If dest Is Nothing Then dest = New DataObjectV31.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than filled from the source:
                ' UseReferLicence is fixed to Level and ReferGroupNo to 0, and only
                ' ReferPossibleLevel is taken from the source.
                .ReferLicence = New DataObjectV31.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' 送信設定情報
                With .SendConfiguration
                    ' SendConfiguration and its nested objects are written into in place, not
                    ' created here, so each of them must already be non-Nothing on dest as well as
                    ' on source.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知モード(メール)
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification


                        'メール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                        End With


                    End With

                    '  通知 メール
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    '  宛先
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'メール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With

                        ' FTPサーバー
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
                        ' SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With

                        '  ボックス
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With

                        '  ＦＡＸ（電話番号）
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        End With

                        ' Ｉファクス
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        End With

                        ' SIP FAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With

                        ' IPアドレスFAX
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        End With

                        ' These AddressInfo numbers are copied as they stand; MoveCollection
                        ' restores only the entry-level AbbrNo, so in a moved slot this inner
                        ' AbbrNo carries the source's value.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '30 S/MIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' FAX設定情報
                With .FaxConfiguration
                    ' Network Fax設定
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '共通
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' 回線
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' The destination CommLine is set to None only when the source Line is
                            ' Line3 or Line4. Otherwise it keeps the value
                            ' already in dest. The source Line must not be Nothing, since
                            ' Equals is called on it.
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
                        '新規追加
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    '送信
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' タイマー
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            ' 時分
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                            End With

                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With
                    ' Ｉファクス
                    With .IfaxMode
                        ' 性能
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ' 解像度
                            With .ResolutionCapability
                                '修正対応
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                ' Like the Resol200_100 line above, each resolution flag is a
                                ' string in the source and goes through ChengeBoolean, so an empty
                                ' value gives False and text CBool cannot read throws.
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            ' 用紙
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            ' 圧縮
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                'EditFlag　使わなくても正しく取得できる？
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same one now held in dest, so callers can use either the
            ' return value or their ByRef variable.
            Return dest
        End Function


        '*********************************************************************
        ' <summary>
        ' 変換用
        ' </summary>
        ' 
        ' <param name="strParam"></param>
        '*********************************************************************
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' A Nothing string also takes this branch, because Visual Basic treats Nothing as
            ' equal to an empty string in this comparison.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True or False in any letter case and numeric text, where 0 gives
                ' False and any other number True; other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        '*********************************************************************
        ' <summary>
        ' 変換します。
        ' </summary>
        ' 
        ' <param name="sourceList">複製元のコレクション</param>
        ' <returns>複製後のコレクション</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this overload keeps every entry whatever its send mode, and
            ' each one goes through the reflection-based single Convert instead of ConvertItem.
            Dim destList As New DataObjectV31.Device.Address.CAbbrCollection
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function
        '----------------------------------------------

        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr
            Dim dest As New DataObjectV31.Device.Address.CAbbr

            ' Defaults are applied before the transfer, so any member the transfer leaves
            ' untouched keeps its default value.
            dest.SetDefault(True)

            Dim destObj As Object = dest
            ' dest is passed through an Object variable, and the EditFlag assignment that follows
            ' writes to dest directly, replacing whatever flag the transfer wrote.
            CTransferByReflection.Transfer(source, destObj)

            'EditFlag　使わなくても正しく取得できる？
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class
End Namespace
