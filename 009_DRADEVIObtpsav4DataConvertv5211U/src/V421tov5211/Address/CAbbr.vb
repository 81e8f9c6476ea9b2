' Converts V421 abbreviated-address entries into V5211 entries, either by copying each member
' explicitly or by a reflection-based transfer. CreateCollection builds a new list from the
' entries whose send mode IsEnableSendMode accepts, building each one with ConvertItem. The
' Convert overloads convert every entry with CTransferByReflection on top of SetDefault values.
' MoveCollection instead reuses an existing V5211 list, writing eligible sources into slots marked
' Deleted or NotRegistered at or after a start index. Every path maps the edit flag through
' Common.CCommon.GetEditFlag after copying.
Namespace V421tov5211.Address
    ''-------------------------------------------------------------------------
    ''
    ''	全体変換クラス（差分リストあり）：
    ''	CAbbrクラスを変換する
    ''
    Public Class CAbbr

        ''------------------------------------------------------------------------
        ''    全体を変換する(新規作成したインスタンスを使用)：差分リストを持つ
        ''
        ''    param[in]		sourceList		変換元インスタンスの配列
        ''    return		変換先インスタンスの配列
        ''    exception
        ''------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr

            ' Entries whose send mode is rejected are dropped, so the result can be shorter than
            ' sourceList; an empty source gives an empty collection.
            For Each source In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V5211 entry, which it
                    ' returns for adding.
                    destList.Add(ConvertItem(source, Nothing))
                End If

            Next

            Return destList
        End Function

        ''------------------------------------------------------------------------
        ''    編集された項目を変換先の空き位置へ移動する
        ''
        ''    param[in]		sourceList		変換元インスタンスの配列
        ''    param[in,out]	destList		変換先インスタンスの配列
        ''    param[in]		intStartIndex	検索開始位置
        ''    return		移動した件数
        ''------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim li As Integer
            Dim freeCount As Integer
            ' Grows by one element per free slot through ReDim Preserve and stays Nothing when no
            ' slot is free, which is why it is read only after freeCount is checked.
            Dim freeIndexList() As Integer = Nothing
            freeCount = 0
            Dim moveCount As Integer = 0
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr

            With destList
                ' Scanning runs only when intStartIndex is below Count. Otherwise nothing is
                ' moved and 0 is returned; for example, Count 10 with intStartIndex 10 returns 0.
                If intStartIndex < .Count Then
                    ' Free slots are gathered in ascending index order, so sources fill the lowest
                    ' free positions first. Example: Count 5, intStartIndex 2, items 2 and 4
                    ' Deleted gives freeIndexList {2, 4} and freeCount 2.
                    For li = intStartIndex To .Count - 1
                        ' A slot counts as free when its V5211 EditFlag is Deleted or
                        ' NotRegistered; entries with any other flag are left untouched.
                        Select Case .Item(li).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                ReDim Preserve freeIndexList(freeCount)
                                freeIndexList(freeCount) = li
                                freeCount += 1
                        End Select
                    Next li

                    If freeCount > 0 Then
                        For Each source In sourceList
                            Select Case source.EditFlag
                                ' Only sources flagged NoEdit, Add or Update that have a supported
                                ' send mode take a slot, in source order, each taking the next
                                ' free index. Once the freeCount free slots run out, the remaining
                                ' sources are not moved.
                                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(source) Then
                                        ' The check runs only for eligible sources, so ineligible
                                        ' ones never use up a slot. Continuing the example, with
                                        ' three eligible sources the first goes to index 2 and the
                                        ' second to index 4. The third meets moveCount 2 >=
                                        ' freeCount 2, which ends the loop and returns 2.
                                        If moveCount >= freeCount Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source's number,
                                        ' so the slot's own number is saved here and restored
                                        ' afterwards. The moved entry keeps the position's number,
                                        ' while the other copied members, including EditFlag, come
                                        ' from the source.
                                        Dim strAbbrNo As String = .Item(freeIndexList(moveCount)).AbbrNo
                                        ' The slot item is not Nothing, since its EditFlag was
                                        ' read above, so ConvertItem fills that existing object
                                        ' rather than creating a new one.
                                        ConvertItem(source, .Item(freeIndexList(moveCount)))
                                        .Item(freeIndexList(moveCount)).AbbrNo = strAbbrNo
                                        moveCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of slots filled, never more than freeCount; 0 when no slot is free or no
            ' source is eligible.
            Return moveCount
        End Function

        ''-------------------------------------------------------------------------
        ''	変換可能な送信モードか判定する
        ''
        ''	param[in]	source					変換元項目
        ''	return		変換可能な場合True
        ''-------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As Boolean
            ' Starts True, so any send mode not listed below counts as convertible; only
            ' NotRegistered, SipFax, IPAddressFax and WebDav give False.
            Dim Result As Boolean = True

            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Result = False
                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Result = False
                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.SipFax
                    Result = False
                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    Result = False
                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.WebDav
                    Result = False
            End Select


            Return Result
        End Function

        ''-------------------------------------------------------------------------
        ''	項目を変換する
        ''
        ''	param[in]	source					変換元項目
        ''	return		dest					変換先項目
        ''-------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            ' When dest is Nothing, a new V5211 entry is created and, because dest is ByRef, also
            ' handed back through the caller's variable. Otherwise the given object is updated in
            ' place, and members not assigned below keep their previous values.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            End If

            With dest
                ' MoveCollection undoes this assignment for reused slots by restoring the slot's
                ' own number afterwards.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' Every mode block (email, FTP, SMB, box, fax, IFAX, SIP fax, IP address fax,
                ' WebDAV) is copied whatever SendMode holds, so data for inactive modes is carried
                ' over too.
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

                        ' These nested numbers come straight from the source; MoveCollection
                        ' restores only the top-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                With .FaxConfiguration
                    '		機種情報
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '		共通項目
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability


                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' V34がOFFなのにECMがONという中間仕様があったよう
                        ' 下記は修正
                        If Not .IsV34ModemOFF Then      ' V34がOFFでない場合
                            ' Worked cases: V34 off with ECM off stays ECM off. V34 on
                            ' (IsV34ModemOFF False) with ECM off becomes ECM on (IsEcmOFF False).
                            ' When ECM is already on, nothing changes. The destination therefore
                            ' never ends up with V34 on and ECM off.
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

                    '	FAX送信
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

                            With .ResolutionCapability
                                ' The V421 resolution flags are strings while V5211 holds
                                ' Booleans, so each one passes through ChengeBoolean.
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
                ' Set last so the mapped V5211 edit state applies however dest was obtained; for a
                ' slot reused by MoveCollection this replaces its free-slot flag with the flag
                ' mapped from the source.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With


            Return dest

        End Function

        ''' <summary>
        ''' Converts a V421 string flag. An empty string gives False, and so does Nothing, which
        ''' VB's = treats as empty. Otherwise CBool parses the text: "True" and "False" are
        ''' accepted, a numeric string gives False for zero and True for any other number, and other
        ''' text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function

        ''-------------------------------------------------------------------------
        ''	全体変換
        ''
        ''	param[in]	source					変換元項目
        ''	return		dest					変換先項目
        ''-------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr

            ' Unlike CreateCollection, no send-mode filter is applied, so the result has exactly
            ' one entry per source, in source order.
            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr()

            ' Runs before the transfer so that any member the transfer does not set keeps its
            ' V5211 default.
            dest.SetDefault(True)

            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)

            ' Reassigned after the transfer so the value from GetEditFlag overrides anything the
            ' transfer copied into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
