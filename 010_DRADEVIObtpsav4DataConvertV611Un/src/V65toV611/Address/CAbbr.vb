' Converts address-book abbreviation entries, and lists of them, from the V65 data objects into
' V611 data objects. ConvertItem copies the fields one by one. CreateCollection uses it to build a
' new V611 list from the V65 entries whose send mode is registered. MoveCollection instead writes
' Modified V65 entries into existing Modified slots of a V611 list, starting at a given index. The
' two Convert overloads take another route: they fill a defaulted V611 object through
' CTransferByReflection and apply no send-mode filter. Every path ends by mapping EditFlag through
' CCommon.GetEditFlag.
Imports System.Linq

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V65toV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Imports DevCom65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DevCom611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V65toV611.Address

    ''' <summary>
    ''' アドレス.帳短縮一覧クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V611 list in source order and skips the entries that IsEnableSendMode
        ''' rejects; for example, four source entries of which one is NotRegistered give a list of
        ''' three. Each kept entry is a new object because ConvertItem is passed Nothing, and an
        ''' empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection()

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(source)) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V611 entries in place rather than adding new ones. The slots are the
        ''' destList items at or after intStartIndex whose EditFlag is Modified, taken in index
        ''' order. They are filled by the source entries that are Modified and have a registered
        ''' send mode, taken in source order. The return value is the number of slots filled, and it
        ''' is 0 when there are no slots.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection, _
                     ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection, _
                     intStartIndex As Integer) As Integer

            ' aryDestIndexes collects the slot indexes and intDestCount counts them;
            ' intSourceIndex is both the next slot to fill and the number of slots already filled.
            Dim intDestIndex As Integer
            Dim intDestCount As Integer
            Dim aryDestIndexes() As Integer = Nothing
            intDestCount = 0
            Dim intSourceIndex As Integer = 0
            With destList
                ' Nothing is written unless intStartIndex is below Count. For example, with
                ' Count 5, start indexes 0 to 4 proceed and 5 returns 0.
                If (intStartIndex < .Count) Then
                    ' Items before intStartIndex are never considered as slots.
                    For intDestIndex = intStartIndex To (.Count - 1)
                        ' Only Modified items become slots, and items with any other EditFlag are
                        ' left untouched.
                        Select Case .Item(intDestIndex).EditFlag
                            Case DevCom611.CEnumDefine.EEditFlag.Modified, DevCom611.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per slot and keeps the earlier
                                ' indexes, so after the scan it holds exactly intDestCount indexes
                                ' in ascending order.
                                ReDim Preserve aryDestIndexes(intDestCount)
                                aryDestIndexes(intDestCount) = intDestIndex
                                intDestCount = intDestCount + 1
                            Case Else

                        End Select
                    Next intDestIndex
                    ' Worked example: Count 5, intStartIndex 1 and items 1 and 3 Modified give the
                    ' slots {1, 3}. With three eligible Modified source entries, the first is
                    ' written into item 1, the second into item 3, and the method returns 2.
                    If (intDestCount > 0) Then
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case DevCom65.CEnumDefine.EEditFlag.Modified, DevCom65.CEnumDefine.EEditFlag.Modified, DevCom65.CEnumDefine.EEditFlag.Modified
                                    ' A source entry must pass both the EditFlag check above and
                                    ' the send-mode check, so NotRegistered entries never use up a
                                    ' slot.
                                    If (IsEnableSendMode(source)) AndAlso intSourceIndex < intDestCount Then
                                        ' Eligible source entries beyond the slots are not moved.
                                        ' Fields ConvertItem does not assign keep the slot's
                                        ' previous values.
                                        ConvertItem(source, .Item(aryDestIndexes(intSourceIndex)))
                                        ' The index advances only after a write, which keeps slots
                                        ' and eligible source entries paired one to one.
                                        intSourceIndex = intSourceIndex + 1
                                    End If
                                Case Else
                            End Select
                        Next source
                    End If
                End If
            End With
            Return intSourceIndex
        End Function
        ''' <summary>
        ''' Treats an entry as sendable unless WhatIsMySendMode reports NotRegistered; every other
        ''' send mode returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DevCom65.CEnumDefine.SendModeType.NotRegistered, DevCom65.CEnumDefine.SendModeType.NotRegistered, DevCom65.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' [アドレス帳.短縮]変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr

            ' When a dest is given, it is updated in place and returned. When dest is Nothing, a
            ' new object is created, and because dest is ByRef the caller's variable also receives
            ' it.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced by a new object, so none of dest's earlier
                ' licence values survive. Only ReferPossibleLevel comes from the source; the use
                ' mode is fixed to "Level" and the group number to "0" whatever the source holds.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"   'デフォルト値

                ' From here on, values are written into nested objects that dest already holds,
                ' such as SendConfiguration, FaxConfiguration and their members. None of them is
                ' created here, so dest must already hold them.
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
                        ' Every address mode below (email, FTP, SMB, box, fax, IFAX, SIP fax,
                        ' IP-address fax and WebDAV) is copied whatever SendMode is, so the
                        ' inactive modes also carry their source values.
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

                        'SIP-FAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPAddress-FAX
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

                        ' S-MIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FAX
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
                                ' The V65 resolution flags are strings, and ChengeBoolean turns
                                ' each one into a Boolean, with an empty string giving False.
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
                ' EditFlag is set last through CCommon.GetEditFlag rather than assigned directly,
                ' because the source and destination use different EditFlag enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same instance that dest holds, so callers may use either the return
            ' value or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False, and any other string goes through CBool. "True" and "False"
        ''' are read by name, numeric text such as "0" or "1" gives False or True, and other text
        ''' throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        ''' Converts every entry through the reflection-based overload without the send-mode filter
        ''' that CreateCollection applies, so NotRegistered entries are kept and the output has the
        ''' same length and order as the source.
        ''' </summary>
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' SetDefault(True) runs first so that properties the transfer leaves unset keep their
        ''' default values. EditFlag is set after the transfer, so the mapped value is the one that
        ''' stays.
        ''' </summary>
        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            dest.SetDefault(True)
            ' The transfer writes into the same object that dest refers to, so its values appear
            ' in dest.
            CTransferByReflection.Transfer(source, CObj(dest))

            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function


    End Class

End Namespace
