' Builds v5.3 address-book entries from v3.1 ones, either as a fresh collection or by overwriting
' flagged entries of an existing v5.3 collection. CreateCollection and MoveCollection both filter
' sources through IsEnableSendMode, so an entry whose send mode is None is never carried over, and
' both pass each remaining entry to ConvertItem. ConvertItem copies the fields one by one. It
' allocates a destination only when given Nothing and otherwise writes into the object it
' receives, which is what lets MoveCollection reuse existing slots. Edit flags are translated
' between the two enum versions, and some reference-licence fields are set to fixed values instead
' of being copied.
#Region " Imports "

Imports V31OBJ = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V53COM = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V53OBJ = DRADEVIO.bt.psa.v4.DataObjectV53
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V31toV53.Common

#End Region ' Imports

Namespace V31toV53.Address

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' アドレス帳個別情報
    ''' 機器やLocal機器へ送信するためのアドレス帳データを生成する場合に使用します。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Class CAbbr

#Region " Public Function "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' アドレス帳コレクション作成処理(変換元コレクション指定)
        ''' 指定された変換元コレクションを基に、アドレス帳データコレクションを生成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As V31OBJ.Device.Address.CAbbrCollection) As V53OBJ.Device.Address.CAbbrCollection


            ' The result starts empty and entries are added in source order, so an empty
            ' sourceList gives an empty collection. A sourceList of Nothing makes the For Each
            ' throw NullReferenceException.
            Dim result As New V53OBJ.Device.Address.CAbbrCollection

            For Each source As V31OBJ.Device.Address.CAbbr In sourceList
                ' 送信機能がなくまたは受信機能のみの場合、そのアドレスを機種変換先に内部スキャン/印刷していれば
                ' そのアドレスの設定は無視するため、コレクションに追加しない
                If IsEnableSendMode(source) Then
                    ' Passing the literal Nothing makes ConvertItem allocate a new entry. A
                    ' literal cannot receive the ByRef assignment, so the new object reaches this
                    ' collection only through the return value.
                    result.Add(ConvertItem(source, Nothing))
                End If
            Next
            ' The count equals the number of sources whose send mode is not None; for example, 5
            ' sources with 2 set to None give 3 entries.
            Return result
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' アドレス帳コレクション転送処理
        ''' 変換元のコレクションデータから開始位置に示されたユーザー情報以降のアドレス帳データを
        ''' 変換先のユーザー情報コレクションに転送する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As V31OBJ.Device.Address.CAbbrCollection _
                                              , ByRef destList As V53OBJ.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer


            ' Works in two passes. The first records which destination slots at or after
            ' intStartIndex may be reused, and the second walks sourceList and overwrites those
            ' slots one by one with converted entries. destList is changed item by item and is
            ' never reassigned.
            Dim source As V31OBJ.Device.Address.CAbbr
            ' Counts the slots already overwritten. It is also the next position in
            ' arrSelectDelete and the value returned.
            Dim intIndex As Integer = 0
            ' Holds the destList indexes of reusable slots in ascending order, and stays Nothing
            ' when no slot qualifies.
            Dim arrSelectDelete() As Integer = Nothing
            ' Number of reusable slots found, which is also the most sources that can be moved.
            Dim intMoveCount As Integer = 0
            Dim intTypeCount As Integer = 0

            With destList
                ' Nothing happens unless intStartIndex is at most the last index. With Count 6, a
                ' start of 6 or more returns 0 and leaves destList untouched.
                If intStartIndex < destList.Count Then
                    For intTypeCount = intStartIndex To destList.Count - 1
                        ' Only destination entries flagged Modified or Deleted in the V53 enum can
                        ' be reused; entries with any other flag are left alone.
                        Select Case .Item(intTypeCount).EditFlag
                            Case V53COM.CEnumDefine.EEditFlag.Modified, V53COM.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve creates the array on the first match and
                                ' lengthens it by one on each later match, keeping the earlier
                                ' indexes. After the increment, its length always equals
                                ' intMoveCount.
                                ReDim Preserve arrSelectDelete(intMoveCount)
                                arrSelectDelete(intMoveCount) = intTypeCount
                                intMoveCount = intMoveCount + 1
                            Case Else
                        End Select
                    Next

                    ' When no slot qualified, or when intStartIndex was past the end, sourceList
                    ' is never enumerated, so a sourceList of Nothing causes no error in those
                    ' cases.
                    If intMoveCount > 0 Then
                        '削除対象データが存在する場合のみ
                        For Each source In sourceList
                            ' This check uses the V31 enum, while the scan above used the V53 one.
                            ' A source flagged anything other than Appended, Modified or Deleted
                            ' is never moved.
                            Select Case source.EditFlag
                                Case V31OBJ.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , V31OBJ.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , V31OBJ.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Same filter as CreateCollection, so a source whose send mode
                                    ' is None never takes a slot and does not advance intIndex.
                                    If IsEnableSendMode(source) = True Then
                                        ' Slots are filled in the order collected, lowest index
                                        ' first, and each slot object is changed in place because
                                        ' dest is not Nothing. Once intIndex reaches intMoveCount,
                                        ' the loop stops and the remaining qualifying sources are
                                        ' not moved.
                                        If intIndex >= intMoveCount Then Exit For
                                        ' ConvertItem copies source.AbbrNo onto the entry, so the
                                        ' slot's own number is saved here and written back
                                        ' afterwards. The slot keeps its number, while every other
                                        ' field, EditFlag included, comes from the source.
                                        Dim strAbbrNo As String = destList(arrSelectDelete(intIndex)).AbbrNo
                                        ConvertItem(source, destList(arrSelectDelete(intIndex)))
                                        destList(arrSelectDelete(intIndex)).AbbrNo = strAbbrNo
                                        intIndex = intIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' For example, say destList has 5 entries, intStartIndex is 1, and entries 1 to 4 are
            ' flagged Modified, other, Deleted, Modified; arrSelectDelete is then {1, 3, 4}.
            ' Sources A Appended, B other flag, C Modified with send mode None, D Deleted, E
            ' Modified and F Appended fill slot 1 with A, slot 3 with D and slot 4 with E. F is
            ' reached with intIndex 3 and ends the loop, so 3 is returned. With fewer qualifying
            ' sources, the unused slots keep their old contents and the result is smaller than the
            ' slot count.
            Return intIndex
        End Function
        ''' <summary>
        ''' Returns False only for SendModeType.None. The case list names None three times, so every
        ''' other send-mode value gives True. It reads WhatIsMySendMode directly, so a source of
        ''' Nothing throws here.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V31OBJ.Device.Address.CAbbr) As Boolean

            '送信機能がなくまたは受信機能のみの場合はスキップする
            Select Case source.WhatIsMySendMode
                Case V31OBJ.Device.Common.CEnumDefine.SendModeType.None _
                    , V31OBJ.Device.Common.CEnumDefine.SendModeType.None _
                    , V31OBJ.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case Else
            End Select
            Return True
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' アドレス帳個別情報変換処理
        ''' 変換元のアドレス帳個別情報{02.33 コレクションデータ.html}を基に
        ''' 変換先のアドレス帳個別情報{02.33 コレクションデータ.html}を生成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As V31OBJ.Device.Address.CAbbr, _
            ByRef dest As V53OBJ.Device.Address.CAbbr) _
                As V53OBJ.Device.Address.CAbbr

            ' A Nothing dest gets a newly created entry, which the ByRef parameter hands back to a
            ' caller that passed a variable. A non-Nothing dest is filled in place, and
            ' MoveCollection depends on that to overwrite its slots. The return value is always
            ' the object that was written.
            If dest Is Nothing Then
                dest = New V53OBJ.Device.Address.CAbbr
            End If

            With dest
                ' The top-level fields are copied unchanged. When this method fills an existing
                ' slot, MoveCollection afterwards puts the slot's own AbbrNo back.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced by a new object instead of being filled, so
                ' whatever a reused dest held there is dropped. Only ReferPossibleLevel comes from
                ' the source; UseReferLicence is fixed to Level and ReferGroupNo to 0 whatever the
                ' source had.
                .ReferLicence = New V53OBJ.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration and the objects under it are filled in
                ' place and not created. They must already be present on dest, and the matching
                ' source objects must be present for the reads.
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
                            ' FTP and SMB credentials, passwords included, are copied exactly as
                            ' they are, with no transformation.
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
                        ' These nested numbers come from the source, and the AbbrNo restore in
                        ' MoveCollection does not touch them. After a move they can differ from
                        ' the slot's top-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                    End With
                End With

                ' FaxConfiguration, like SendConfiguration, is written into the objects dest
                ' already has, and nothing under it is created here.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '2010.07.27 フィールド追加
                    With .FaxCommonMode
                        '2009/07/17 移行時にFAX関連項目が全てデフォルトの設定になってしまう件
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '2009/07/14 追加
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '2010.07.27 FaxMode変更
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        '20110125 追加
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '20101006 For Unity Add Start
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '20110125
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            '20110125
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    '20101006 For Unity Add End

                    '2010.07.27 追加
                    With .IfaxMode
                        With .Capability
                            ' The capability and resolution values pass through
                            ' CCommon.ChengeBoolean into the Is-prefixed flags. The paper-width
                            ' and compression flags below are assigned directly with no
                            ' conversion.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' The edit flag is mapped from the V31 enum to the V53 one by CCommon.GetEditFlag,
                ' not copied. A slot that MoveCollection overwrites therefore ends up with the
                ' source's mapped flag, not the Modified or Deleted flag that made it reusable.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            ' This is the same object dest now refers to, so MoveCollection can ignore the return
            ' value because the slot itself was filled.
            Return dest
        End Function

#End Region ' Public Function

    End Class
End Namespace
