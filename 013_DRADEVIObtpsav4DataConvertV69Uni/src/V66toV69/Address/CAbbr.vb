' Converts V66 address book entries into V69 ones, either as a new collection or by writing into
' V69 entries that already exist. CreateCollection and MoveCollection both filter source entries
' with IsEnableSendMode and hand each kept entry to ConvertItem. ConvertItem copies every field
' group one field at a time into a new or supplied V69 object and maps the edit flag through
' CCommon.GetEditFlag. MoveCollection reuses destination slots flagged Appended or Deleted and
' keeps each slot's AbbrNo, so that number has to be saved before ConvertItem overwrites it and
' restored afterwards. The Convert overloads in the old region instead run a reflection transfer
' over a defaulted object and apply no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V66toV69.Common

Namespace V66toV69.Address
''' <summary>
''' All members are Shared and keep no state between calls; each call works only on the objects
''' passed to it.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Abbrコレクションを生成します。
    ''' </summary>
    ''' <param name="sourceList">変換元データを格納したコレクション</param>
    ''' <returns>コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As CAbbrCollection
        ' Builds a new list in source order. Entries whose send mode is NotRegistered are dropped,
        ' so the result can be shorter than sourceList, and an empty source gives an empty list.
        Dim abbrList As New CAbbrCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                ' Nothing is passed as dest, so ConvertItem allocates a fresh V69 entry for each
                ' kept item.
                abbrList.Add(ConvertItem(item, Nothing))
            End If
        Next
        ' Each element of the returned list is a distinct new object, so no V69 entry is shared
        ' with another list.
        Return abbrList
    End Function
    ''' <summary>
    ''' Abbrコレクション内の要素をコレクション間で移し変えます。
    ''' </summary>
    ''' <param name="sourceList">変換元データを格納したAbbrコレクション</param>
    ''' <param name="destList">変換先データを格納したAbbrコレクション</param>
    ''' <param name="intStartIndex">変換開始インデックス</param>
    ''' <returns>移し変えた個数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, _
                                                                ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Works in two passes. The first pass records, from intStartIndex to the end of destList,
        ' the positions whose edit flag is Appended or Deleted. The second pass walks sourceList
        ' and overwrites those positions in order with qualifying source entries, and the count
        ' written is returned. Example: with destList of 5 and a start of 2, where indices 2 and 4
        ' are Appended, targetIndex is {2, 4}; the first two qualifying source entries fill slots
        ' 2 and 4, a third ends the loop, and 2 is returned.
        Dim i As Integer
        Dim iCnt As Integer = 0
        Dim targetIndex As Integer()
        Dim movedCount As Integer = 0
        ' A start index past the last element skips all work, and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            'ターゲットのインデックスを取得
            For i = intStartIndex To destList.Count - 1
                If destList(i).EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended Or destList(i).EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    ' The array grows by one element per match, so after the loop it holds exactly
                    ' iCnt indices in ascending order.
                    ReDim Preserve targetIndex(iCnt)
                    targetIndex(iCnt) = i
                    iCnt = iCnt + 1    '個数カウント両加算
                End If
            Next
            ' targetIndex is allocated only when a match was found, so this check keeps the second
            ' pass from indexing an array that was never assigned.
            If iCnt > 0 Then
                For Each item As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
                    ' A source entry takes a slot only if its flag is Modified, Deleted or
                    ' Registered and its send mode passes IsEnableSendMode; other entries are
                    ' skipped without consuming a slot.
                    If item.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified Or _
                       item.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted Or _
                       item.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        If IsEnableSendMode(item) Then
                            '新規追加されているデータのインデックスに対して移し変えるデータ、なければ移し変え終了
                            If movedCount >= iCnt Then Exit For
                            ' ConvertItem overwrites AbbrNo with the source value, so the slot's
                            ' own number is saved here and written back after the copy. The slot
                            ' therefore keeps its number while taking the source contents.
                            Dim strAbbrNo As String = destList(targetIndex(movedCount)).AbbrNo
                            ' The existing element is passed as dest and is not Nothing, so
                            ' ConvertItem writes into that object instead of creating a new one.
                            ConvertItem(item, destList(targetIndex(movedCount)))
                            destList(targetIndex(movedCount)).AbbrNo = strAbbrNo
                            movedCount = movedCount + 1
                        End If
                    End If
                Next
            End If
        End If
        ' The returned count is never more than the number of Appended or Deleted slots found from
        ' intStartIndex onward.
        Return movedCount
    End Function
    ''' <summary>
    ''' SendModeの判断を行います
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV66.Device.Address.CAbbr) As Boolean
        ' Select Case runs only the first matching Case. A NotRegistered send mode therefore lands
        ' on an empty branch and falls through to Return False, and every other mode returns True.
        Select Case source.WhatIsMySendMode()
            '使用しないもの
            Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
            Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
            Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
            Case Else
                Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Abbrコレクション内の要素を変換します。
    ''' </summary>
    ''' <param name="source">変換元データを格納したAbbr</param>
    ''' <param name="dest">変換先データを格納したオブジェクト</param>
    ''' <returns>変換結果</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV69.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr

        ' When dest is Nothing a new V69 entry is created. Because dest is ByRef, the caller's
        ' variable then refers to that entry as well as the return value.
        If dest Is Nothing Then
            dest = New DataObjectV69.Device.Address.CAbbr()
        End If

        'Addressデータ
        With dest
            ' From here on, values are copied field by field from the V66 entry. Nested groups are
            ' written into the sub-objects that dest already holds, except ReferLicence, which is
            ' replaced.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            'Rel4.0時制限レベル
            .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence
            ' A fresh ReferLicence is built on every call. Only ReferPossibleLevel comes from the
            ' source, UseReferLicence is fixed to Level and ReferGroupNo to "0", so any licence
            ' settings dest held before are discarded.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            '個人アドレス(Send Configuration)
            With .SendConfiguration
                ' Values are assigned, not rebuilt, so an existing dest keeps any sub-object
                ' member this method does not list.
                .SendGroup = source.SendConfiguration.SendGroup

                '宛先定義判定
                .NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                '通知宛先一覧(NotificationMode)
                .NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                '共通項目(EmailInfo)
                .EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                .EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                '送付先情報
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                ' Each transport group (e-mail, FTP, SMB, box, FAX, IFAX, SIP-Fax, IP address FAX,
                ' WebDAV) is copied whatever the chosen SendMode is, so the unused groups carry
                ' over as well.
                With .AddressInfo
                    '送信モード
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    'e-mail
                    .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                    'ftp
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

                    'smb
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    'ボックス
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    'FAX
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                    'IFAX
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo


                    ';// SIP-Fax
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    ';// IPAddressFAX
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    With .WebDavMode
                        '   ^DavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    'グループ番号、アドレス帳番号
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' The S/MIME setting is copied one member at a time into the existing
                    ' SmimeSetting, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                End With
            End With

            '個人アドレス(Fax Configuration)
            With .FaxConfiguration
                ' Model.cs>>NetworkFAX
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model


                With .FaxCommonMode
                    ' The FAX common, send and IFAX groups are copied the same way, one member at
                    ' a time into the sub-objects dest already holds.
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With 'CCommLine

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
                '  ^ CCommonMode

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
                        End With 'TimeAccessValue
                    End With 'Timer

                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD      'デバイス側にも存在するため、パスワード複合化を行わない
                End With '  ^ CFaxSendMode

                With .IfaxMode
                    'Capability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        ' Resoluton
                        With .ResolutionCapability
                            ' The V66 resolution flags are strings and the V69 ones are Boolean,
                            ' so each flag goes through ChengeBoolean, and an empty value becomes
                            ' False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        ' PaperCapability
                        With .PaperCapability
                            ' Paper width and compression flags are already Boolean on both sides,
                            ' so they are assigned directly.
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        ' Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With 'Capability
                End With '  ^ CIfaxMode
            End With

            ' The edit flag is mapped last through CCommon.GetEditFlag, because the two versions
            ' use separate EEditFlag enums.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With 'dest

        ' Returns the same object that dest now refers to.
        Return dest

    End Function

    ''' <summary>
    ''' In Visual Basic, Nothing compares equal to an empty string, so both give False. Any other
    ''' text goes through the language's string-to-Boolean conversion, where "True" and "False"
    ''' convert and text that cannot convert raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then Return False
        Return CType(strParam, Boolean)
    End Function

#Region " old "

    ''' <summary>
    ''' Converts every entry without send-mode filtering, unlike CreateCollection, so NotRegistered
    ''' entries are kept.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
        Dim abbrList As New DataObjectV69.Device.Address.CAbbrCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
            abbrList.Add(Convert(item))
        Next
        Return abbrList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
        Dim abbr As DataObjectV69.Device.Address.CAbbr
        abbr = New DataObjectV69.Device.Address.CAbbr
        ' SetDefault(True) fills the new entry first, so any property the reflection transfer does
        ' not set keeps its default.
        abbr.SetDefault(True)

        'Reflection
        Dim obj As Object = abbr
        CTransferByReflection.Transfer(source, obj)

        ' EditFlag is set after the transfer, so the mapped value replaces anything the transfer
        ' wrote there.
        abbr.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return abbr
    End Function
#End Region

End Class
End Namespace
