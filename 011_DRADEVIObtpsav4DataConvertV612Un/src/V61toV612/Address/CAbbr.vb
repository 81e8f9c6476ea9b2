' Converts abbreviated-address entries from the V61 data objects into their V612 counterparts. It
' can build a fresh collection, or it can write onto entries that already sit in a V612
' collection. CreateCollection and MoveCollection both filter source entries through
' IsEnableSendMode. Each kept entry is copied field by field by ConvertItem, which also maps the
' edit flag through CCommon.GetEditFlag. MoveCollection needs a V612 list that already holds
' Appended or Modified entries, because it writes onto those entries rather than adding new ones.
' The Convert overloads take a separate path: they keep every entry and move its values with
' CTransferByReflection onto a defaulted V612 object.
Imports V612Police = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports V61Police = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports V612Common = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports V61Common = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V61toV612.Common

Namespace V61toV612.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V612 collection holding only the source entries whose send mode passes
        ''' IsEnableSendMode, in source order. Each one is converted onto a new object because
        ''' Nothing is passed as the destination. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V61Police.CAbbrCollection) As V612Police.CAbbrCollection
            Dim ret As New V612Police.CAbbrCollection
            For Each abbr As V61Police.CAbbr In sourceList
                If IsEnableSendMode(abbr) Then
                    ret.Add(ConvertItem(abbr, Nothing))
                End If
            Next
            Return ret
        End Function

        ''' <summary>
        ''' From intStartIndex onward, overwrites the destList entries flagged Appended or Modified
        ''' with converted source entries, and returns how many were written. It returns 0 when
        ''' intStartIndex is past the end of destList, or when no entry from there on has either
        ''' flag.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V61Police.CAbbrCollection, ByRef destList As V612Police.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the destList indexes of the slots to overwrite. It stays Nothing until a first
            ' slot is found, then grows by one with ReDim Preserve for each slot, so lengthUpdate
            ' is always its length.
            Dim arrayUpdate() As Integer = Nothing
            Dim lengthUpdate As Integer
            ' Number of slots already filled, which is both the position of the next slot in
            ' arrayUpdate and the value returned.
            Dim count As Integer

            lengthUpdate = 0
            With destList
                ' The scan runs only when intStartIndex is at or before the last index of destList.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Entries with any other edit flag keep their data. For example, with
                        ' intStartIndex 2 and only the entries at 3 and 4 flagged Appended or
                        ' Modified, arrayUpdate becomes {3, 4} and lengthUpdate becomes 2.
                        Select Case .Item(i).EditFlag
                            Case V612Common.CEnumDefine.EEditFlag.Appended, V612Common.CEnumDefine.EEditFlag.Modified
                                'Update Collection
                                ReDim Preserve arrayUpdate(lengthUpdate)

                                arrayUpdate(lengthUpdate) = i
                                lengthUpdate = lengthUpdate + 1
                        End Select
                    Next

                    If lengthUpdate > 0 Then
                        'update list
                        count = 0
                        For Each abbr As V61Police.CAbbr In sourceList
                            ' Source entries flagged Appended, Modified or Deleted are candidates,
                            ' so a deleted source entry also takes a slot. Entries with any other
                            ' flag are passed over without using one.
                            Select Case abbr.EditFlag
                                Case V61Common.CEnumDefine.EEditFlag.Appended, V61Common.CEnumDefine.EEditFlag.Modified _
                                    , V61Common.CEnumDefine.EEditFlag.Deleted
                                    'ket hop xoa va update
                                    If IsEnableSendMode(abbr) AndAlso count < lengthUpdate Then
                                        ' Kept source entries fill the slots one by one in
                                        ' collection order. Kept source entries beyond the slots
                                        ' found are not moved. For example, slots at 3 and 7
                                        ' receive the first and second kept entries.
                                        ConvertItem(abbr, .Item(arrayUpdate(count)))
                                        count = count + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' count only grows while it is below lengthUpdate, so the result is the smaller of the
            ' number of slots found and the number of kept candidates. For example, 2 slots and 5
            ' kept candidates return 2.
            Return count
        End Function

        ''' <summary>
        ''' Decides whether an entry is converted at all. It returns False only when
        ''' WhatIsMySendMode is NotRegistered, and True for every other send mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V61Police.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case V61Common.CEnumDefine.SendModeType.NotRegistered, V61Common.CEnumDefine.SendModeType.NotRegistered, _
                         V61Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Copies source onto dest field by field and returns dest. When dest is Nothing, a new
        ''' V612 object is created and, because dest is ByRef, it is also stored in the caller's
        ''' variable. An existing dest is written into in place, which is how MoveCollection
        ''' overwrites its slots.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V61Police.CAbbr, ByRef dest As V612Police.CAbbr) As V612Police.CAbbr
            If dest Is Nothing Then
                dest = New V612Police.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object rather than copied. UseReferLicence
                ' is always Level, ReferGroupNo is always 0, and only ReferPossibleLevel comes
                ' from source, so any licence settings dest already held are dropped.
                .ReferLicence = New V612Police.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel 'SmartUI  
                .ReferLicence.ReferGroupNo = "0"

                ' The nested blocks below assign into sub-objects that dest already holds instead
                ' of creating them. SendConfiguration, FaxConfiguration and their children must
                ' therefore be non-Nothing on dest, or these lines raise a NullReferenceException.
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
                        ' The settings of every address mode are copied whatever SendMode says, so
                        ' fields belonging to modes other than the selected one are carried over
                        ' as they are.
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

                        'Added below lines to support adding n-fold inforamtion besides current configurations
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With


                End With


                'FaxConfiguration
                With .FaxConfiguration
                    ' The fax sections follow the same pattern: each V612 member is read from the
                    ' matching nested path under source.FaxConfiguration.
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

                    'Fax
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
                    'Ifax
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V61 resolution flags are strings and the V612 ones are
                                ' Boolean, so each passes through ChengeBoolean. For example, an
                                ' empty Resol200_100 gives False and "True" gives True.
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


                ' The edit flag is set last and translated between the V61 and V612 enum types by
                ' CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Maps an empty string to False, and Nothing too, since VB compares Nothing as equal to an
        ''' empty string. Anything else goes to CBool, which accepts True or False in any letter
        ''' case and numeric text where 0 gives False; other text raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this keeps every source entry whatever its send mode. Each one
        ''' is converted with the reflection-based overload below, in source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V61Police.CAbbrCollection) As V612Police.CAbbrCollection
            Dim list As New V612Police.CAbbrCollection
            For Each item As V61Police.CAbbr In sourceList
                list.Add(Convert(item))
            Next
            Return list
        End Function

        Public Shared Function Convert(ByVal source As V61Police.CAbbr) As V612Police.CAbbr
            Dim item As New V612Police.CAbbr
            ' Defaults are applied first, so any V612 member that the transfer leaves unwritten
            ' keeps its default value.
            item.SetDefault(True)

            Dim target As Object = item
            CTransferByReflection.Transfer(source, target)

            ' EditFlag is set after the transfer, so the value mapped by GetEditFlag replaces
            ' anything the transfer wrote there.
            item.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return item
        End Function
    End Class
End Namespace
