' Converts V32 address-book abbreviation entries into the V511s form. CreateCollection builds a
' new destination list, while MoveCollection writes into an existing one by overwriting entries
' already flagged as modified or deleted. Both drop any source that IsEnableSendMode rejects, and
' both hand each accepted entry to ConvertItem. ConvertItem does the field-by-field copy: it
' creates the destination when given Nothing, fixes the reference-licence values, adjusts the ECM
' flag and translates the edit flag. SendModeType comes from the V32 CEnumDefine import, so the
' filter is judged on the source's own mode values.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine
Imports com_v3 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports com_v5 = DRADEVIO.bt.psa.v4.DataObjectV511s.Device

Namespace V32toV511s.Address
    Public Class CAbbr
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbrクラスコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <returns>
        '''     not Nothing:作成したコレクション
        '''     Nothing:作成失敗
        ''' </returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2008/04/01  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As com_v3.Address.CAbbrCollection) As com_v5.Address.CAbbrCollection
            ' A new list is filled in source order. An empty source gives an empty list, and a
            ' Nothing source makes For Each throw.
            Dim retList As New com_v5.Address.CAbbrCollection

            For Each source As com_v3.Address.CAbbr In sourceList

                ' Unlike MoveCollection, this does not check the source's EditFlag; only the
                ' send-mode filter decides whether an entry is copied.
                If (IsEnableSendMode(source) = True) Then
                    ' Passing Nothing makes ConvertItem create a fresh object, which is taken from
                    ' its return value.
                    retList.Add(ConvertItem(source, Nothing))
                End If
            Next source

            ' retList holds only converted copies; the source list is only read.
            Return retList
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbrクラスコレクションの同期を取る
        ''' </summary>
        ''' <param name="sourceList">同期元リスト</param>
        ''' <param name="destList">同期先リスト</param>
        ''' <returns>処理したオブジェクト数</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2008/04/01  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As com_v3.Address.CAbbrCollection, ByRef destList As com_v5.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            '   edit or delete or append index list
            Dim intEditList() As Integer = Nothing

            ' i counts the destination slots found reusable and also gives the next free position
            ' in intEditList.
            Dim i As Integer = 0
            ' iListIndex counts the sources written so far. It is both the cursor into intEditList
            ' and the method's result.
            Dim iListIndex As Integer = 0

            '   スタートインデックスから移動確認
            If intStartIndex <= destList.Count - 1 Then
                ' This runs only when intStartIndex is at most destList.Count - 1. With Count 5,
                ' start indexes 0 to 4 are scanned, and 5 or higher return 0 with nothing changed.
                For index As Integer = intStartIndex To destList.Count - 1
                    ' Only destination entries already marked Modified or DELETED are collected as
                    ' slots. Entries with any other flag are never overwritten.
                    Select Case destList.Item(index).EditFlag
                        Case com_v5.Common.CEnumDefine.EEditFlag.Modified, com_v5.Common.CEnumDefine.EEditFlag.DELETED
                            ' The index array grows by one per hit, so after the scan it holds
                            ' exactly i destination positions in ascending order.
                            ReDim Preserve intEditList(i)
                            intEditList(i) = index

                            i += 1

                        Case Else
                    End Select

                Next index

                '   編集データあり
                If i > 0 Then

                    '   編集リストに基づいて編集
                    For Each source As com_v3.Address.CAbbr In sourceList
                        ' Sources with any flag other than Appended, Modified or DELETED are
                        ' ignored, so unchanged entries never use up a slot.
                        Select Case source.EditFlag
                            Case com_v3.Common.CEnumDefine.EEditFlag.Appended, _
                                com_v3.Common.CEnumDefine.EEditFlag.Modified, _
                                com_v3.Common.CEnumDefine.EEditFlag.DELETED

                                ' Each source that passes this check uses one slot. Once every
                                ' slot is filled, the remaining sources are not written.
                                If (IsEnableSendMode(source) = True) Then
                                    ' Example: destList has 5 entries, intStartIndex is 2, and
                                    ' entries 2 to 4 carry Modified, another flag and DELETED, so
                                    ' intEditList is {2, 4} and i is 2. Sources A (Appended), B
                                    ' (Modified, send mode NotRegistered), C (DELETED) and D
                                    ' (Appended) then go as follows: A into entry 2, B skipped by
                                    ' the filter, C into entry 4. At D, iListIndex equals i, so
                                    ' the loop exits and 2 is returned.
                                    If iListIndex >= i Then Exit For
                                    ' dest is not Nothing here, so ConvertItem overwrites the
                                    ' existing object at that slot in place, EditFlag included,
                                    ' instead of adding a new entry. The list's length is not
                                    ' changed by this method.
                                    ConvertItem(source, destList.Item(intEditList(iListIndex)))
                                    iListIndex += 1
                                End If
                            Case Else
                        End Select
                    Next
                End If
            End If

            ' Also returns 0 when no slot was found or no source qualified. Otherwise it returns
            ' the number of slots overwritten, which is at most i.
            Return iListIndex
        End Function

        ''' <summary>
        ''' Decides whether an entry is carried over. The first Case that matches wins, so a
        ''' NotRegistered send mode gives False and every other mode ends in True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As com_v3.Address.CAbbr) As Boolean

            Dim blnRet As Boolean
            Select Case source.WhatIsMySendMode()
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered
                    blnRet = False
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered

                    blnRet = True
                Case Else
                    blnRet = True
            End Select

            Return blnRet
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbrクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2007/10/30  Create
        '''     2008/04/01  社内情報コメント欄対応
        '''     2011/03/19  V5.0x変更対応
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As com_v3.Address.CAbbr, ByRef dest As com_v5.Address.CAbbr) As com_v5.Address.CAbbr
            ' dest is ByRef, so the object created here also replaces the caller's Nothing. An
            ' existing dest is reused and its fields are overwritten.
            If dest Is Nothing Then
                dest = New com_v5.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object, discarding whatever dest had.
                ' UseReferLicence is fixed to Level and ReferGroupNo to 0; only ReferPossibleLevel
                ' comes from the source.
                .ReferLicence = New com_v5.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' No sub-object under SendConfiguration is created here. These nested With blocks
                ' write into objects dest must already hold, and every source sub-object read
                ' below must be non-Nothing, or the assignment throws.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo keeps its own AbbrNo and GroupAbbrNo, copied separately from
                        ' the entry-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' S/MIME values are written field by field into the existing SmimeSetting,
                        ' with SmimeData assigned alongside.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize

                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' FaxConfiguration follows the same in-place pattern, so its NetworkFaxMode,
                ' FaxCommonMode, FaxSendMode and IfaxMode parts must already exist on dest.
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
                        ' These checks read the values just written to dest, so they must follow
                        ' both assignments; ECM off is kept only when the V.34 modem is also off.
                        ' Example: source IsV34ModemOFF False with IsEcmOFF True gives dest
                        ' IsEcmOFF False, while with both True both stay True.
                        If Not .IsV34ModemOFF Then
                            If .IsEcmOFF Then
                                .IsEcmOFF = False
                            End If
                        End If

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

                        ' The timer's enable flag, hour and minute are copied as separate values,
                        ' and no range check is made on Hour or Minute.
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
                            ' The iFax capability and resolution fields pass through
                            ' CCommon.ChengeBoolean before being stored in the Is* Boolean
                            ' properties. The paper-width and compression flags below are assigned
                            ' directly.
                            .IsIfaxCapability = DataConvertV511s.UnityToUnity.V32toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability
                                .IsResol200_100 = DataConvertV511s.UnityToUnity.V32toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = DataConvertV511s.UnityToUnity.V32toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = DataConvertV511s.UnityToUnity.V32toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = DataConvertV511s.UnityToUnity.V32toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = DataConvertV511s.UnityToUnity.V32toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                ' The V32 flag is mapped by CCommon.GetEditFlag rather than assigned, since
                ' MoveCollection compares source and destination flags against the separate com_v3
                ' and com_v5 EEditFlag enums.
                .EditFlag = DataConvertV511s.UnityToUnity.V32toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returns the same object now held in dest, whether it was passed in or created above.
            Return dest
        End Function
    End Class
End Namespace
