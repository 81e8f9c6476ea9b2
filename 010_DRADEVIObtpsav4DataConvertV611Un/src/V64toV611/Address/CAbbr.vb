' Converts address-book entries from the V64 data objects to the V611 ones, either into a new
' collection or by overwriting chosen items of an existing one. CreateCollection and
' MoveCollection first drop entries whose send mode is Fax, NotRegistered or Ifax, using
' IsEnableSendMode, and then copy field by field through ConvertItem. The two Convert overloads
' take every entry and copy it by reflection onto a defaulted object. Each path ends by mapping
' the edit flag through Common.CCommon.GetEditFlag. MoveCollection needs destList to be filled
' already, because it only writes into items that exist there.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityOrOriginal.Common.CTransferByReflection
Imports V64_012 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports v611_012 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports v611_012p = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter

Namespace V64toV611.Address
    ''' <summary>
    ''' Has only shared functions and keeps no state between calls, so each result depends only on
    ''' the arguments passed.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V611 collection that holds only the entries passing IsEnableSendMode, in
        ''' source order. Passing Nothing makes ConvertItem create each destination object. An empty
        ''' source, or one where every entry is filtered out, gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V64_012.CAbbrCollection) As v611_012.CAbbrCollection
            Dim wDestList As New v611_012.CAbbrCollection

            For Each source As V64_012.CAbbr In sourceList
                If CAbbr.IsEnableSendMode(source) Then
                    wDestList.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next

            Return wDestList
        End Function

        ''' <summary>
        ''' Overwrites, in place, the items of destList from intStartIndex onward whose edit flag is
        ''' Appended or Modified, fills them with converted source entries, and returns how many it
        ''' wrote. Example: with Count 5 and start 1, flags at items 1 to 4 of Appended, some other
        ''' flag, Modified and Appended give slots {1, 3, 4}. If four source entries qualify, the
        ''' first three land in items 1, 3 and 4, the fourth is dropped, and 3 is returned. destList
        ''' itself is never replaced; only its items change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V64_012.CAbbrCollection, ByRef destList As v611_012.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer
            Dim i, j As Integer
            ' Stays Nothing until the first slot is found; j counts how many slots it holds.
            Dim wIndex() As Integer = Nothing

            Dim wCount As Integer = 0

            ' ======================================================================== '
            '   [destList]で[編集フラグ]が2add or 編集された アイテム番号を保持する。
            ' ------------------------------------------------------------------------ '
            j = 0

            With destList
                ' Nothing is collected or written, and 0 is returned, unless intStartIndex is
                ' at or below the last index. For example, with Count 5, a start of 4 is processed
                ' but a start of 5 is not.
                If intStartIndex <= .Count - 1 Then
                    ' Scans to the end of destList, however many source entries there are.
                    For i = intStartIndex To .Count - 1

                        ' Only Appended and Modified items count as writable slots; any other flag
                        ' moves on to the next index.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                                '何もしない
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                '何もしない
                            Case Else
                                Continue For

                        End Select

                        ' Grows the array by one for each slot and keeps the earlier indexes, so
                        ' wIndex(0) to wIndex(j-1) hold the slot positions in ascending order.
                        ReDim Preserve wIndex(j)

                        wIndex(j) = i
                        j = j + 1
                    Next

                    ' ======================================================================== '
                    '   [add]-[modify]でインデックスが重複しないように、
                    '   indexを新設の[j]にし、空いている場所に上書きしていく。
                    ' ------------------------------------------------------------------------ '
                    If j > 0 Then
                        ' [destList]で[編集フラグ]が2add or 編集された場合
                        For Each source As V64_012.CAbbr In sourceList
                            ' A source entry with an edit flag other than Registered, Appended or
                            ' Deleted is passed over and uses up no slot.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' Each qualifying non-fax source takes the next collected slot
                                    ' in order. Qualifying sources beyond the collected slots (j)
                                    ' are not moved.
                                    If IsEnableSendMode(source) AndAlso wCount < j Then
                                        ' The slot item is passed as dest, so ConvertItem writes
                                        ' into that object instead of creating a new one whenever
                                        ' the item is not Nothing.
                                        ConvertItem(source, .Item(wIndex(wCount)))
                                        wCount = wCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If

            End With

            ' カウントを返す。
            Return wCount

        End Function

        ''' <summary>
        ''' Returns False for the Fax, NotRegistered and Ifax send modes and True for any other.
        ''' This decides which entries CreateCollection and MoveCollection carry over.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V64_012.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.SendModeType.Fax, DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.SendModeType.Ifax
                    ' FAXの場合、引き継がない
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies an entry field by field into dest. When dest is Nothing it creates one and hands
        ''' it back through both the ByRef argument and the return value. Nested settings are
        ''' written into the sub-objects dest already has rather than replacing them, so any field
        ''' not listed keeps its earlier value. This matters when MoveCollection reuses a slot.
        ''' Unlike Convert, it makes no SetDefault call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V64_012.CAbbr, ByRef dest As v611_012.CAbbr) As v611_012.CAbbr

            If (dest Is Nothing) Then
                dest = New v611_012.CAbbr()
            End If
            Dim wObjectTo As v611_012.CAbbr = dest
            With wObjectTo
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the only sub-object replaced outright. Only ReferPossibleLevel
                ' comes from the source; UseReferLicence is always "Level" and ReferGroupNo is
                ' always "0", whatever the source held.
                .ReferLicence = New v611_012p.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Copies the settings of every address mode (email, FTP, SMB, box, the fax
                ' variants and WebDAV), plus the S/MIME values, whatever SendMode is set. Settings
                ' for inactive modes therefore carry over too.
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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        With .SmimeSetting
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        End With

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' Fax configuration is copied for every entry that reaches here, even though
                ' CreateCollection and MoveCollection have already filtered out entries in fax
                ' send modes.
                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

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
                                ' The source resolution flags are strings, and ChengeBoolean turns
                                ' each one into the Boolean the destination expects.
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

                ' Set last, mapping the V64 edit flag to its V611 counterpart.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False. Any other value goes through CBool, so "True" gives True
        ''' and "0" gives False, and text CBool cannot parse raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Converts every entry with no send-mode filter, through the reflection-based single-item
        ''' overload, and keeps source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V64_012.CAbbrCollection) As v611_012.CAbbrCollection
            Dim wDestList As New v611_012.CAbbrCollection

            For Each source As V64_012.CAbbr In sourceList
                wDestList.Add(CAbbr.Convert(source))
            Next

            Return wDestList
        End Function

        ''' <summary>
        ''' Builds a defaulted V611 entry, lets CTransferByReflection copy members from the source
        ''' onto it, and then sets the mapped edit flag.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V64_012.CAbbr) As v611_012.CAbbr
            Dim wDest As New v611_012.CAbbr
            ' Runs before the transfer, so any member the transfer does not write keeps its
            ' default value.
            wDest.SetDefault(True)

            Dim wObject As Object = wDest
            CTransferByReflection.Transfer(source, wObject)

            ' Assigned after the transfer, so the mapped flag is the final value whatever the
            ' transfer wrote.
            wDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return wDest
        End Function

    End Class
End Namespace
