' Converts address-book abbreviation entries from the V611 data objects to the V32 ones. There are
' two paths. CreateCollection, MoveCollection and ConvertItem copy fields one by one and drop
' entries that IsEnableSendMode rejects. The two Convert overloads keep every entry and copy it
' through CTransferByReflection after SetDefault. MoveCollection reuses existing v3 entries,
' overwriting the Appended or Modified ones found from a start index instead of adding new ones.
' Every path ends by setting EditFlag from the source through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV611.Common


Namespace V611toV32.Address

    ''' <summary>
    ''' CAbbrCollectionクラスを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollectionを変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV611.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
            ' Builds a fresh v3 collection and adds entries in source order, so destination
            ' positions follow the accepted source entries with rejected ones skipped.
            Dim destList As v3.DataObjectV32.Device.Address.CAbbrCollection = New v3.DataObjectV32.Device.Address.CAbbrCollection
            Dim sourceItem As v4.DataObjectV611.Device.Address.CAbbr
            For Each sourceItem In sourceList
                If (IsEnableSendMode(sourceItem)) Then
                    ' Passing Nothing as dest makes ConvertItem create a new v3 entry, and that
                    ' new entry is what gets added here.
                    destList.Add(CAbbr.ConvertItem(sourceItem, Nothing))
                End If
            Next

            ' An empty source, or one whose entries are all rejected by IsEnableSendMode, yields
            ' an empty collection rather than Nothing.
            Return destList

        End Function

        ''' <summary>
        ''' CAbbrCollectionを変換します。（一部）
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">削除以外の開始位置</param>
        ''' <returns>追加件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV611.Device.Address.CAbbrCollection, _
                                              ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Count is the loop index over destList. intDel collects the destination indexes that
            ' may be overwritten and intIndex is how many were found. intResult counts the source
            ' entries written into them and is the return value.
            Dim Count As Integer
            Dim intIndex As Integer = 0
            Dim intDel() As Integer = Nothing
            Dim intResult As Integer = 0

            With destList
                ' When intStartIndex is at or beyond Count, nothing is scanned and 0 is
                ' returned.
                If intStartIndex < .Count Then
                    '変更を取得
                    For Count = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified become overwrite
                        ' slots; entries with any other flag are left untouched.
                        Select Case .Item(Count).EditFlag
                            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' intDel grows by one element per hit and keeps earlier indexes.
                                ' For example, if destList has 5 entries, intStartIndex is 2, and
                                ' entries 2 and 4 are Appended or Modified, then intDel becomes
                                ' {2, 4} and intIndex ends at 2.
                                ReDim Preserve intDel(intIndex)
                                intDel(intIndex) = Count
                                intIndex += 1
                            Case Else
                                'NOP
                        End Select
                    Next

                    ' With no slot found, the source is not read at all and 0 is returned.
                    If intIndex > 0 Then       '削除以外に変更（追加or更新）があった場合
                        Dim SourceItem As v4.DataObjectV611.Device.Address.CAbbr
                        ' Source entries that pass both the flag check and the send-mode check
                        ' beyond the number of slots found are not moved.
                        For Each SourceItem In sourceList
                            ' Source entries are accepted when flagged Registered, Appended or
                            ' Modified; entries with other flags are skipped without using up a
                            ' slot.
                            Select Case SourceItem.EditFlag
                                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The slot check keeps intResult below intIndex, so intDel is
                                    ' never read past its last element.
                                    If (IsEnableSendMode(SourceItem)) AndAlso intResult < intIndex Then
                                        ' Slots are filled in order. Continuing the example, with
                                        ' three qualifying source entries the first goes into
                                        ' destList(2), the second into destList(4), and the third
                                        ' is skipped, so 2 is returned. The slot entry already
                                        ' exists, since its EditFlag was read above, so
                                        ' ConvertItem writes onto it rather than creating a new
                                        ' one, and its EditFlag is replaced by the source entry's
                                        ' converted flag.
                                        CAbbr.ConvertItem(SourceItem, destList(intDel(intResult)))
                                        intResult += 1
                                    End If
                                Case Else
                                    'NOP
                            End Select
                        Next

                    End If
                End If
            End With

            ' The result is the number of destination entries overwritten. It is at most the
            ' number of Appended or Modified entries from intStartIndex on.
            Return intResult

        End Function

        ''' <summary>
        ''' 変換可能な送信モードかを判定します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As v4.DataObjectV611.Device.Address.CAbbr) As Boolean
            ' Entries whose send mode is NotRegistered or SipFax are rejected, and every other
            ' mode is accepted. CreateCollection and MoveCollection use this as their filter; the
            ' Convert overloads do not call it.
            Select Case source.WhatIsMySendMode
                Case v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.SipFax
                    '対応していない
                    Return False
                Case Else
                    '対応している
                    Return True
            End Select

        End Function


        ''' <summary>
        ''' １項目を変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV611.Device.Address.CAbbr, _
                                           ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
            ' 新しいインスタンスを生成します。
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a Nothing variable gets the new instance in
                ' that variable as well as through the return value.
                dest = New v3.DataObjectV32.Device.Address.CAbbr()
            End If

            ' Fields of dest's nested objects are assigned in place; apart from ReferLicence, none
            ' of those nested objects is replaced with a new instance here.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting


                'V11->V32は強制設定
                .ReferLicence = New v3.DataObjectV32.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is always rebuilt, so any previous value on dest is discarded.
                ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0", and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                'Send Configuration
                With .SendConfiguration
                    ' The per-mode address details for mail, FTP, SMB, box, fax, Ifax, SipFax, IP
                    ' address fax and WebDav are all copied whatever SendMode is set, so unused
                    ' modes carry over whatever the source holds.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '以下すべてデフォルトのまま変換Defaultで置かれている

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
                        ' ConvertItem applies no send-mode filter itself; CreateCollection and
                        ' MoveCollection check WhatIsMySendMode before calling it.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Mail
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTP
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

                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'Box
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Fax
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFax
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPAddressFax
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

                        '共通項目
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                'Fax Configuration
                With .FaxConfiguration

                    'Network Fax
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'Fax Common Mode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '項目変更に伴う業務共有項目の一時待避追加
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' If the source Line is "Line3" or "Line4",
                            ' CommLine becomes "None", while Line has already been copied
                            ' unchanged. A Nothing Line throws on Equals.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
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

                    'Fax Send Mode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue
                                ' Hour and minute are copied separately, with no range check here.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'Ifax Mode
                    With .IfaxMode
                        'CAPABILITY
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The source resolution values are strings while the v3 flags are
                                ' Boolean; ChengeBoolean turns an empty string into False instead
                                ' of passing it to CBool.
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

                ' EditFlag is set last, from the source flag through CCommon.GetEditFlag. As a
                ' result, a reused dest in MoveCollection takes the source entry's flag rather
                ' than keeping its own.
                .EditFlag = v4.DataConvertV611.UnityToUnity.V611toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts a string flag to Boolean. An empty string, or Nothing (which VB string
        ''' comparison treats as equal to ""), gives False. Any other string goes to CBool, so
        ''' "True" gives True and "0" gives False, while text that is neither a Boolean word nor a
        ''' number throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' CAbbrCollectionを変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV611.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this overload converts every source entry with no send-mode
            ' filter, using the reflection-based single-entry Convert; an empty source gives an
            ' empty collection.
            Dim destList As v3.DataObjectV32.Device.Address.CAbbrCollection = New v3.DataObjectV32.Device.Address.CAbbrCollection

            For Each itemSource As v4.DataObjectV611.Device.Address.CAbbr In sourceList
                destList.Add(CAbbr.Convert(itemSource))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' CAbbrを変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV611.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
            Dim dest As v3.DataObjectV32.Device.Address.CAbbr = New v3.DataObjectV32.Device.Address.CAbbr()
            ' Defaults are applied first, so any v3 member the reflection transfer leaves unset
            ' keeps its default value.
            dest.SetDefault(True)

            Dim destTemp As Object = dest
            ' Transfer receives dest through an Object variable. Because dest itself is returned,
            ' the transfer must act on this same instance; a replacement object assigned to
            ' destTemp would not be returned.
            CTransferByReflection.Transfer(source, destTemp)

            ' This is assigned after the transfer, so the converted flag overrides any value the
            ' transfer copied into EditFlag.
            dest.EditFlag = v4.DataConvertV611.UnityToUnity.V611toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
