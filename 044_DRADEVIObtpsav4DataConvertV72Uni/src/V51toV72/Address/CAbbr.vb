' Converts V51 CAbbr destination entries into the V72 model, by two separate routes. ConvertItem
' copies fields one by one and is used by two callers. CreateCollection builds a new list and
' drops entries whose send mode IsEnableSendMode rejects. MoveCollection writes source entries
' into qualifying slots of an existing V72 list. The Convert overloads instead apply defaults, run
' CTransferByReflection.Transfer and keep every entry. Every route ends by mapping EditFlag
' through Common.CCommon.GetEditFlag, and all members are Shared, so no state is kept between
' calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataConvertV23
Imports DRADEVIO.bt.psa.v4.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV31
Imports DRADEVIO.bt.psa.v4.DataConvertV32
Imports DRADEVIO.bt.psa.v4.DataConvertV32.BizHub.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV401

Namespace V51toV72.Address
    Public Class CAbbr
        ''' <summary>
        ''' 1. 目的地一覧
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection
            ' Each call returns a fresh list, and an empty source yields an empty list.
            Dim destList As Device.Address.CAbbrCollection
            destList = New Device.Address.CAbbrCollection
            For Each abbr As DataObjectV51.Device.Address.CAbbr In sourceList
                ' Entries with a rejected send mode are dropped, so the result can be shorter than
                ' the source and positions need not line up with it.
                If IsEnableSendMode(abbr) = True Then
                    ' Passing Nothing makes ConvertItem allocate a new V72 entry for each kept
                    ' source item.
                    destList.Add(ConvertItem(abbr, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 2.目的地候補一覧
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, _
                                                        ByRef destList As Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' IndexArray stays Nothing when no slot qualifies, which is why the second loop is
            ' guarded by indexCount rather than by the array.
            Dim IndexArray() As Integer = Nothing
            Dim indexCount As Integer = 0
            ' Counts the slots actually overwritten; this is the value returned to the caller.
            Dim destIndexCount As Integer = 0
            Dim loopIndex As Integer = 0

            With destList
                ' Runs only when intStartIndex is below Count. With 5 entries, a start of 4
                ' scans slot 4, while a start of 5 or more leaves the list untouched and
                ' returns 0.
                If (intStartIndex < .Count) Then
                    For loopIndex = intStartIndex To .Count - 1
                        ' Only slots whose EditFlag equals the enum values cast from 2 or 4 can
                        ' receive a source entry; every other slot is left as it is.
                        Select Case .Item(loopIndex).EditFlag
                            Case CType(2, Device.Common.CEnumDefine.EEditFlag), CType(4, Device.Common.CEnumDefine.EEditFlag)
                                ' The array grows by one per hit and keeps earlier indices, so the
                                ' collected positions stay in ascending order.
                                ReDim Preserve IndexArray(indexCount)
                                IndexArray(indexCount) = loopIndex
                                indexCount += 1
                            Case Else
                        End Select
                    Next

                    ' Example: with 5 destination entries, a start of 1 and flagged slots at 1 and
                    ' 3, IndexArray is {1, 3} and indexCount is 2.
                    If indexCount > 0 Then
                        For Each abbr As DataObjectV51.Device.Address.CAbbr In sourceList
                            Select Case abbr.EditFlag
                                ' Only source entries flagged Appended, Modified or Registered are
                                ' candidates, and other flags never use up a slot.
                                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' An entry with a rejected send mode is skipped without using
                                    ' up a slot, so the next candidate takes that slot.
                                    If IsEnableSendMode(abbr) = True Then
                                        ' Slots are filled in source order. Once every free slot is
                                        ' filled, the remaining qualifying source entries are not
                                        ' moved.
                                        If destIndexCount >= indexCount Then Exit For
                                        ' The existing slot object is passed in, so ConvertItem
                                        ' overwrites its fields in place and it keeps its position
                                        ' in the list. Continuing the example, the first two
                                        ' candidates land in slots 1 and 3, and any third
                                        ' candidate is left out.
                                        ConvertItem(abbr, .Item(IndexArray(destIndexCount)))
                                        destIndexCount += 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns how many slots were filled, for example 2 in the trace above, or 0 when
            ' nothing qualified or the start index was out of range.
            Return destIndexCount
        End Function

        ''' <summary>
        ''' Shared filter for CreateCollection and MoveCollection: False for the IPAddressFax and
        ''' NotRegistered send modes, True for any other value WhatIsMySendMode returns.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.IPAddressFax, _
                     DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 1項目の変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, _
                                           ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr

            ' Because dest is ByRef, the caller's variable also receives the newly created object.
            ' When dest is already set, its existing object is reused and overwritten.
            If IsNothing(dest) Then
                dest = New DataObjectV72.Device.Address.CAbbr()
            End If


            With dest
                ' Top-level identity fields are copied straight across with no conversion.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object, so only ReferPossibleLevel comes from
                ' the source. UseReferLicence is always "Level" and ReferGroupNo is always "0",
                ' whatever the source held.
                .ReferLicence = New Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested objects from here on are written into, not created, so they must
                ' already exist on dest. Any of their members not listed here keep the values dest
                ' already had.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
                        ' Each send mode copies only the members named here, field by field.
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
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
                        ' This AddressInfo.AbbrNo is separate from the top-level AbbrNo copied
                        ' earlier, and both come from their matching source members.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' FaxConfiguration follows the same rule: its sub-objects must already exist on
                ' dest and only the listed members are assigned.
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
                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The source resolution flags are strings while the V72 flags are
                            ' Boolean, so each one goes through ChengeBoolean. An empty source
                            ' value becomes False instead of failing the cast.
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
                ' EditFlag is assigned last, so both CreateCollection and MoveCollection results
                ' carry the mapped V51 flag rather than any flag the slot had before.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Boolean以外の文字列を除外するコード
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing compares equal to "", so both a missing and an empty value give
            ' False.
            If strParam = "" Then
                Return False
            Else
                ' CType uses VB string conversion: "True" or "False" in any letter case convert,
                ' and numeric text gives True for non-zero values. Any other text throws
                ' InvalidCastException, which propagates out of ConvertItem.
                Return CType(strParam, Boolean)
            End If
        End Function

        ''' <summary>
        ''' 一括変換インターフェース
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) _
                                               As DataObjectV72.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this path applies no send-mode filter. Each source entry
            ' produces exactly one destination entry, in source order.
            Dim destCollection As New Device.Address.CAbbrCollection

            For Each item As DataObjectV51.Device.Address.CAbbr In sourceList
                ' Resolves to the single-item overload below, which uses the reflection route
                ' rather than ConvertItem.
                destCollection.Add(Convert(item))
            Next

            Return destCollection
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) _
                                       As DataObjectV72.Device.Address.CAbbr

            Dim dest As Device.Address.CAbbr = New Device.Address.CAbbr()
            ' Defaults are set first, so anything the transfer does not write keeps its default
            ' value.
            dest.SetDefault(True)
            ' The transfer runs after the defaults, so whatever it writes replaces them.
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' EditFlag is assigned after the transfer, so the final value always comes from
            ' GetEditFlag, whatever the transfer wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
