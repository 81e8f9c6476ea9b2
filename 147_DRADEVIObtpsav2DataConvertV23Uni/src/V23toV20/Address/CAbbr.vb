' Converts V23 address entries into V20 address entries. CreateCollection builds a new V20
' collection. MoveCollection instead overwrites slots of an existing V20 collection that are
' flagged Deleted or Modified. Both skip entries whose send mode IsEnableSendMode rejects
' (internet fax, FTP, SMB and remote folder), and both pass every accepted entry to ConvertItem.
' ConvertItem copies the field tree one property at a time, turns the string resolution and paper
' flags into Booleans through ChangeBoolean, and maps the edit flag through
' Common.CCommon.GetEditFlag. All members are Shared and the class has no fields, so no state is
' kept between calls.
Namespace V23toV20.Address

    ''' <summary>
    ''' V23toV20 アドレスメンバークラス
    ''' </summary>
    ''' <remarks>
    ''' V23toV20 アドレスオブジェクトデータおの移行を行う。
    ''' </remarks>
    Public Class CAbbr

#Region "Methods"

        ''' <summary>
        ''' アドレスコレクション移行
        ''' </summary>
        ''' <param name="objV23AbbrCollection">V23 アドレスコレクション</param>
        Public Overloads Shared Function CreateCollection _
         (ByVal objV23AbbrCollection As DataObjectV23.Device.Address.CAbbrCollection) _
          As DataObject.Device.Address.CAbbrCollection

            ' The result is always a new collection. An empty input, or one whose entries are all
            ' rejected, yields an empty collection rather than Nothing.
            Dim objV20AbbrCollection As New DataObject.Device.Address.CAbbrCollection

            ' Accepted entries are appended in the order the V23 collection enumerates them. No
            ' edit flag is checked here, so V23 entries with any edit flag are converted.
            For Each objV23Abbr As DataObjectV23.Device.Address.CAbbr In objV23AbbrCollection

                If IsEnableSendMode(objV23Abbr) = True Then
                    ' Passing Nothing makes ConvertItem create a new V20 entry, so each added item
                    ' is a separate object.
                    objV20AbbrCollection.Add(ConvertItem(objV23Abbr, Nothing))
                End If

            Next

            Return (objV20AbbrCollection)

        End Function

        ''' <summary>
        ''' アドレス情報更新(一括)
        ''' <remark>
        ''' 入力されたパラメータのデータをアドレス編集コレクションに反映します
        ''' </remark>
        ''' </summary>
        ''' <param name="objV23AbbrCollection">入力データ</param>
        ''' <param name="objV20AbbrCollection">編集対象のアドレスコレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        Public Overloads Shared Function MoveCollection(ByVal objV23AbbrCollection As DataObjectV23.Device.Address.CAbbrCollection _
                                                    , ByRef objV20AbbrCollection As DataObject.Device.Address.CAbbrCollection _
                                                    , ByVal intStartIndex As Integer) As Integer

            ' Overwrites existing V20 entries in place and returns how many were overwritten.
            ' First it collects, from intStartIndex to the end, the indices of Deleted or Modified
            ' V20 entries. Then it fills those slots in order with Modified or Registered V23
            ' entries that have an accepted send mode. Example: count 5, start 2, with slot 2
            ' Deleted, slot 3 another flag and slot 4 Modified, gives slots {2, 4}. V23 entries
            ' Registered (accepted), Modified (FTP) and Modified (accepted) then fill slot 2, skip
            ' the FTP entry, fill slot 4, and the method returns 2.
            Dim intIndex As Integer
            ' Grows by one element per collected slot. It stays Nothing when no slot qualifies,
            ' which is why it is only read when intAlterCount > 0.
            Dim intAlteredIndex() As Integer = Nothing
            Dim intAlterCount As Integer
            intAlterCount = 0

            ' Counts filled slots and is also the position in intAlteredIndex of the next slot to
            ' fill. Its final value is what the method returns.
            Dim intObjectCounter As Integer = 0 '共通コレクション(枚数、面)用インデックス

            'V20アドレスコレクション
            With objV20AbbrCollection

                ' RangeCheck
                If intStartIndex > (.Count - 1) Then
                    ' Nothing is overwritten and 0 is returned when the start index is past the
                    ' last item.
                    Return 0
                End If

                'スタートインデックスから呼び出し元の最後のインデックスまでの追加項目を調べる
                For intIndex = intStartIndex To (.Count - 1)
                    ' V20 entries with any other edit flag are never overwritten.
                    Select Case .Item(intIndex).EditFlag
                        '削除・更新の項目について
                        Case DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve keeps the indices already stored while extending the
                            ' array to intAlterCount + 1 elements, so the slots stay in ascending
                            ' index order.
                            ReDim Preserve intAlteredIndex(intAlterCount)
                            intAlteredIndex(intAlterCount) = intIndex
                            intAlterCount = intAlterCount + 1
                    End Select
                Next intIndex

                '削除・更新項目数分、インデックスを捜し、内容を移し変える。
                If intAlterCount > 0 Then
                    For Each objV23Abbr As DataObjectV23.Device.Address.CAbbr In objV23AbbrCollection
                        ' Only Modified or Registered V23 entries are used. V23 entries with other
                        ' flags are passed over without using up a slot.
                        Select Case objV23Abbr.EditFlag

                            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' ネットワークに対応する送信モードか確認
                                If IsEnableSendMode(objV23Abbr) = True AndAlso intObjectCounter < intAlterCount Then
                                    ' The slot's own AbbrNo is saved because ConvertItem
                                    ' overwrites it with the V23 number. Restoring it afterwards
                                    ' keeps the slot's number, so only the content moves.
                                    Dim strAbbrNo As String = .Item(intAlteredIndex(intObjectCounter)).AbbrNo
                                    ' The slot object is passed in and is not Nothing, so
                                    ' ConvertItem fills that existing object in place, including
                                    ' its EditFlag.
                                    ConvertItem(objV23Abbr, .Item(intAlteredIndex(intObjectCounter)))
                                    .Item(intAlteredIndex(intObjectCounter)).AbbrNo = strAbbrNo
                                    intObjectCounter = intObjectCounter + 1
                                End If

                        End Select
                    Next objV23Abbr
                End If

            End With

            ' This can be less than the number of collected slots when too few V23 entries
            ' qualify. Collected slots that are left over keep their Deleted or Modified content
            ' and flag.
            Return intObjectCounter

        End Function

        ''' <summary>
        ''' V2送信機能できるかどうか
        ''' </summary>
        ''' <param name="objV23Abbr"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function IsEnableSendMode(ByVal objV23Abbr As DataObjectV23.Device.Address.CAbbr) As Boolean

            ' Decides from the mode WhatIsMySendMode reports. Internet fax and the FTP, SMB and
            ' remote-folder modes return False, and every other mode returns True, so only those
            ' four are kept out of V20.
            Select Case objV23Abbr.WhatIsMySendMode()
                ' InternetFax
                Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.Ifax
                    Return False

                ' AccessNetwork
                Case DataObjectV23.Device.Common.CEnumDefine.SendModeType.Ftp, _
                     DataObjectV23.Device.Common.CEnumDefine.SendModeType.Smb, _
                     DataObjectV23.Device.Common.CEnumDefine.SendModeType.RemoteFolder
                    Return False

                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' アドレス移行
        ''' </summary>
        ''' <param name="objV23Abbr">V23 アドレス</param>
        ''' <param name="objV20Abbr">V20 アドレス</param>
        Public Overloads Shared Function ConvertItem _
         (ByVal objV23Abbr As DataObjectV23.Device.Address.CAbbr _
          , ByRef objV20Abbr As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr

            ' Creates the target when it is Nothing; because the parameter is ByRef, the caller's
            ' variable receives the new object, which is also returned. Otherwise existing target
            ' values are overwritten field by field. Nested objects such as SendConfiguration and
            ' FaxConfiguration are read and written without Nothing checks, so they must already
            ' exist on both sides.
            If objV20Abbr Is Nothing Then objV20Abbr = New DataObject.Device.Address.CAbbr

            With objV20Abbr

                ' The V23 AbbrNo is copied here as well; MoveCollection puts the slot's own number
                ' back after this call.
                .AbbrNo = objV23Abbr.AbbrNo
                .Name = objV23Abbr.Name
                .SearchKey = objV23Abbr.SearchKey
                .IsWellUse = objV23Abbr.IsWellUse
                .EnableCommunicationSetting = objV23Abbr.EnableCommunicationSetting

                ' SendConfiguration
                With .SendConfiguration
                    .SendGroup = objV23Abbr.SendConfiguration.SendGroup

                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = objV23Abbr.SendConfiguration.NotificationMode.IsNotification

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = objV23Abbr.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = objV23Abbr.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = objV23Abbr.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = objV23Abbr.SendConfiguration.TargetAddressType

                    ' AddressInfo
                    With .AddressInfo
                        ' Every mode block below is copied whatever SendMode is, so the data of
                        ' modes not in use carries over as well.
                        .SendMode = objV23Abbr.SendConfiguration.AddressInfo.SendMode

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = objV23Abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' FtpServerMode
                        With .FtpServerMode
                            .User = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = objV23Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        ' SmbMode
                        With .SmbMode
                            .Host = objV23Abbr.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = objV23Abbr.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = objV23Abbr.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = objV23Abbr.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' BoxMode
                        With .BoxMode
                            .Name = objV23Abbr.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = objV23Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' FaxMode
                        With .FaxMode
                            .PhoneNumber = objV23Abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' IfaxMode
                        With .IfaxMode
                            .ToInfo = objV23Abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, separate from the
                        ' entry-level AbbrNo that MoveCollection restores.
                        .AbbrNo = objV23Abbr.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = objV23Abbr.SendConfiguration.AddressInfo.GroupAbbrNo
                    End With

                End With

                ' FaxConfiguration
                With .FaxConfiguration

                    ' FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = objV23Abbr.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' CommLine
                        With .CommLine
                            .IsAutoInfo = objV23Abbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = objV23Abbr.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = objV23Abbr.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = objV23Abbr.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = objV23Abbr.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' InOutSide
                        With .InOutSide
                            .Enable = objV23Abbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = objV23Abbr.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = objV23Abbr.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = objV23Abbr.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = objV23Abbr.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = objV23Abbr.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = objV23Abbr.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = objV23Abbr.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = objV23Abbr.FaxConfiguration.FaxSendMode.IdSend

                        ' Timer
                        With .Timer
                            .IsEnable = objV23Abbr.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ' TimeAccessValue
                            With .TimeAccessValue
                                .Hour = objV23Abbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = objV23Abbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = objV23Abbr.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = objV23Abbr.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' IfaxMode
                    With .IfaxMode

                        ' Capability
                        With .Capability
                            .IfaxCapability = objV23Abbr.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            ' ResolutionCapability
                            With .ResolutionCapability
                                ' V23 holds these resolution flags as strings and V20 as Booleans.
                                ' ChangeBoolean gives False for an empty string and applies CBool
                                ' otherwise.
                                .IsResol200_100 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' PaperCapability
                            With .PaperCapability
                                ' The V23 widths numbered 1, 2 and 3 go to the A4, B4 and A3 flags
                                ' respectively.
                                .IsFaxOriginalWidthA4 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1)
                                .IsFaxOriginalWidthB4 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2)
                                .IsFaxOriginalWidthA3 = ChangeBoolean(objV23Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3)
                            End With

                            ' Compression
                            With .Compression
                                ' The compression flags are Booleans on both sides and copy
                                ' straight across.
                                .IsMh = objV23Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = objV23Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = objV23Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = objV23Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With

                    End With
                End With

                '===== 編集フラグ(バージョン更新用) =====
                .EditFlag = Common.CCommon.GetEditFlag(objV23Abbr.EditFlag)

            End With

            ' By this point the edit flag has been translated through Common.CCommon.GetEditFlag.
            ' A slot filled by MoveCollection therefore takes the flag derived from the V23 entry
            ' instead of keeping its Deleted or Modified flag.
            Return objV20Abbr

        End Function

        ''' <summary>
        ''' BooleanへConverter
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChangeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also compares equal to "", so Nothing and empty
            ' both give False. Any other text goes to CBool, which accepts "True", "False" or a
            ' numeric string (non-zero is True) and throws InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

#End Region

    End Class

End Namespace
