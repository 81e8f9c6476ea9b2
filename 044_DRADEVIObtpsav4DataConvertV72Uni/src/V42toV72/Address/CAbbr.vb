' Converts V42 address-book abbreviated entries into V72 ones by two routes. CreateCollection and
' MoveCollection copy fields one by one through ConvertItem, and only for entries whose send mode
' IsEnableSendMode accepts. CreateCollection builds a new collection, while MoveCollection writes
' into existing V72 slots flagged Changed or Appended. Convert, for one entry or a whole list,
' starts from a V72 default object, copies matching properties by reflection and applies no
' send-mode filter. Every route finishes by setting EditFlag through Common.CCommon.GetEditFlag.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V42toV72.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a fresh V72 collection holding a converted copy of each listable source entry, in
        ''' source order. Entries that IsEnableSendMode rejects are dropped, so the result can be
        ''' shorter than the source, and an empty source gives an empty collection. Passing Nothing
        ''' to ConvertItem makes it allocate a new V72 entry each time.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V42.Address.CAbbrCollection) As V72.Address.CAbbrCollection
            Dim dest As New V72.Address.CAbbrCollection()
            For Each entry As V42.Address.CAbbr In sourceList
                'アドレス帳登録可能なデバイスの場合のみ(リスト対象)
                If CAbbr.IsEnableSendMode(entry) = True Then
                    dest.Add(CAbbr.ConvertItem(entry, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Overwrites existing V72 entries in place rather than adding new ones, and returns how
        ''' many were overwritten. The first pass records, in ascending order, the positions from
        ''' intStartIndex onward whose EditFlag is Changed or Appended. The second pass walks the
        ''' source in order and converts each listable Registered or Deleted entry into the next
        ''' recorded position. Example: dest flags at 2..5 are Changed, Registered, Appended,
        ''' Changed and intStartIndex is 2, so the slots are 2, 4, 5; with five qualifying source
        ''' entries the first three land in 2, 4 and 5, and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V42.Address.CAbbrCollection, ByRef destList As V72.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' Grows by one element per matching slot and stays Nothing when no slot matches, which
            ' is why the second pass only runs when intArrayCount is above zero.
            Dim intIndex As Integer()
            Dim intArrayCount As Integer = 0
            ' Serves both as the position of the next slot to fill and as the return value.
            Dim intSoutceIndex As Integer = 0
            ' The comparison is strict. With four entries and intStartIndex 4, nothing is scanned
            ' and 0 is returned.
            If intStartIndex < destList.Count Then
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case CEnumDefine.EEditFlag.Changed, CEnumDefine.EEditFlag.[Appended]
                            ' ReDim Preserve extends the array to intArrayCount + 1 elements while
                            ' keeping the indices already stored.
                            ReDim Preserve intIndex(intArrayCount)
                            intIndex(intArrayCount) = i
                            intArrayCount = intArrayCount + 1
                        Case Else
                    End Select
                Next

                If intArrayCount > 0 Then
                    For Each entry As V42.Address.CAbbr In sourceList
                        Select Case entry.EditFlag
                            Case V42.Common.CEnumDefine.EEditFlag.Registered, V42.Common.CEnumDefine.EEditFlag.Registered, V42.Common.CEnumDefine.EEditFlag.Deleted
                                If CAbbr.IsEnableSendMode(entry) = True Then
                                    ' Each qualifying source entry takes the next remaining slot.
                                    ' Once all intArrayCount slots are filled, the remaining
                                    ' entries are not moved. Entries with other flags or unlistable
                                    ' send modes take no slot.
                                    If intSoutceIndex >= intArrayCount Then Exit For
                                    ' The slot is non-Nothing, because its EditFlag was read in
                                    ' the first pass, so ConvertItem writes into the existing
                                    ' object. Properties that ConvertItem does not assign keep the
                                    ' values the dest entry already had.
                                    CAbbr.ConvertItem(entry, destList(intIndex(intSoutceIndex)))
                                    intSoutceIndex = intSoutceIndex + 1
                                End If
                            Case Else
                        End Select
                    Next
                End If
            End If

            Return intSoutceIndex
        End Function

        ''' <summary>
        ''' Decides whether an entry can be listed. The NONE and NotRegistered send modes give
        ''' False, and every other value WhatIsMySendMode returns gives True, including any value
        ''' not named in the Select.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V42.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode()
                Case V42.Common.CEnumDefine.SendModeType.NONE
                    Return False
                Case V42.Common.CEnumDefine.SendModeType.NotRegistered, V42.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            '選択されたSendModeの場合のみ実行
            Return True

        End Function

        ''' <summary>
        ''' Copies the V42 entry field by field into dest, creating dest first when it is Nothing.
        ''' Because dest is ByRef, a caller's Nothing variable is replaced with the new object,
        ''' which is also returned. Only the listed fields are written, so a reused dest keeps its
        ''' other values. The nested With blocks dereference sub-objects on both sides, so each of
        ''' them must already exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V42.Address.CAbbr, ByRef dest As V72.Address.CAbbr) As V72.Address.CAbbr
            If dest Is Nothing Then
                dest = New V72.Address.CAbbr()
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object rather than copied:
                ' UseReferLicence becomes "Level" and ReferGroupNo becomes "0" whatever the source
                ' held, and only ReferPossibleLevel is carried over.
                .ReferLicence = New V72.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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

                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the entry-level AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '-->2013.06.28
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        '<--2013.06.28
                    End With
                End With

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
                                ' The V42 resolution values are passed through ChengeBoolean,
                                ' which takes a String, to produce the V72 Boolean flags.
                                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                ' EditFlag is set last and is mapped from the source flag through
                ' Common.CCommon.GetEditFlag rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns a flag string into a Boolean. An empty string, or Nothing, which VB string
        ''' equality treats the same, gives False. Any other text goes to CBool, so "True" or
        ''' "False" in any letter case converts, and so does numeric text, where zero gives False
        ''' and any other number gives True. Text that CBool cannot read raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Converts every entry through the reflection-based single-entry Convert with no send-mode
        ''' filter, so the result has one entry per source entry, in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V42.Address.CAbbrCollection) As V72.Address.CAbbrCollection
            Dim dest As New V72.Address.CAbbrCollection()
            For Each entry As V42.Address.CAbbr In sourceList
                dest.Add(CAbbr.Convert(entry))
            Next
            Return dest
        End Function

        ''' <summary>
        ''' SetDefault(True) runs first so that V72 properties without a V42 counterpart keep their
        ''' defaults, and the reflection transfer then overwrites the ones it matches. EditFlag is
        ''' assigned afterwards, so it holds the mapped value whether or not the transfer touched
        ''' it.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V42.Address.CAbbr) As V72.Address.CAbbr
            Dim dest As New V72.Address.CAbbr()

            dest.SetDefault(True)

            '同一クラス名の同一プロパティをコピーする
            Call CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
