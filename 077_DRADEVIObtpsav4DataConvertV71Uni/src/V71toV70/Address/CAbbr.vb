' Converts V71 address-book abbreviation entries into V70 ones along three paths. CreateCollection
' builds a new collection and MoveCollection overwrites flagged entries of an existing one. Both
' of these skip entries whose send mode IsEnableSendMode rejects, and both copy fields one by one
' through ConvertItem. The two Convert overloads instead transfer every entry by reflection onto a
' defaulted object, with no send-mode filter. Each path ends by mapping the V71 edit flag through
' CCommon.GetEditFlag, and the class keeps no state between calls.
Namespace V71toV70.Address
    ''' *************************************************************************************************
    ''' <summary>
    ''' 	<p>ファクトリークラスです。</p>
    ''' </summary>
    ''' -------------------------------------------------------------------------------------------------
    ''' <remarks>
    ''' </remarks>
    ''' *************************************************************************************************
    Public Class CAbbr
        ' ----------------------------------------------------------------------
        ' メソッド
        ' ----------------------------------------------------------------------
        ''' *********************************************************************************************
        ''' <summary>
        ''' 	<p>対象コレクションの変換をおこないます。</p>
        ''' </summary>
        ''' <returns>変換結果</returns>
        ''' <remarks>
        ''' </remarks>
        ''' *********************************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV70.Device.Address.CAbbrCollection
            Dim dest As DataObjectV70.Device.Address.CAbbrCollection = New DataObjectV70.Device.Address.CAbbrCollection()

            ' Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            ' the source and source positions need not match result positions. An empty source
            ' gives an empty collection.
            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return dest
        End Function

        ''' *********************************************************************************************
        ''' <summary>
        ''' 	<p>対象コレクションの変換をおこないます。</p>
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換後コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>保存数を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        ''' *********************************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, ByRef destList As DataObjectV70.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Counts the source entries actually written into destination slots; this count is the
            ' return value.
            Dim itemCount As Integer = 0
            Dim i As Integer

            ' After the scan, newIndex is the number of destination slots found and saveIndex
            ' holds their positions in scan order. saveIndex stays Nothing when no slot is found.
            Dim newIndex As Integer = 0
            Dim saveIndex As Integer() = Nothing

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' Example: four destination entries flagged Registered, Appended, Registered,
                ' Modified with intStartIndex 1 give saveIndex {1, 3} and newIndex 2. The
                ' Registered entry at position 2 is never overwritten.
                For i = intStartIndex To destList.Count - 1 Step 1
                    ' 2.0は先頭にデータがあればありえない。
                    ' 追加 or 編集の場合
                    Select Case destList(i).EditFlag
                        Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve saveIndex(newIndex)
                            saveIndex(newIndex) = i
                            newIndex += + 1
                    End Select
                Next

                ' When no slot is found, the source is never scanned and 0 is returned.
                If newIndex > 0 Then
                    ' Qualifying source entries fill the recorded slots in order: the first goes
                    ' to saveIndex(0), the second to saveIndex(1). Entries beyond the newIndex
                    ' slots are not written.
                    For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                        ' 変換元の Edit Flag に応じた処理を行う
                        Select Case source.EditFlag
                            ' On the source side Deleted entries qualify as well, while Registered
                            ' ones do not. The destination scan, by contrast, accepts only
                            ' Appended and Modified.
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' A source entry rejected by its send mode neither takes a slot
                                ' nor counts, so the next qualifying entry gets that slot.
                                ' Example: with slots {1, 3} and source entries Deleted,
                                ' Registered, Appended with a rejected send mode, and Modified,
                                ' the first goes to position 1. The second and third are skipped,
                                ' the fourth goes to position 3, and 2 is returned.
                                If IsEnableSendMode(source) = True Then
                                    If itemCount >= newIndex Then Exit For
                                    ' ConvertItem overwrites the recorded destination entry in
                                    ' place, including its edit flag, so the slot takes on the
                                    ' source's mapped state.
                                    ConvertItem(source, destList(saveIndex(itemCount)))
                                    itemCount += + 1
                                End If
                        End Select
                    Next
                End If
            End If

            Return itemCount
        End Function

        ''' *********************************************************************************************
        ''' <summary>
        ''' 	<p>対象コレクションの変換をおこないます。</p>
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>送信モードが許容されない種類の場合、false </returns>
        ''' <remarks>
        ''' </remarks>
        ''' *********************************************************************************************
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean
            ' Returns False only for the NotRegistered send mode and True for every other mode.
            ' The filter in both collection methods therefore removes just those entries.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered ' 4:E_NOT_SETTING, 11:E_USERBOX, 12:E_FOLDER
                    Return False
            End Select
            Return True
        End Function

        ''' *********************************************************************************************
        ''' <summary>
        ''' 	<p>対象オブジェクトの変換をおこないます。</p>
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換結果</returns>
        ''' <remarks>
        ''' </remarks>
        ''' *********************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV70.Device.Address.CAbbr) As DataObjectV70.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.Address.CAbbr()
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' The refer licence is replaced by a new object fixed to level mode with group
                ' number "0". Only the possible level comes from the source, so any group setting
                ' that dest held is discarded.
                .ReferLicence = New DataObjectV70.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Nested sections other than ReferLicence are written in place on dest's existing
                ' objects. Members not listed here therefore keep whatever values dest already
                ' had.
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
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' The address info carries its own abbreviation and group numbers, which
                        ' are copied separately from the entry-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' The fax settings are copied into dest's existing FaxConfiguration sections. From
                ' the fax-send timer, only the enable flag, hour and minute are taken.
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
                            With .ResolutionCapability
                                ' The V71 resolution flags are strings and are turned into
                                ' Booleans by ChengeBoolean, so an empty value reads as False.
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
                ' The edit flag is set last from the source. An overwritten slot in MoveCollection
                ' therefore takes the source's mapped state rather than keeping its own Appended
                ' or Modified flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' *********************************************************************************************
        ''' <summary>
        ''' 	<p>対象コレクションの変換をおこないます。</p>
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns>配列番号</returns>
        ''' <remarks>
        ''' </remarks>
        ''' *********************************************************************************************
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, both empty text and Nothing compare equal to "", so either returns
            ' False without reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0"
            ' gives False and any other number gives True. Any other text raises
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

        ' ----------------------------------------------------------------------
        ' メソッド
        ' ----------------------------------------------------------------------
        ''' *********************************************************************************************
        ''' <summary>
        ''' 	<p>対象オブジェクトの変換をおこないます。</p>
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換結果</returns>
        ''' <remarks>
        ''' </remarks>
        ''' *********************************************************************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV70.Device.Address.CAbbrCollection
            ' Converts every entry with the reflection overload and without the send-mode filter
            ' that CreateCollection applies, so the result has one element per source element.
            Dim dest As DataObjectV70.Device.Address.CAbbrCollection = New DataObjectV70.Device.Address.CAbbrCollection()

            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Builds a V70 entry by applying SetDefault(True) and then CTransferByReflection.Transfer
        ''' from the source. The defaults come first so that the transfer writes over them.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr) As DataObjectV70.Device.Address.CAbbr
            Dim dest As New DataObjectV70.Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' The edit flag is assigned after the transfer, so the mapped V70 value is the one
            ' that remains on the result.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
