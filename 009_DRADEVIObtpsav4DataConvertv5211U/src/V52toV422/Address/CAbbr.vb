' Converts address-book abbreviation entries between collections of the same CAbbr type.
' CreateCollection builds a fresh collection from the entries whose send mode passes
' IsEnableSendMode, filling each through ConvertItem. MoveCollection instead reuses slots already
' in a destination collection, overwriting entries flagged Registered or Deleted with appended or
' modified source entries. ConvertItem copies a fixed set of fields one by one, while the two
' Convert overloads start from defaults and copy by reflection. Every path ends by mapping the
' edit flag through CCommon.GetEditFlag, so the stored flag is always the mapped one.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V52toV422.Address
    Public Class CAbbr

        ''' <summary>
        ''' 通信設定変更時、変換後差分情報を登録したコレクションをセットする。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As Device.Address.CAbbrCollection) _
                                                                        As Device.Address.CAbbrCollection

            ' The result is always a new collection. An empty source, or one where no entry passes
            ' the send-mode check, yields an empty collection rather than Nothing.
            Dim destList As Device.Address.CAbbrCollection = New Device.Address.CAbbrCollection()

            For Each abbr As Device.Address.CAbbr In sourceList
                '送信機能が利用可能なモードであればコレクション追加
                If (IsEnableSendMode(abbr) = True) Then
                    ' Passing Nothing as the destination makes ConvertItem allocate a new CAbbr,
                    ' so each added entry is a new object filled field by field from its source.
                    destList.Add(ConvertItem(abbr, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 連続した編集フラグ設定済みデータをコレクションから取り出し、
        ''' 変換処理を行ない、変換後のコレクションに登録する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As Device.Address.CAbbrCollection _
                                                        , ByRef destList As Device.Address.CAbbrCollection _
                                                        , ByVal intStartIndex As Integer) As Integer
            '最後に処理を実行した添え字を返す

            Dim intCount As Integer
            Dim intListCount As Integer
            ' anArrayNumber collects, in ascending order, the destList indices from intStartIndex
            ' onward whose EditFlag is Registered or Deleted. It stays Nothing when none qualify,
            ' and intListCount holds how many it has.
            Dim anArrayNumber() As Integer = Nothing

            intListCount = 0
            ' intMoveIndex counts how many recorded slots have been overwritten so far. It is both
            ' the next position in anArrayNumber to fill and the value returned, so the result is
            ' a count of moved entries, not a destList index.
            Dim intMoveIndex As Integer = 0

            With destList
                '引数の開始位置より後に、追加/変更/削除がされているか判定する
                If (intStartIndex <= (.Count - 1)) Then
                    For intCount = intStartIndex To (.Count - 1)
                        Select Case .Item(intCount).EditFlag
                            ' The empty Case body lets Registered and Deleted entries fall through
                            ' to the index-recording code below. Every other flag skips to the
                            ' next index.
                            Case Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        '追加/変更/削除されていれば、添え字を退避
                        ReDim Preserve anArrayNumber(intListCount)
                        anArrayNumber(intListCount) = intCount
                        intListCount = (intListCount + 1)
                    Next intCount

                    ' Source entries are only examined when at least one slot is free for reuse.
                    If (intListCount > 0) Then
                        For Each abbr As Device.Address.CAbbr In sourceList
                            Select Case abbr.EditFlag
                                ' Only source entries flagged Appended or Modified are moved.
                                ' Others, such as Registered or Deleted ones, reach the empty Case
                                ' Else and are skipped without using a slot.
                                Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     Device.Common.CEnumDefine.EEditFlag.Modified

                                    '送信機能が利用可能なモードであれば、コレクション追加
                                    If (IsEnableSendMode(abbr) = True) Then

                                        ' The slot already holds an entry, so ConvertItem
                                        ' overwrites that object field by field. Once the recorded
                                        ' slots run out, the remaining source entries are not
                                        ' moved.
                                        If intMoveIndex >= intListCount Then Exit For
                                        ' The slot's own AbbrNo is saved before ConvertItem
                                        ' replaces it with the source's, then written back, so the
                                        ' entry keeps its original AbbrNo while taking everything
                                        ' else from the source. Only the top-level AbbrNo is kept
                                        ' this way; SendConfiguration.AddressInfo.AbbrNo is still
                                        ' taken from the source.
                                        Dim strAbbrNo As String = .Item(anArrayNumber(intMoveIndex)).AbbrNo
                                        ' The return value is ignored because the slot object is
                                        ' filled in place. Since the slot is not Nothing,
                                        ' ConvertItem does not allocate a replacement, and any
                                        ' field ConvertItem does not copy keeps the slot's old
                                        ' value.
                                        ConvertItem(abbr, .Item(anArrayNumber(intMoveIndex)))
                                        .Item(anArrayNumber(intMoveIndex)).AbbrNo = strAbbrNo

                                        ' Example: with slots {3, 5} and send-enabled source
                                        ' entries A (Appended), B (Deleted), C (Modified), D
                                        ' (Appended), A fills index 3 and B is skipped. C fills
                                        ' index 5, D reaches the Exit For, and 2 is returned.
                                        intMoveIndex = (intMoveIndex + 1)
                                    End If

                                Case Else
                            End Select
                        Next abbr
                    End If
                End If

            End With

            '先の処理で変換を行った最後の添え字(セットアップ不要データ以降の添え字)を返す
            Return (intMoveIndex)

        End Function

        ''' <summary>
        ''' モデルエリアのタイプ別モードテーブルのデータから、変換対象項目の
        ''' 調査を行う。
        ''' (送信機能が利用可能なモードであれば、変換項目として変換後の
        '''  アドレス帳情報と同じとする)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As Device.Address.CAbbr) As Boolean

            ' Only a send mode of NotRegistered excludes an entry. Email, and every other value
            ' including ones not listed here, returns True.
            Select Case source.WhatIsMySendMode()
                Case Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered

                    '送信モードなし、送信モードあり（アドレス範囲外）の場合は、
                    '対象外とする
                    Return (False)

                Case Device.Common.CEnumDefine.SendModeType.Email _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , Device.Common.CEnumDefine.SendModeType.NotRegistered

                    '上記以外、送信機能ありのため対象
                    Return (True)

                Case Else
                    Return (True)
            End Select

        End Function
        ''' <summary>
        ''' Copies the listed fields of source into dest and returns dest. Fields not named here
        ''' keep whatever dest already held: for a fresh object these are its constructor values,
        ''' and for a reused MoveCollection slot they are the slot's old values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Device.Address.CAbbr _
                               , ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr

            ' Because dest is ByRef, a newly created object is handed back through the caller's
            ' variable as well as the return value. When a literal Nothing is passed, as in
            ' CreateCollection, only the return value carries it.
            If dest Is Nothing Then
                dest = New Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The nested With blocks assign into sub-objects that dest already holds rather
                ' than replacing them, so SendConfiguration and each nested object under it must
                ' be non-Nothing on dest, or the assignment throws a NullReferenceException.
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

                    ' Every address form (e-mail, FTP, SMB, box, fax, Internet fax, SIP fax,
                    ' IP-address fax, WebDAV) is copied regardless of SendMode, so the destination
                    ' also carries the forms that mode does not use.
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
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' The fax configuration is copied the same way, into dest's existing sub-objects,
                ' including the timer hour and minute and the Internet-fax capability groups.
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
                            ' The source resolution flags are strings and the destination ones are
                            ' Booleans, so each goes through ChengeBoolean, where an empty string
                            ' becomes False.
                            With .ResolutionCapability
                                '2013.06.26 不具合修正184対応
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

                '編集フラグの変換
                .EditFlag = UnityToUnity.V52toV422.Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return (dest)

        End Function

        '変換処理
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '判定処理
            If strParam = "" Then
                ' An empty string returns False before it reaches CBool, which would throw
                ' InvalidCastException on it.
                Return False
            End If
            ' CBool on a string accepts "True" or "False" in any letter case, and numeric text,
            ' where zero gives False and any other number gives True. Any other text throws
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

        Public Shared Function Convert(ByVal sourceList As Device.Address.CAbbrCollection) _
                                                         As Device.Address.CAbbrCollection

            ' Unlike CreateCollection, every source entry is converted with no send-mode filter,
            ' and source order is kept.
            Dim destList As Device.Address.CAbbrCollection = New Device.Address.CAbbrCollection()

            For Each src As Device.Address.CAbbr In sourceList
                destList.Add(Convert(src))
            Next

            Return (destList)

        End Function

        Public Shared Function Convert(ByVal source As Device.Address.CAbbr) As Device.Address.CAbbr

            Dim dest As Device.Address.CAbbr = New Device.Address.CAbbr

            ' SetDefault(True) runs before the reflection copy, so anything the copy sets
            ' overwrites the defaults and anything it leaves keeps them.
            dest.SetDefault(True)

            ' The edit flag is assigned after the transfer, so the value from GetEditFlag, not
            ' whatever the transfer copied, is the one the entry ends with.
            CTransferByReflection.Transfer(source, CObj(dest))

            '編集フラグの変換
            dest.EditFlag = UnityToUnity.V52toV422.Common.CCommon.GetEditFlag(source.EditFlag)

            Return (dest)

        End Function

    End Class

End Namespace
