' Converts V52 abbreviated-address entries into V5211 ones in three ways. CreateCollection builds
' a new list through ConvertItem and keeps only entries that IsEnableSendMode accepts.
' MoveCollection writes accepted, still-current source entries over existing destination slots
' marked Modified or Deleted. Convert copies every entry through a defaulted object and a
' reflection-based transfer, with no send-mode filter. ConvertItem does the explicit
' field-by-field copy used by the first two paths, and every path maps the edit flag through
' Common.CCommon.GetEditFlag last.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address

Namespace V52tov5211.Address

    ''' <summary>
    ''' Holds no state and every member is Shared, so calls are independent of each other and need
    ''' no set order.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Returns a new collection. Source entries whose send mode is NotRegistered or SipFax are
        ''' dropped, so the result can be shorter than sourceList. For example, three entries where
        ''' the second is SipFax give a two-item list that holds the first and third entries in
        ''' source order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection()
            For Each source As DataObjectV52.Device.Address.CAbbr In sourceList

                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V5211 item for each
                    ' accepted entry.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Reuses destination slots instead of growing the list. From intStartIndex on, items
        ''' flagged Modified or Deleted become targets, qualifying source entries are written into
        ''' them in order, and the count written is returned. For example, take six destination
        ''' items with start index 2, where items 3 and 5 are flagged. A source of A (Registered,
        ''' accepted send mode), B (Deleted) and C (Appended, accepted send mode) puts A into item 3
        ''' and C into item 5, and returns 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                               ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection, _
                                               ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer


            Dim lngIndex As Integer
            Dim lngIndex2 As Integer
            ' Holds the indices of the target slots in ascending order. It grows one element at a
            ' time with ReDim Preserve and stays Nothing when no slot qualifies.
            Dim editFlagList() As Integer = Nothing

            lngIndex2 = 0
            ' Counts the slots already filled. It is both the next position to read in
            ' editFlagList and the value returned.
            Dim lngMoveIndex As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned unless intStartIndex is below .Count. For
                ' example, with Count 5 a start index of 4 still checks item 4 for Update or
                ' Delete.
                If intStartIndex < .Count Then
                    For lngIndex = intStartIndex To .Count - 1
                        ' Only Modified and Deleted items are targets; any other flag skips the
                        ' index through Continue For.
                        Select Case .Item(lngIndex).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve editFlagList(lngIndex2)
                        editFlagList(lngIndex2) = lngIndex
                        lngIndex2 = lngIndex2 + 1
                    Next

                    ' With no target slots the source list is not read at all and 0 is returned.
                    If lngIndex2 > 0 Then
                        For Each source As DataObjectV52.Device.Address.CAbbr In sourceList
                            ' Source entries with any flag other than Registered, Appended or
                            ' Modified, such as Deleted, are passed over and take no slot.
                            Select Case source.EditFlag
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(source) = True Then

                                        ' With 3 slots, a fourth qualifying entry is not moved.
                                        ' The slot item is not
                                        ' Nothing, so ConvertItem fills it in place and any field
                                        ' it does not copy keeps its old value.
                                        If lngMoveIndex >= lngIndex2 Then Exit For
                                        ' ConvertItem overwrites the top-level AbbrNo with the
                                        ' source's value, so the slot's own number is saved here
                                        ' and written back afterward, which keeps the
                                        ' destination's numbering. The AbbrNo inside
                                        ' SendConfiguration.AddressInfo still takes the source
                                        ' value.
                                        Dim strAbbrNo As String = .Item(editFlagList(lngMoveIndex)).AbbrNo
                                        ConvertItem(source, .Item(editFlagList(lngMoveIndex)))
                                        .Item(editFlagList(lngMoveIndex)).AbbrNo = strAbbrNo
                                        lngMoveIndex = lngMoveIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return lngMoveIndex
        End Function

        ''' <summary>
        ''' Returns False for the send modes NotRegistered and SipFax and True for any other value
        ''' WhatIsMySendMode returns. CreateCollection and MoveCollection use it as their filter;
        ''' Convert does not.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV52.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV52.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies each listed field explicitly from source into dest and returns dest. When dest is
        ''' Nothing, a new item is created and, because dest is ByRef, it is also handed back
        ''' through the argument. Otherwise the object passed in is updated in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.Address.CAbbr, ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.Address.CAbbr()
            End If

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The nested With blocks read sub-objects such as SendConfiguration and
                ' AddressInfo from dest and never create them. If one of them is Nothing, the
                ' first member access inside its block raises NullReferenceException.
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

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                With .FaxConfiguration
                    ' NetworkFaxMode is reached directly, without its own With block, and Model is
                    ' the only value copied from it.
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
                                ' The source resolution flags are strings and the destination
                                ' flags are Boolean. ChengeBoolean bridges the two types, so an
                                ' empty source value becomes False.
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

                ' The edit flag is mapped last, after all data fields, through the same
                ' Common.CCommon.GetEditFlag conversion that every path in this class uses.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Returns False for an empty string, and also for Nothing, because in Visual Basic Nothing
        ''' compares equal to "". Any other value goes to CBool, so "True" or "1" give True and
        ''' "False" or "0" give False. Text that CBool cannot read raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry with no send-mode filtering, so NotRegistered and SipFax entries
        ''' are kept. The result matches sourceList in order and count.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection()
            For Each source As DataObjectV52.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Builds the item with SetDefault(True) before handing it to
        ''' CTransferByReflection.Transfer, so the transfer starts from default values rather than
        ''' from a bare new object. The edit flag is then set explicitly through GetEditFlag.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr

            Dim dest As New DataObjectV5211.Device.Address.CAbbr()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
