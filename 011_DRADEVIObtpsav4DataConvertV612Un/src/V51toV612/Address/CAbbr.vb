' Converts V51 CAbbr address entries into V612 ones, either by building a new collection or by
' overwriting V612 entries that already exist. CreateCollection and MoveCollection both filter
' source entries through IsEnableSendMode and pass each remaining entry to ConvertItem, which
' copies the data member by member into a new or supplied destination object. MoveCollection first
' collects the indexes of eligible destination slots and then fills them in order, so the order of
' the source list decides which slot each entry lands in. The Convert overloads work differently:
' they start from SetDefault(True) and copy by reflection through CTransferByReflection, with no
' send-mode filter. Every path ends by mapping EditFlag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.BT.PSA.v4.DataObjectV612.Device
Imports DRADEVIO.BT.PSA.v4.DataObjectV51.Device
Imports DRADEVIO.BT.PSA.v4.DataObjectV612.Device.Address
Imports DRADEVIO.BT.PSA.v4.DataObjectV51.Device.Common

Namespace V51toV612.Address
    Public Class CAbbr

        '-------------------------------------------------------------------------------
        '	機能：コレクションを生成する
        '	引数：sourceList：コピー元（CAbbrCollection)
        '	戻値：CAbbrCollection 正常の場合、生成後のコレクションを返す
        '-------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection

            ' Entries keep their source order, and a source entry whose send mode is NotRegistered
            ' is dropped. The result can therefore be shorter than sourceList, and an empty source
            ' gives an empty collection.
            Dim dataList As New DataObjectV612.Device.Address.CAbbrCollection
            For Each data As DataObjectV51.Device.Address.CAbbr In sourceList

                If (IsEnableSendMode(data)) Then
                    ' Nothing is passed, so ConvertItem builds a fresh V612 object; the function's
                    ' return value is what gets added.
                    dataList.Add(ConvertItem(data, Nothing))
                End If

            Next

            Return dataList
        End Function

        '-------------------------------------------------------------------------------
        '	機能：コレクションの移送を行う
        '	引数：sourceList：コピー元(CAbbrCollection)
        '    　　destList:コピー先(CAbbrCollection)
        '       intStartIndex:比較元コレクションのコピー開始位置
        '	戻値：int　正常の場合、処理件数
        '-------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            '検索キー作成（アドレス帳コピー元.Noをキーにコレクションのインデックスを格納する）
            Dim objIndex As Integer               'インデックス用
            ' Holds the destination indexes of the eligible slots and grows by one element per
            ' match. It stays Nothing when no slot qualifies, and the move step below is then
            ' skipped because intCnt is 0.
            Dim intSearchKeys() As Integer = Nothing  '検索キー格納用

            ' Ends up as the number of eligible destination slots, which equals the length of
            ' intSearchKeys.
            Dim intCnt As Integer = 0               '1.検索に一致したデータが存在するかチェック用の変数
            ' Counts the source entries moved so far. It also indexes the next unused slot in
            ' intSearchKeys and becomes the return value.
            Dim intSearchKeyCount As Integer = 0    '2.検索に一致したデータをカウントする変数

            '検索キーの作成
            If intStartIndex <= destList.Count - 1 Then
                '1. 検索対象が作成されているか検証を行う
                '    最初のFor文：
                'Noキーによる検索を行い一致するデータがあったかを確認する。
                For objIndex = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Modified or NW_Reflected become targets.
                    ' The two empty cases fall through to the recording below, and every other
                    ' flag skips the slot. Keys are collected only when intStartIndex lies at or
                    ' before the last destination index. Example: with 5 destination entries,
                    ' intStartIndex must be 0 to 4, or intCnt stays 0 and nothing is moved.
                    Select Case DirectCast(destList(objIndex), DataObjectV612.Device.Address.CAbbr).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select

                    ' ReDim Preserve keeps the earlier keys while adding one element. Indexes are
                    ' recorded in ascending order, so slots are later filled from the lowest index
                    ' upward.
                    ReDim Preserve intSearchKeys(intCnt)
                    intSearchKeys(intCnt) = objIndex
                    intCnt += 1
                Next
            End If


            'データの移送
            If intCnt > 0 Then
                '2. 検索に一致したデータがあった場合、データの移送を行う
                '   1.で検索するデータがない場合はデータがないので処理を行わない。
                For Each data As DataObjectV51.Device.Address.CAbbr In sourceList

                    ' A source entry is moved only if its EditFlag is Appended, Modified or
                    ' Registered and its send mode is not NotRegistered; the i-th such entry goes
                    ' to the slot intSearchKeys(i). Example: destination flags [Registered, other,
                    ' Modified, Modified] with intStartIndex 1 give keys [2, 3]. Three qualifying
                    ' source entries then fill slots 2 and 3, the third is ignored, and 2 is
                    ' returned.
                    Select Case data.EditFlag
                        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                            If (IsEnableSendMode(data)) AndAlso intSearchKeyCount < intCnt Then
                                ' The existing destination object is overwritten in place and
                                ' keeps any member ConvertItem does not set. Qualifying source
                                ' entries beyond the collected slots are not moved.
                                ConvertItem(data, destList(intSearchKeys(intSearchKeyCount)))
                                ' The counter advances only after a move, which keeps qualifying
                                ' source entries and target slots paired one to one.
                                intSearchKeyCount = intSearchKeyCount + 1
                            End If
                    End Select

                Next
            End If

            ' Returns 0 when no slot qualified or no source entry qualified; otherwise the result
            ' never exceeds intCnt.
            Return intSearchKeyCount
        End Function

        ''' <summary>
        ''' Treats a source entry as sendable unless WhatIsMySendMode reports NotRegistered; any
        ''' other send-mode value returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        '-------------------------------------------------------------------------------
        '	機能：データのコピーを行う
        '	引数：source:コピー元(CAbbr)
        '	    ：dest:コピー先(CAbbr)
        '	戻値：CAbbr コピー先のオブジェクト
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            ' dest is ByRef, so a caller passing a Nothing variable receives the new object both
            ' there and as the return value. A supplied object is reused, and any member not
            ' assigned below keeps its previous value.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'ReferLicence
                .ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence

                ' ReferLicence is always a new object with UseReferLicence "Level" and
                ' ReferGroupNo "0". Only ReferPossibleLevel comes from the source; the source's
                ' other ReferLicence values are not carried over.
                .ReferLicence.UseReferLicence = "Level"

                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'SendConfiguration
                With .SendConfiguration

                    ' SendConfiguration and the objects beneath it are filled in place rather than
                    ' replaced, so they must already be non-Nothing on dest. Of the nested
                    ' objects, only ReferLicence is created here.
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NotificationMode
                    With .NotificationMode

                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With

                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfo
                    With .AddressInfo

                        ' Every per-mode block below is copied whatever the SendMode value is, so
                        ' all of them carry over, not only the active one.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'Ftp Server Mode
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

                        'Smb Mode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'Box Mode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Fax Mode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With


                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IpAddress Fax Mode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        'アドレス帳関連
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'SMIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        'SMIME設定
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'FaxConfiguration
                With .FaxConfiguration

                    'Network Fax Mode
                    With .NetworkFaxMode
                        ' Fax settings are copied value for value. Only the Ifax resolution flags
                        ' below pass through a conversion.
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    ''Fax Common Mode
                    With .FaxCommonMode

                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability


                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        .InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With
                    'FaxSendMode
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


                    '//IfaxCapability
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ResolutionCapability 
                            With .ResolutionCapability
                                ' The V51 resolution values go through ChengeBoolean as strings,
                                ' so an empty value becomes False in V612.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'PaperCapability
                            With .PaperCapability

                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'Compression
                            With .Compression

                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With

                End With


                ' EditFlag is mapped through Common.CCommon.GetEditFlag rather than assigned
                ' directly, because the V51 and V612 flag enumerations are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False, and because VB compares Nothing as equal to "", Nothing
        ''' does too. Any other value goes through VB's string-to-Boolean conversion, so "True" or
        ''' "False" in any letter case works, and a string it cannot convert raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function

        '/*! @brief 変換処理 */
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry in source order, including
            ' entries whose send mode is NotRegistered.
            Dim destList As New DataObjectV612.Device.Address.CAbbrCollection
            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            ' A new destination is built on every call; this overload never writes into an object
            ' supplied by the caller.
            Dim dest As New DataObjectV612.Device.Address.CAbbr

            ' Defaults are set first, so any member the reflection transfer does not fill keeps
            ' its default. EditFlag is assigned after the transfer, so the mapped value is what it
            ' finally holds.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function


    End Class
End Namespace
