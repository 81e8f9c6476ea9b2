Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V32tov5211.Common

Namespace V32tov5211.Address

    Public Class CAbbr


        ''' <summary>
        ''' CAbbrCollection作成関数
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

            ' Builds a new list rather than changing an existing one, so the result holds only the
            ' converted entries, in source order. An empty source, or one where every entry is
            ' NotRegistered, gives an empty list.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

            For Each element As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList

                If IsEnableSendMode(element) = True Then
                    ' Passing Nothing makes ConvertItem allocate a new destination object for each
                    ' kept entry, so no two list items share an instance.
                    destList.Add(ConvertItem(element, Nothing))
                End If

            Next

            Return destList

        End Function

        ''' <summary>
        ''' CAbbrCollection上書き関数
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim j As Integer
            ' localIndex starts as Nothing and grows by one element for each eligible slot through
            ' ReDim Preserve. After the first loop it holds, in ascending order, the positions of
            ' destination entries that may be overwritten, and localCounter holds how many there
            ' are.
            Dim localIndex() As Integer = Nothing
            Dim localCounter As Integer = 0
            ' intResult counts the slots written so far and is also the index into localIndex for
            ' the next write; it becomes the return value.
            Dim intResult As Integer = 0

            ' When intStartIndex is destList.Count or beyond, nothing is overwritten and 0 is
            ' returned.
            If intStartIndex < destList.Count Then

                ' For example, destList has five entries and intStartIndex is 2; entries 2 and 4
                ' are flagged Appended or Modified and entry 3 is not. This loop then leaves
                ' localIndex = {2, 4} and localCounter = 2.
                For i = intStartIndex To destList.Count - 1

                    ' Only destination entries already marked Appended or Modified are eligible
                    ' slots; entries with any other flag never receive source data.
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            'Ok
                        Case Else
                            Continue For
                    End Select

                    ReDim Preserve localIndex(localCounter)
                    localIndex(localCounter) = i
                    localCounter = localCounter + 1

                Next

                ' With no eligible slot, the source is not read at all and 0 is returned.
                If localCounter > 0 Then

                    For Each element As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList

                        ' A source entry is a candidate only when its flag is Appended, Deleted or
                        ' Modified; entries with any other flag are passed over and use up no
                        ' slot.
                        Select Case element.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The nth qualifying source entry is written to slot
                                ' localIndex(n). Once the collected slots run out, the remaining
                                ' source entries are not moved. Surplus slots are left untouched.
                                If IsEnableSendMode(element) = True Then
                                    ' Continuing the example, three qualifying source entries fill
                                    ' slots 2 and 4. The third reaches this check with intResult =
                                    ' 2, and the method returns 2.
                                    If intResult >= localCounter Then Exit For
                                    ' The slot object already in the list is passed in, so
                                    ' ConvertItem overwrites its fields in place, EditFlag
                                    ' included, instead of adding a new entry; the list's size and
                                    ' order stay unchanged.
                                    ConvertItem(element, destList.Item(localIndex(intResult)))
                                    intResult = intResult + 1
                                End If

                        End Select

                    Next

                End If

            End If

            ' The count equals the number of slots written, so it never exceeds localCounter and
            ' is 0 whenever no slot or no source entry qualified.
            Return intResult

        End Function

        ''' <summary>
        ''' Decides whether an entry is carried over. It answers False only for the NotRegistered
        ''' send mode and True for every other value, so both collection methods drop unregistered
        ''' entries.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean

            Dim isEnable As Boolean
            isEnable = False


            Select Case source.WhatIsMySendMode

                ' Every value listed here is NotRegistered, so this branch matches that single
                ' mode and leaves isEnable False.
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered

                Case Else
                    isEnable = True

            End Select

            Return isEnable

        End Function

        ''' <summary>
        ''' Fills dest with every mapped field of one entry, creating dest first when it is Nothing.
        ''' The same object is stored back through the ByRef parameter and also returned, so callers
        ''' may use either. The nested With blocks dereference sub-objects such as
        ''' SendConfiguration, FaxConfiguration and their children on both sides, so none of these
        ''' may be Nothing. Otherwise a NullReferenceException is raised partway and dest is left
        ''' partly filled.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

            If dest Is Nothing Then

                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr()

            End If

            With dest

                ' Most values are assigned as they stand. Only the Ifax capability and resolution
                ' flags and EditFlag pass through CCommon helpers, so those are the only places
                ' where a conversion step is applied.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The per-transport settings (e-mail, FTP, SMB, box, fax, Ifax, SIP fax, IP
                ' address fax, WebDAV) are all copied whichever SendMode is selected, so the
                ' transports not in use keep whatever the source held.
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
                    'NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxCommonMode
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

                    'IfaxMode
                    With .IfaxMode

                        With .Capability

                            ' The source Ifax capability and resolution values go through
                            ' CCommon.ChengeBoolean to fill the destination's Is-prefixed
                            ' properties, while the paper and compression flags below are assigned
                            ' directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            'ResolutionCapability
                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'Compresion
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With

                    End With

                End With

                ' EditFlag is mapped through CCommon.GetEditFlag because the two versions declare
                ' EEditFlag in separate CEnumDefine types. When MoveCollection calls this method,
                ' the mapped value replaces the flag the overwritten slot had.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

    End Class


End Namespace
