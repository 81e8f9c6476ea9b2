' Converts V422 abbreviated-address entries into their V63 form, either as a new collection or by
' writing them into chosen slots of an existing V63 collection. CreateCollection and
' MoveCollection skip entries whose send mode IsEnableSendMode rejects, and hand each remaining
' entry to ConvertItem. ConvertItem copies fields one by one and sets fixed reference-licence
' values. The Convert overloads take a different route: defaults are applied first, then
' properties are copied by reflection, with no send-mode filter. Every path sets EditFlag last
' through CCommon.GetEditFlag, so the mapped flag replaces anything copied before it.
Imports DRADEVIO.bt.psa.v4

Namespace V422toV63.Address
Public Class CAbbr

    ''' <summary>短縮宛先情報のコレクションの変換を行う</summary>
    ''' <param name="sourceList">変換元となる項目のコレクション</param>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection

        Dim dest As New DataObjectV63.Device.Address.CAbbrCollection

        For Each s As DataObjectV422.Device.Address.CAbbr In sourceList

            ' Entries with SMB, Box or NotRegistered send mode are dropped, so the result can be
            ' shorter than sourceList and its positions need not match the source's.
            If IsEnableSendMode(s) = True Then
                ' Passing Nothing makes ConvertItem build a fresh V63 entry each time.
                dest.Add(ConvertItem(s, Nothing))
            End If

        Next

        Return dest
    End Function

    ''' <summary>コレクションのリスト変換処理を行う</summary>
    ''' <param name="sourceList">変換元となる項目</param>
    ''' <param name="destList">変換先となる項目</param>
    ''' <param name="intStartIndex">コレクションの開始位置</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection, ByRef destList As DataObjectV63.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Fills existing destination slots instead of adding new ones: slots from intStartIndex on
        ' whose EditFlag is Appended or Modified are collected in order, then qualifying source
        ' entries are converted into them one by one, and the count written is returned. Example:
        ' destList has 5 items, intStartIndex is 2, items 2 and 4 are Appended, so aryTargetIndex
        ' is {2, 4} and cnt is 2; if three source entries qualify, the first two go into items 2
        ' and 4, the third ends the loop, and 2 is returned.
        Dim i As Integer, cnt As Integer
        Dim aryTargetIndex As Integer() = Nothing

        '追加：編集区分が追加項目をもったIndexの配列を作成
        cnt = 0
        Dim si As Integer = 0
        With destList
            ' With intStartIndex beyond Count - 1 nothing is scanned and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' Items before intStartIndex are never considered, even when they are Appended or
                ' Modified.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The index array grows by one per matching slot and stays Nothing
                            ' when no slot matches; the cnt > 0 check keeps it from being read
                            ' then.
                            ReDim Preserve aryTargetIndex(cnt)
                            aryTargetIndex(cnt) = i
                            cnt += 1
                    End Select
                Next
                '追加分が1件以上あればコレクションのデータ移し開始
                If cnt > 0 Then
                    For Each s As DataObjectV422.Device.Address.CAbbr In sourceList
                        Select Case s.EditFlag
                            ' Only source entries flagged Registered, Modified or Deleted are
                            ' moved; any other flag is skipped without using up a slot.
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(s) = True Then
                                    ' A qualifying source beyond the last target slot is not
                                    ' moved.
                                    If si >= cnt Then Exit For
                                    ' When the slot holds an object, ConvertItem overwrites its
                                    ' mapped fields in place, fields it does not set keep the
                                    ' slot's earlier values, and the slot's EditFlag is replaced
                                    ' by the one mapped from the source.
                                    ConvertItem(s, .Item(aryTargetIndex(si)))
                                    si += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        ' si counts the slots written and never exceeds cnt; it is 0 when intStartIndex is past
        ' the end or no slot or source entry qualifies.
        Return si
    End Function

    ''' <summary>
    ''' True for any send mode except SMB, Box and NotRegistered; entries in those three modes are
    ''' never converted by CreateCollection or MoveCollection.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV422.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode()
            Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.SMB, _
                 DataObjectV422.Device.Common.CEnumDefine.SendModeType.Box, _
                 DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False

        End Select

        Return True

    End Function

    ''' <summary>短縮宛先情報の変換を行う</summary>
    ''' <param name="source">変換元となる項目の1エントリ</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.Address.CAbbr, ByRef dest As DataObjectV63.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr

        ' With Nothing a new V63 entry is created; otherwise the given object is filled in place.
        ' Because dest is ByRef, the caller's variable receives the new instance as well as the
        ' return value.
        If dest Is Nothing Then dest = New DataObjectV63.Device.Address.CAbbr

        '基本情報
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' EAC変更
            .ReferLicence = New DataObjectV63.Device.Address.Parameter.CReferLicence
            ' ReferLicence is replaced by a new object rather than copied: the use mode is always
            ' "Level" and the group number always "0", and only ReferPossibleLevel comes from the
            ' source, so the source's own use mode and group number are not carried over.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Unlike ReferLicence, these nested sub-objects are not recreated; the With blocks
            ' write into the ones dest already holds, copying each listed source field one to one.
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

                    ' The settings of every transport (e-mail, FTP, SMB, Box, the fax kinds,
                    ' WebDAV) are copied whatever SendMode says, so the target keeps all of them,
                    ' not only the active one.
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

                    '-------------------FAX宛先情報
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

                    '以下v3.2.0.1定義追加でEEEE側で追加(名前はAddressInfo.AbbrNo)、現在は内部流用
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                    '段数追加
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'S/MIME宛先設定 //段数追加
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    'S/MIME情報 New V3.4.0追加
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            ' FAX使用可能S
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
                        ' In V422 the resolution flags are strings; ChengeBoolean turns each into
                        ' a Boolean, with an empty string giving False.
                        With .ResolutionCapability
                            '200x100dpi
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            '200x200dpi
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            '300x300dpi
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            '400x400dpi
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            '600x600dpi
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

            ' Set last so the mapped flag is what the entry carries; in MoveCollection this
            ' replaces the slot's Appended or Modified flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest
    End Function

    ''' <summary>
    ''' An empty string, or Nothing, which VB treats as equal to "", gives False. Any other value
    ''' goes through CBool, so "True" and "False" convert, as do numeric strings such as "1" (True)
    ''' and "0" (False). Text that CBool cannot read throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>短縮宛先情報のコレクションの変換を行う</summary>
    ''' <param name="sourceList">変換元となる項目のコレクション</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, every entry is converted, SMB, Box and NotRegistered ones
        ' included, through the reflection-based Convert, so the result has one entry per source
        ' entry in the same order.
        Dim dest As New DataObjectV63.Device.Address.CAbbrCollection

        For Each s As DataObjectV422.Device.Address.CAbbr In sourceList

            dest.Add(Convert(s))

        Next

        Return dest
    End Function

    ''' <summary>短縮宛先情報の変換を行う</summary>
    ''' <param name="source">変換元となる項目の1エントリ</param>
    Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr

        Dim dest As New DataObjectV63.Device.Address.CAbbr

        ' Defaults are applied before the reflection copy, so properties the transfer does not set
        ' keep the values SetDefault gave them.
        dest.SetDefault(True)

        ' Transfer is handed an Object variable, but dest is what gets returned, so the result is
        ' always the instance created here.
        Dim objDest As Object = dest
        CTransferByReflection.Transfer(source, objDest)

        ' Set after the transfer so the value mapped by GetEditFlag replaces anything the
        ' reflection copy wrote there.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class

End Namespace
