' Converts V50 address-book data into V613 form: CAbbr entries, CGroupAbbr entries and program
' keys, each handled by its own class. CAbbr entries have two routes. The field-by-field route is
' used by CreateCollection and by MoveCollection, which fills free slots of an existing list; it
' drops entries whose send mode cannot be converted. The reflection-based Convert route keeps
' every entry. Group entries and program keys are converted one-to-one into new objects prepared
' with SetDefault. Every route ends by mapping the edit flag through CCommon.GetEditFlag.
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports V50Enum = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports V613Enum = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace V50toV613.Address

#Region " CAbbrクラス "

    ''' <summary>
    ''' CAbbrクラス
    ''' </summary>
    Public Class CAbbr

#Region " CreateCollection "

        ''' <summary>
        ''' V50の短縮宛先リストを読み込み、V613の短縮宛先リストを作成します。
        ''' </summary>
        ''' <param name="sourceList">読込元リスト</param>
        ''' <returns>作成されたリスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V50.CAbbrCollection) As V613.CAbbrCollection
            ' Only entries that pass IsEnableSendMode are kept, and their EditFlag is not checked.
            ' Each kept entry is converted field by field into a new V613 object, so an empty or
            ' fully filtered source gives an empty list.
            Dim destList As New V613.CAbbrCollection()

            For Each source As V50.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList

        End Function

#End Region

#Region " MoveCollection "

        ''' <summary>
        ''' V50の短縮宛先リストを、V613の短縮宛先リストの空き位置に設定します。
        ''' </summary>
        ''' <param name="sourceList">読込元リスト</param>
        ''' <param name="destList">設定先リスト</param>
        ''' <param name="intStartIndex">検索開始位置</param>
        ''' <returns>設定した件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V50.CAbbrCollection, ByRef destList As V613.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Returns the number of entries written. The list keeps its count, so a caller can
            ' compare the return value with the number of eligible entries to see how many did not
            ' fit.
            Dim intLoop As Integer
            Dim intCount As Integer
            ' Free-slot indices, grown one element at a time with ReDim Preserve. It stays Nothing
            ' when no slot is free, which the intCount check guards before it is read.
            Dim intIndexList() As Integer = Nothing
            intCount = 0
            Dim intMoveCount As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    '------- 空き位置の検索 -------
                    For intLoop = intStartIndex To .Count - 1
                        ' A slot counts as free when its V613 flag is Deleted or Registered; the
                        ' indices are collected in ascending order.
                        Select Case .Item(intLoop).EditFlag
                            Case V613Enum.EEditFlag.Deleted, V613Enum.EEditFlag.Registered
                                ReDim Preserve intIndexList(intCount)
                                intIndexList(intCount) = intLoop
                                intCount += 1
                        End Select
                    Next

                    If intCount > 0 Then
                        ' A source is moved only when its flag is Registered, Appended or Modified
                        ' and its send mode passes IsEnableSendMode. Example: free slots {2, 5}
                        ' and sources A (Modified), B (Box send mode), C (Appended), D
                        ' (Registered). A fills slot 2, B is skipped without using a slot, and C
                        ' fills slot 5. D reaches the exit check, and 2 is returned.
                        For Each source As V50.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case V50Enum.EEditFlag.Registered, V50Enum.EEditFlag.Appended, V50Enum.EEditFlag.Modified
                                    If IsEnableSendMode(source) Then
                                        ' Slots are filled in the order found. Eligible source
                                        ' entries beyond the free slots are not moved.
                                        If intMoveCount >= intCount Then Exit For
                                        ' ConvertItem copies the source's AbbrNo into the slot, so
                                        ' the slot's own number is saved first and written back
                                        ' afterwards. The moved data therefore takes the number of
                                        ' the slot it lands in.
                                        Dim strAbbrNo As String = .Item(intIndexList(intMoveCount)).AbbrNo
                                        ConvertItem(source, .Item(intIndexList(intMoveCount)))
                                        .Item(intIndexList(intMoveCount)).AbbrNo = strAbbrNo
                                        intMoveCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return intMoveCount

        End Function

#End Region

#Region " IsEnableSendMode "

        ''' <summary>
        ''' 変換可能な送信モードかどうかを判定します。
        ''' </summary>
        ''' <param name="source">判定対象オブジェクト</param>
        ''' <returns>変換可能ならTrue</returns>
        Private Shared Function IsEnableSendMode(ByVal source As V50.CAbbr) As Boolean
            ' Box and NotRegistered send modes cannot be converted; every other mode is accepted.
            Select Case source.WhatIsMySendMode()
                Case V50Enum.SendModeType.Box, V50Enum.SendModeType.NotRegistered, V50Enum.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

#End Region

#Region " ConvertItem "

        ''' <summary>
        ''' V50のCAbbrクラスを読み込み、V613のCAbbrクラスに設定します。
        ''' </summary>
        ''' <param name="source">読込元オブジェクト</param>
        ''' <param name="dest">設定先オブジェクト</param>
        ''' <returns>設定されたオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As V50.CAbbr, ByRef dest As V613.CAbbr) As V613.CAbbr
            ' Fills dest from source and returns it, creating dest only when it is Nothing. An
            ' existing dest is overwritten in place, and its nested setting objects are written
            ' into rather than replaced, except ReferLicence.
            If dest Is Nothing Then dest = New V613.CAbbr()

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '------- 参照許可 -------
                .ReferLicence = New V613.Parameter.CReferLicence()
                ' ReferLicence was just replaced by a new object, so referral permission is
                ' rebuilt rather than copied. This path always sets level-based referral with
                ' group "0" and takes only the permitted level from V50.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '------- 送信設定 -------
                With .SendConfiguration
                    ' Send settings are written member by member into dest's existing
                    ' SendConfiguration. This covers every per-mode block (e-mail, FTP, SMB, box,
                    ' fax, i-fax, SIP fax, IP fax, WebDAV), whichever SendMode is selected.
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
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                '------- ファクス設定 -------
                With .FaxConfiguration
                    ' Fax settings are likewise copied member by member into dest's existing
                    ' FaxConfiguration, including the timer hour and minute as stored.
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
                            With .ResolutionCapability
                                ' V50 holds the resolution capabilities as strings while V613
                                ' holds booleans, so each one goes through ChengeBoolean. A value
                                ' it cannot parse stops the conversion with an exception.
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

                ' The edit flag is mapped through the shared GetEditFlag helper last, after all
                ' data has been copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

#End Region

#Region " ChengeBoolean "

        ''' <summary>
        ''' 文字列をBoolean値に変換します。空文字の場合はFalseを返します。
        ''' </summary>
        ''' <param name="strParam">変換元文字列</param>
        ''' <returns>変換後の値</returns>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, which VB compares equal to "".
            ' Anything else goes to CBool, which accepts "True"/"False" in any letter case and
            ' numeric text (non-zero is True). CBool throws InvalidCastException for other text.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

#End Region

#Region " Convert "

        ''' <summary>
        ''' V50の短縮宛先リストを、V613の短縮宛先リストに変換します。
        ''' </summary>
        ''' <param name="sourceList">読込元リスト</param>
        ''' <returns>作成されたリスト</returns>
        Public Shared Function Convert(ByVal sourceList As V50.CAbbrCollection) As V613.CAbbrCollection
            ' Converts every entry one-to-one, with no send-mode or EditFlag filtering, unlike
            ' CreateCollection. The output list has the same count and order as the input.
            Dim destList As New V613.CAbbrCollection()

            For Each source As V50.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' V50の短縮宛先を、V613の短縮宛先に変換します。
        ''' </summary>
        ''' <param name="source">読込元オブジェクト</param>
        ''' <returns>作成されたオブジェクト</returns>
        Public Shared Function Convert(ByVal source As V50.CAbbr) As V613.CAbbr
            Dim dest As New V613.CAbbr()
            ' Defaults are set first so that members Transfer does not copy keep their V613 default
            ' values.
            dest.SetDefault(True)
            ' dest is handed to Transfer through an Object variable. EditFlag is assigned after
            ' the transfer, so the mapped value is what ends up in the result.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region

    End Class

#End Region

#Region " CGroupAbbrクラス "

    ''' <summary>
    ''' CGroupAbbrクラス
    ''' </summary>
    Public Class CGroupAbbr

#Region " Convert "

        ''' <summary>
        ''' V50のグループ宛先リストを、V613のグループ宛先リストに変換します。
        ''' </summary>
        ''' <param name="sourceList">読込元リスト</param>
        ''' <returns>作成されたリスト</returns>
        Public Shared Function Convert(ByVal sourceList As V50.CGroupAbbrCollection) As V613.CGroupAbbrCollection
            ' Produces one V613 group per V50 group, in source order; an empty source gives an
            ' empty list.
            Dim destList As New V613.CGroupAbbrCollection()

            For Each source As V50.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' V50のグループ宛先を、V613のグループ宛先に変換します。
        ''' </summary>
        ''' <param name="source">読込元オブジェクト</param>
        ''' <returns>作成されたオブジェクト</returns>
        Public Shared Function Convert(ByVal source As V50.CGroupAbbr) As V613.CGroupAbbr
            Dim dest As New V613.CGroupAbbr()
            ' Defaults are set first so that members not copied below keep their V613 default
            ' values.
            dest.SetDefault(True)
            ' Unlike the CAbbr and program key conversions, members are assigned one by one here
            ' rather than through CTransferByReflection.
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A fresh list replaces the default one, and member numbers are appended as strings in
            ' the source's order, so duplicates and order carry over unchanged. An empty V50 list
            ' gives an empty V613 list.
            dest.AbbrNoList = New V613.Parameter.CAbbrNoList()

            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, the referral settings are copied as-is, including
            ' UseReferLicence and the group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region

    End Class

#End Region

#Region " CProgramKeyクラス "

    ''' <summary>
    ''' CProgramKeyクラス
    ''' </summary>
    Public Class CProgramKey

#Region " Convert "

        ''' <summary>
        ''' V50のプログラムキーリストを、V613のプログラムキーリストに変換します。
        ''' </summary>
        ''' <param name="sourceList">読込元リスト</param>
        ''' <returns>作成されたリスト</returns>
        Public Shared Function Convert(ByVal sourceList As V50.CProgramKeyCollection) As V613.CProgramKeyCollection
            ' Produces one V613 program key per V50 key, with the same count and order; each key
            ' goes through the reflection-based Convert below.
            Dim destList As New V613.CProgramKeyCollection()

            For Each source As V50.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' V50のプログラムキーを、V613のプログラムキーに変換します。
        ''' </summary>
        ''' <param name="source">読込元オブジェクト</param>
        ''' <returns>作成されたオブジェクト</returns>
        Public Shared Function Convert(ByVal source As V50.CProgramKey) As V613.CProgramKey
            Dim objDest As Object
            Dim dest As New V613.CProgramKey()
            ' Defaults are set first so that members Transfer does not copy keep their V613 default
            ' values.
            dest.SetDefault(True)
            ' As in CAbbr.Convert, dest is passed as an Object, and the edit flag is set after the
            ' transfer so the mapped value is kept.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region

    End Class

#End Region

End Namespace
