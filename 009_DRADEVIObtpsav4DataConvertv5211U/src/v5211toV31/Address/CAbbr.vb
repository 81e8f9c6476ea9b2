' Converts address-book abbreviation entries from the V5211 data objects into V31 objects.
' CreateCollection and MoveCollection both send each eligible source entry through
' IsEnableSendMode and then through ConvertItem. CreateCollection builds a new list from them.
' MoveCollection overwrites edited slots of an existing list in place. ConvertItem copies fields
' one by one and rebuilds only ReferLicence. The two Convert overloads take a different route:
' they start from a V31 default object and copy through CTransferByReflection. No state is shared
' between calls, because every member is Shared and works only on its arguments.
Imports tV31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace v5211toV31.Address
    Public Class CAbbr

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(CAbbrCollection)]
        ''' V30[VbDoc(CAbbrCollection)]
        ''' V30[VbDoc(CAbbrCollection)]
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V4.DataObjectV5211.Device.Address.CAbbrCollection) As tV31.Device.Address.CAbbrCollection

            ' Always returns a new collection, even when sourceList is empty; items whose send
            ' mode is NotRegistered are left out, so the result can be shorter than sourceList.
            Dim retList As New tV31.Device.Address.CAbbrCollection

            For Each source As V4.DataObjectV5211.Device.Address.CAbbr In sourceList
                ' Each entry's EditFlag is ignored here; the send mode alone decides whether it is
                ' included.
                If IsEnableSendMode(source) Then
                    ' Nothing is passed as dest, so ConvertItem creates a new V31 object and its
                    ' return value is what gets added.
                    retList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Writes converted source entries over existing destList items, starting the search at
        ''' intStartIndex. It returns how many items were overwritten. It never adds or removes
        ''' items, so destList.Count is unchanged. Only the contents of matched items change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V4.DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As tV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intLoop As Integer
            ' The array stays Nothing until the first edited item is found, and ReDim Preserve
            ' then grows it by one slot per hit. intEditSize always equals the number of indexes
            ' stored.
            Dim intEditIndexes() As Integer = Nothing
            Dim intEditSize As Integer = 0

            Dim intIndex As Integer = 0        'リストのインデックス
            Dim source As V4.DataObjectV5211.Device.Address.CAbbr

            With destList
                ' This runs only when at least one item lies at or after intStartIndex; otherwise
                ' nothing changes and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    ' 更新対象のindexesを調べる
                    For intLoop = intStartIndex To .Count - 1
                        ' Only destination items flagged Appended or Modified become targets;
                        ' items with any other flag are skipped and never overwritten.
                        Select Case .Item(intLoop).EditFlag
                            Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intEditIndexes(intEditSize)
                                intEditIndexes(intEditSize) = intLoop
                                intEditSize += 1
                        End Select
                    Next

                    If intEditSize > 0 Then
                        ' The nth source flagged Add, Update or Delete with a usable send mode
                        ' overwrites the destList item at the nth collected index. For example,
                        ' with edit indexes {3, 7} and eligible sources A then B, A goes into item
                        ' 3 and B into item 7. Once the collected indexes run out, the remaining
                        ' eligible sources are not moved.
                        For Each source In sourceList
                            ' Deleted source entries are moved as well, even though a destination
                            ' slot must be Appended or Modified to receive them.
                            Select Case source.EditFlag
                                Case V4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                V4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                V4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If IsEnableSendMode(source) Then
                                        ' Stops before indexing past the collected indexes; for
                                        ' example, with 2 edit indexes and 3 eligible sources, the
                                        ' third is never converted and the result is 2.
                                        If intIndex >= intEditSize Then Exit For
                                        ' The destination item already exists, so ConvertItem
                                        ' writes into that object rather than creating a new one.
                                        ConvertItem(source, .Item(intEditIndexes(intIndex)))
                                        intIndex += 1
                                    End If
                            End Select
                        Next

                    End If

                End If

            End With
            ' Returns 0 when intStartIndex is past the last item, when no item from there on is
            ' Appended or Modified, or when no source qualifies.
            Return intIndex
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
        ''' send mode; both collection methods use it as their filter.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V4.DataObjectV5211.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case V4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case V4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(source,ref dest)]
        ''' V30[VbDoc(source,ref dest)]
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV5211.Device.Address.CAbbr, ByRef dest As tV31.Device.Address.CAbbr) As tV31.Device.Address.CAbbr
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' in that variable as well as in the return value.
            If dest Is Nothing Then
                'destがNothingだったら、生成する
                dest = New tV31.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is not taken from source; every converted entry gets a freshly
                ' created object reset by SetDefault.
                .ReferLicence = New tV31.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()

                ' The nested With blocks write into the sub-objects dest already holds and never
                ' create them, so dest must come with SendConfiguration, FaxConfiguration and
                ' their children already in place.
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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With


                End With


                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' Equals is an exact, case-sensitive match, so only "Line3" and
                            ' "Line4" trigger this. In that case the CommLine member nested under
                            ' dest's CommLine is set to "None" after Line has been copied.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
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
                                ' The source resolution flags are strings, and the V31 flags are
                                ' Booleans; ChengeBoolean converts each one, treating an empty
                                ' value as False.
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

                ' The edit flag is written last and translated through GetEditFlag rather than
                ' copied, because source and destination use different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns False for an empty string, which in Visual Basic comparison also covers Nothing.
        ''' Any other value goes to CBool, so "True" gives True and "0" gives False, while text that
        ''' CBool cannot read raises an InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(CAbbrCollection)]
        ''' V30[VbDoc(CAbbrCollection)]
        ''' V30[VbDoc(CAbbrCollection)]
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function Convert(ByVal sourceList As V4.DataObjectV5211.Device.Address.CAbbrCollection) As tV31.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this applies no send-mode filter, so the result has exactly
            ' one item per source entry, in the same order.
            Dim retList As New tV31.Device.Address.CAbbrCollection

            For Each source As V4.DataObjectV5211.Device.Address.CAbbr In sourceList
                retList.Add(Convert(source))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(source)]
        ''' V30[VbDoc(source)]
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function Convert(ByVal source As V4.DataObjectV5211.Device.Address.CAbbr) As tV31.Device.Address.CAbbr

            Dim ret As tV31.Device.Address.CAbbr = _
                New tV31.Device.Address.CAbbr()


            ' Defaults are applied first so that any member the reflection transfer does not set
            ' keeps its V31 default value.
            ret.SetDefault(True)

            ' ret and dest refer to the same instance, and ret is what gets returned, so only
            ' changes the transfer makes to that instance reach the caller.
            Dim dest As Object = ret
            CTransferByReflection.Transfer(source, dest)


            ' This is assigned after the transfer so the translated edit flag wins over anything
            ' the transfer wrote to EditFlag.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function

    End Class
End Namespace
