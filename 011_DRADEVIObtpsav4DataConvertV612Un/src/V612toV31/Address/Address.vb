' Converts address-book data from the v4 DataObjectV612 model into the v3 DataObjectV31 model:
' single addresses (CAbbr), group addresses (CGroupAbbr) and program keys (CProgramKey). Each
' class pairs a per-item converter with a collection converter that walks the source in order and
' adds one converted item per kept entry. CAbbr has two routes. CreateCollection and
' MoveCollection use the field-by-field ConvertItem and skip entries whose send mode is
' NotRegistered. Convert copies by reflection onto a defaulted object and keeps every entry. Every
' per-item converter finishes by mapping EditFlag through the shared GetEditFlag helper.
Imports DataConvertV612Common = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Common.CCommon

Namespace V612toV31.Address
#Region "アドレス帳の変換"
    ''' <summary>
    ''' 1アドレス帳の変換（アドレスの変換）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' アドレス帳コレクションの変換（全てのアドレス帳を作成）
        ''' </summary>
        ''' <param name="sourceList">変換元のアドレス帳コレクション</param>
        ''' <returns>変換後のアドレス帳コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' Only items that pass IsEnableSendMode are added, so the result can be shorter than
            ' sourceList, and an empty source gives an empty collection. Passing Nothing as dest
            ' makes ConvertItem build a fresh item for each entry.
            Dim retList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(abbr) Then
                    retList.Add(ConvertItem(abbr, Nothing))
                End If
            Next

            Return retList
        End Function

        ''' <summary>
        ''' アドレス帳コレクションを移送
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Overwrites existing destList entries in place instead of adding new ones. First it
            ' gathers into intTargetId the indices of entries from intStartIndex onward that are
            ' flagged Appended or Modified. Then it writes qualifying source items into those
            ' slots in order. The returned count is never more than the number of slots gathered.
            Dim i, intTargetCount As Integer
            Dim intTargetId() As Integer = Nothing
            intTargetCount = 0
            ' intTargetCount is the number of slots gathered, and intMoveCount is the number
            ' already filled. intMoveCount also serves as the index into intTargetId for the next
            ' write.
            Dim intMoveCount As Integer = 0

            With destList
                ' Nothing happens unless intStartIndex is below Count. With 5 items the start
                ' index must be 4 or less; otherwise 0 is returned and destList is left unchanged.
                If intStartIndex <= .Count - 1 Then
                    '追加または変更データを抽出
                    For i = intStartIndex To .Count - 1
                        With .Item(i)
                            ' Only Appended or Modified entries become write slots; other entries
                            ' in the range are left untouched.
                            Select Case .EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '---------------------------------
                                    '対象データが発見された
                                    '---------------------------------
                                    ReDim Preserve intTargetId(intTargetCount)      '配列の再定義
                                    intTargetId(intTargetCount) = i                 '末尾に追加
                                    intTargetCount += 1                             '対象件数のカウントアップ
                                    '---------------------------------
                            End Select
                        End With
                    Next i

                    '対象件数が一件以上あるなら以降の処理を実行
                    If intTargetCount > 0 Then
                        ' Source items are matched to slots by their position in the collection,
                        ' not by AbbrNo. Example: destList has 5 items, intStartIndex is 2, and
                        ' items 2 and 4 are Appended, so intTargetId is {2, 4}. If three source
                        ' items are Modified with an enabled send mode, the first two overwrite
                        ' items 2 and 4, the third is skipped, and 2 is returned.
                        For Each src As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                            '移送対象リストを探す
                            Select Case src.EditFlag
                                ' Deleted source items also qualify here, although Deleted
                                ' destination entries were not gathered as slots.
                                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '-----------------------------------
                                    '移送対象データが発見された
                                    '-----------------------------------

                                    If IsEnableSendMode(src) AndAlso intMoveCount < intTargetCount Then
                                        ' The existing entry is passed as dest rather than
                                        ' Nothing, so ConvertItem fills that object's fields. Its
                                        ' EditFlag is replaced by the mapped flag of the source
                                        ' item.
                                        ConvertItem(src, .Item(intTargetId(intMoveCount)))      '移送
                                        intMoveCount += 1                                       '件数のカウントアップ
                                        '-----------------------------------
                                    End If
                            End Select
                        Next src
                    End If
                End If
            End With


            ' When no Appended or Modified entry exists from intStartIndex on, sourceList is never
            ' read and 0 is returned.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' 設定対象のSendModeであればTrue
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode yields NotRegistered; any other send mode
            ' counts as enabled.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' アドレス帳データの変換
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳</param>
        ''' <returns>変換後のアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr,
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            ' When dest is Nothing, a new item is created and, because dest is ByRef, handed back
            ' through the caller's variable. Otherwise the given object is filled in place, and
            ' that same object is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than copied field by field.
                ' UseReferLicence is always "Level", ReferGroupNo is always "0", and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' This section and the ones after it are written through sub-objects that dest
                ' already holds; they are not created here, so they must exist on dest before the
                ' call.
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

                        '■FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        '■IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        '■SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        '■IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the top-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME fields are copied as they are; CertSize is taken from the
                        ' source and is not recomputed from CertData.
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
                            ' Line is copied unchanged, so for a source Line of "Line3" the
                            ' destination keeps "Line3" in Line while CommLine becomes "None".
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' The destination CommLine is set to "None" when the source Line is
                            ' "Line3" or "Line4". Otherwise it is not
                            ' written at all. The source Line must be non-Nothing, since Equals
                            ' is called on it.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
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

                        '■Timer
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

                    'Ifax
                    With .IfaxMode
                        'ケーパビリティ
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '解像度
                            With .ResolutionCapability
                                ' Each resolution flag is read from the source and converted by
                                ' ChengeBoolean before it is assigned to the Boolean destination
                                ' property. An empty source value becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '用紙幅
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '圧縮方式
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' EditFlag is mapped rather than copied, because the v4 and v3 EEditFlag enums are
                ' separate types.
                .EditFlag = DataConvertV612Common.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Stringから"blank"ならFalseを返却
        ''' </summary>
        ''' <param name="strParam">文字列"blank"を含む文字列</param>
        ''' <returns>"blank"ならFalseそれ以外は真偽値</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing also compares equal to "", so a Nothing argument gives
            ' False as well.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ' Other text goes through the Visual Basic Boolean conversion. "True" or "false"
                ' in any letter case parse directly, a numeric string such as "0" gives False and
                ' "1" gives True, and any other text throws InvalidCastException.
                ChengeBoolean = CType(strParam, System.Boolean)
            End If

        End Function

        ''' <summary>
        ''' アドレス帳コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元のアドレス帳コレクション</param>
        ''' <returns>変換後のアドレス帳コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry, including NotRegistered
            ' ones, and it uses the reflection-based Convert rather than ConvertItem.
            Dim retList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                retList.Add(Convert(abbr))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' アドレス帳データの変換
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳</param>
        ''' <returns>変換後のアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            ' SetDefault runs before the transfer, so any field the transfer does not write keeps
            ' its default. EditFlag is set after the transfer, so the GetEditFlag mapping is the
            ' value that remains.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            dest.EditFlag = DataConvertV612Common.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
#End Region

#Region "グループアドレス"
    ''' <summary>
    ''' 1グループアドレスの変換（アドレスの変換）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' グループアドレス帳コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元のグループアドレス帳コレクション</param>
        ''' <returns>変換後のグループアドレス帳コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' Produces one converted group per source entry, in the same order; an empty source
            ' gives an empty collection.
            Dim retList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            For Each GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr In sourceList
                retList.Add(Convert(GroupAbbr))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' グループアドレス帳データの変換
        ''' </summary>
        ''' <param name="source">変換元のグループアドレス帳</param>
        ''' <returns>変換後のグループアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new AbbrNoList is built and filled string by string, so the result does not share
            ' the source's list object.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CAbbrNoList
            For Each list As String In source.AbbrNoList
                dest.AbbrNoList.Add(list)
            Next
            dest.Model = source.Model
            ' All three ReferLicence fields are copied from the source here, unlike
            ' CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = DataConvertV612Common.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
#End Region

#Region "プログラムキー"
    ''' <summary>
    ''' プログラムキーの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>変換後のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            ' Produces one converted program key per source entry, in source order.
            Dim retList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            For Each programKey As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey In sourceList
                retList.Add(Convert(programKey))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' データの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            ' Follows the same order as CAbbr.Convert: defaults first, then the reflection
            ' transfer, then the mapped EditFlag.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            dest.EditFlag = DataConvertV612Common.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
#End Region

End Namespace
