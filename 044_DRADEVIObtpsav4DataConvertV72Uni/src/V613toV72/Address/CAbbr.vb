' Converts V613 short-dial address book entries into V72 entries, either into a new collection or
' into chosen slots of an existing one. CreateCollection and MoveCollection both pass entries
' through IsEnableSendMode and then copy them field by field with ConvertItem. The Convert
' overloads instead copy every entry through a reflection transfer, with no send-mode filter.
' MoveCollection reuses destination entries flagged Appended or Deleted, overwriting their
' contents but keeping their AbbrNo. Every path maps the edit flag through CCommon.GetEditFlag
' after the copy.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Namespace V613toV72.Address
    ''' <summary>
    ''' アドレス帳(短縮)の設定値をコピー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' アドレス帳(短縮)の設定値をコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            ' Builds a fresh collection. Entries whose send mode is NotRegistered are dropped and
            ' the rest are converted in source order, so an empty or all-unregistered source gives
            ' an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection()
            For Each item As DataObjectV613.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(item) = True Then
                    ' Passing Nothing makes ConvertItem create a new V72 entry, so no destination
                    ' object is shared between list items.
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return destList
        End Function

        ' ''' <summary>
        ' ''' アドレス帳(短縮)の設定値をコピー
        ' ''' </summary>
        ' ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection _
                                          , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection _
                                          , ByVal intStartIndex As Integer) As Integer

            ' retCnt counts filled slots and is the return value; intIndexes holds the destination
            ' positions that may be overwritten, and j is their count.
            Dim retCnt As Integer = 0
            Dim intIndexes() As Integer = Nothing
            Dim j As Integer = 0

            ' destList is ByRef, but only its items are changed here; no entry is added or
            ' removed, so its Count stays the same.
            With destList


                ' Returns 0 and leaves destList untouched unless at least one entry lies between
                ' intStartIndex and the end. For example, with 5 entries intStartIndex must be 4
                ' or less.
                If intStartIndex >= .Count Then Return retCnt

                ' Collects, in ascending order, each position from intStartIndex on whose V72 flag
                ' is Appended or Deleted. Example: with flags Registered, Deleted, Appended,
                ' Modified at positions 2 to 5 and intStartIndex 2, intIndexes becomes {3, 4} and
                ' j becomes 2.
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended,
                            DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Grows the array by one element per match while keeping the earlier
                            ' entries.
                            ReDim Preserve intIndexes(j)
                            intIndexes(j) = i '削除対象アイテムの配列内インデックスを記録
                            j += 1 '同上カウント
                    End Select
                Next
                ' With no reusable slot, the source is not read at all and 0 is returned.
                If j > 0 Then
                    For Each item As DataObjectV613.Device.Address.CAbbr In sourceList

                        ' Source entries marked DEL_, or carrying any flag not listed, take no
                        ' slot. Qualifying entries fill the recorded slots in source order; once
                        ' every slot is filled, the remaining qualifying entries are not moved.
                        Select Case item.EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered,
                                DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended,
                                DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The full-slot check sits inside this branch, so the loop only
                                ' stops when another qualifying entry appears after all slots are
                                ' taken.
                                If IsEnableSendMode(item) = True Then
                                    If retCnt >= j Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and written back
                                    ' afterwards. The entry thus keeps its position number while
                                    ' taking the rest of the source's settings, including its
                                    ' mapped edit flag.
                                    Dim strAbbrNo As String = .Item(intIndexes(retCnt)).AbbrNo
                                    ' Because the slot object is passed in, ConvertItem fills it
                                    ' in place instead of creating a new entry, so the returned
                                    ' reference is not needed.
                                    ConvertItem(item, .Item(intIndexes(retCnt)))
                                    .Item(intIndexes(retCnt)).AbbrNo = strAbbrNo
                                    retCnt += 1
                                End If

                            ' Deleted source entries are skipped and consume no slot.
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select

                    Next
                End If
            End With

            ' The result ranges from 0 to j. In the example above, three qualifying source entries
            ' would fill slots 3 and 4 and return 2.
            Return retCnt

        End Function


        ''' <summary>
        ''' Returns False only when the entry reports SendModeType.NotRegistered; any other send
        ''' mode counts as usable.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case SendModeType.NotRegistered _
                    , SendModeType.NotRegistered, SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 項目をコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr

            ' When a destination is supplied, that object is filled in place, and any field not
            ' assigned below keeps its previous value. When Nothing is passed, a new entry is
            ' created, and because dest is ByRef the caller's variable also receives it.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr()

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                ' The referral licence is always replaced by a new object in level mode with group
                ' 0. Only the permitted level comes from the source, so the source's group and
                ' mode settings are not carried over.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter.CReferLicence() With {.UseReferLicence = "Level", .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel, .ReferGroupNo = "0"}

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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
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
                            ' The V613 resolution capabilities are strings while the V72 ones are
                            ' Boolean, so each goes through ChengeBoolean, which turns empty text
                            ' into False.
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

                ' The flag is mapped last, after every other field, so the result carries the
                ' source's state in V72 terms.
                .EditFlag = DataConvertV72.UnityToUnity.V613toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that dest now refers to, so callers can use either.
            Return dest

        End Function

        ''' <summary>
        ''' Empty text gives False, and so does Nothing, which VB compares equal to "". Any other
        ''' text goes through VB's Boolean conversion, which accepts "True" and "False" and throws
        ''' InvalidCastException for text it cannot convert.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function
        ''' <summary>
        ''' アドレス帳(短縮)のリストをコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted, including those whose send
            ' mode is NotRegistered.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection()
            For Each item As DataObjectV613.Device.Address.CAbbr In sourceList
                ' Each entry goes through the single-item overload below, so order is kept and an
                ' empty source gives an empty collection.
                destList.Add(Convert(item))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' アドレス帳(短縮)項目をコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr()
            ' Defaults are applied before the transfer, so any property the transfer writes
            ' overrides them and any property it does not write keeps its default.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' Set after the transfer so that the mapped flag replaces whatever value the transfer
            ' wrote to EditFlag.
            dest.EditFlag = DataConvertV72.UnityToUnity.V613toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
