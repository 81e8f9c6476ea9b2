' Converts address-book abbreviation entries from the V53 data objects into V612 ones, in two
' styles. ConvertItem copies fields by hand and fixes the reference-licence values.
' CreateCollection uses it to build a new list, and MoveCollection uses it to overwrite existing
' V612 entries in place; both skip entries whose send mode is NotRegistered. The Convert overloads
' instead start from a defaulted V612 object, copy by reflection through CTransferByReflection,
' and keep every entry. Every path maps the edit flag through CCommon.GetEditFlag rather than
' copying it.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV612.Address
''' <summary>
''' Holds only shared functions and keeps no state between calls, so each call works solely on the
''' lists and items passed in.
''' </summary>
Public Class CAbbr



    ''' <summary>
    ''' Builds a fresh V612 list with one newly created item for each V53 entry whose send mode is
    ''' not NotRegistered, in source order. An empty source gives an empty list, and the result can
    ''' be shorter than the source.
    ''' </summary>
    Shared Function CreateCollection( _
           ByVal sourceList As V53.Device.Address.CAbbrCollection) As V612.Device.Address.CAbbrCollection
        Dim autoAbbr As New V612.Device.Address.CAbbrCollection
        Dim abbr As V53.Device.Address.CAbbr
        For Each abbr In sourceList
            ' Passing Nothing makes ConvertItem allocate a new V612 item, so no two entries in the
            ' result share an object.
            If IsEnableSendMode(abbr) Then
                autoAbbr.Add(ConvertItem(abbr, Nothing))
            End If
        Next
        Return autoAbbr
    End Function

    ''' <summary>
    ''' Reuses existing V612 entries instead of appending. It reserves every destination slot at or
    ''' after intStartIndex whose edit flag is Modified, then fills those slots in order with the
    ''' Modified, sendable source entries, and returns how many it filled. Example: slots 2 and 5
    ''' are Modified and three source entries qualify; the first goes into slot 2, the second into
    ''' slot 5, the third is ignored, and 2 is returned. Reserved slots that get no source entry
    ''' keep their old data.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection, _
                                            ByRef destList As V612.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Holds the destination indexes of the reserved slots in ascending order. It stays Nothing
        ' when no slot qualifies, and the intIndex > 0 check keeps it from being read in that
        ' case.
        Dim intAbbrIndex() As Integer = Nothing
        Dim intIndex As Integer = 0
        ' Counts the slots filled so far; it is both the position of the next slot to use and the
        ' return value.
        Dim intConvertCount As Integer = 0
        Dim abbr As V53.Device.Address.CAbbr
        With destList
            ' If intStartIndex is beyond the last index, nothing is done and 0 is returned.
            ' Example: Count 5, start 4 gives 4 <= 4, which is True.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case CType(.Item(i), V612.Device.Address.CAbbr).EditFlag
                        Case V612.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                V612.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one on each hit, so its length equals intIndex
                            ' once the increment below has run.
                            ReDim Preserve intAbbrIndex(intIndex)
                            intAbbrIndex(intIndex) = i
                            intIndex = intIndex + 1
                        Case Else
                    End Select
                Next
                ' Skips the source walk entirely when no slot was reserved, so 0 is returned.
                If intIndex > 0 Then
                    Dim cabbr As V612.Device.Address.CAbbr
                    ' Source order decides which entry lands in which slot. Entries visited after
                    ' the slots run out are still checked but not converted.
                    For Each abbr In sourceList
                        Select Case abbr.EditFlag
                            Case V53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    V53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    V53.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' A source entry must pass both the flag filter and the send-mode
                                ' filter before it takes a slot. The Nth qualifying entry goes
                                ' into the Nth slot, while slots remain.
                                If IsEnableSendMode(abbr) AndAlso intConvertCount < intIndex Then
                                    ' ConvertItem receives an existing object here, so it writes
                                    ' into that object instead of creating one. Fields that
                                    ' ConvertItem does not set keep the values the slot already
                                    ' had.
                                    cabbr = (CType(destList, V612.Device.Address.CAbbrCollection))(intAbbrIndex(intConvertCount))
                                    ConvertItem(abbr, cabbr)
                                    ' Stores the same reference back into the slot. Because
                                    ' ConvertItem was given a non-Nothing object, it does not
                                    ' replace the entry with a different one.
                                    CType(destList, V612.Device.Address.CAbbrCollection)(intAbbrIndex(intConvertCount)) = cabbr
                                    intConvertCount = intConvertCount + 1
                                End If

                            Case Else

                        End Select
                    Next
                End If

            End If
        End With
        ' Returns 0 when intStartIndex lies past the end, when no slot is reserved, or when no
        ' source entry qualifies.
        Return intConvertCount
    End Function

    ''' <summary>
    ''' Reports whether an entry may be converted: False only when its send mode is NotRegistered,
    ''' and True for every other value.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As V53.Device.Address.CAbbr) As Boolean
        Dim ret As Boolean = True
        Select Case source.WhatIsMySendMode
            Case V53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                ret = False
            Case Else

        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Copies an entry field by field into dest and returns the object dest refers to, creating
    ''' dest first when it is Nothing. Because dest is ByRef, the caller's variable is updated too.
    ''' Nested settings are written into the objects dest already holds rather than replaced, except
    ''' ReferLicence, which is always rebuilt.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53.Device.Address.CAbbr, ByRef dest As V612.Device.Address.CAbbr) As V612.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New V612.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is rebuilt rather than copied. The use mode is fixed to Level and the
            ' group number to 0, and only the possible level comes from the source; the source's
            ' use mode and group number are never read.
            .ReferLicence = New V612.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            '---------------------------------------------------------------------
            ' 送信連携設定
            '---------------------------------------------------------------------
            '-----------------------------------------------------------------
            With .SendConfiguration
                ' Every transport block below (email, FTP, SMB, box, fax, Ifax, SIP fax, IP fax
                ' and WebDAV) is copied whatever SendMode says, so settings for inactive modes
                ' carry across too.
                .SendGroup = source.SendConfiguration.SendGroup
                '-----------------------------------------------------------------
                ' NotificationMode Group
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                '-----------------------------------------------------------------
                ' EmailInfo Group
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '-----------------------------------------------------------------
                ' Address Group
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    '-----------------------------------------------------------------
                    ' EMAIL mode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    '-----------------------------------------------------------------
                    ' FTP mode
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
                    '-----------------------------------------------------------------
                    ' SMB mode
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    '-----------------------------------------------------------------
                    ' BOX mode
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    '-----------------------------------------------------------------
                    ' FAX mode
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    '-----------------------------------------------------------------
                    ' Ifax mode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    '-----------------------------------------------------------------
                    ' Sipfax mode
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    '-----------------------------------------------------------------
                    'IPAddress mode
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    '-----------------------------------------------------------------
                    ' Webdav mode
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    '-----------------------------------------------------------------
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' The S/MIME setting is copied member by member into dest's existing object,
                    ' while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
                '-----------------------------------------------------------------
            End With
            '送信連携設定 END -----------------------------------------------------------------
            '-----------------------------------------------------------------
            ' FaxConfiguration
            With .FaxConfiguration
                ' Only the model is taken from NetworkFaxMode. The common, send and Ifax groups
                ' that follow are copied member by member into dest's existing objects.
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
                '-----------------------------------------------------------------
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
                '-----------------------------------------------------------------
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V53 resolution flags are strings while the V612 ones are
                            ' Boolean, so each one passes through ChengeBoolean, which turns an
                            ' empty string into False.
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
            ' Set last and mapped through CCommon.GetEditFlag rather than copied, because the two
            ' versions use separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Turns a V53 string flag into a Boolean. An empty string gives False; in VB, Nothing compares
    ''' equal to "" and so also gives False. Any other value goes to CBool, which accepts True/False
    ''' text and numeric strings (nonzero is True) and throws InvalidCastException on other text,
    ''' which aborts the whole item conversion.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim bolRet As Boolean
        If strParam = "" Then
            bolRet = False
        Else
            bolRet = CBool(strParam)
        End If
        Return bolRet
    End Function

    ''' <summary>
    ''' Converts every entry, with no send-mode filter, into a new list in source order by calling
    ''' the single-item overload.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V612.Device.Address.CAbbrCollection
        Dim destList As New V612.Device.Address.CAbbrCollection
        Dim source As V53.Device.Address.CAbbr
        For Each source In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function
    ''' <summary>
    ''' Reflection-based counterpart of ConvertItem. The new object first gets its defaults, then
    ''' CTransferByReflection copies members from the source onto it, so members the transfer does
    ''' not fill keep their defaults.
    ''' </summary>
    Public Shared Function Convert(ByVal source As V53.Device.Address.CAbbr) As V612.Device.Address.CAbbr
        Dim dest As New V612.Device.Address.CAbbr
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        ' Assigned after the transfer so that the mapped flag replaces anything the reflection
        ' copy wrote to EditFlag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function


End Class
End Namespace
