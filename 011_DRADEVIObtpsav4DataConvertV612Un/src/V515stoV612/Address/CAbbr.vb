' Converts V515s address-book abbreviation entries into V612 entries, either into a new collection
' or over existing V612 items. CreateCollection and MoveCollection both use ConvertItem, which
' copies field by field, and both skip entries whose send mode is NotRegistered. Convert copies
' every entry by first calling SetDefault and then the reflection transfer, with no filtering.
' MoveCollection does not add items: it overwrites existing destination items flagged Appended or
' Modified from a start index onward, pairing them in order with Registered source entries. Every
' path ends by mapping the source edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.CommonAPI.v612
Imports V515s = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V515stoV612.Address
    Public Class CAbbr
        ''' <summary>
        '''  CollectionをConvertする
        ''' </summary>
        ''' <param name="sourceList">V515stoV515s形式のＣollection</param>
        ''' <returns>V515s形式のＣollection</returns>
        ''' <remarks>Converterの呼び出し時に呼ばれる
        '''          Collectionの件数分呼んでおく</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV515s.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            ' The result holds only entries that pass IsEnableSendMode, and dropped entries leave
            ' no gap, so it can be shorter than the source; for example, three entries with one
            ' NotRegistered give a collection of two.
            Dim dest = New V612.Device.Address.CAbbrCollection
            For Each element As V515s.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(element) Then
                    ' Passing Nothing makes ConvertItem allocate a new V612 entry, which is then
                    ' added here.
                    dest.Add(ConvertItem(element, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        '''  CollectionをConvertする(でもMove)
        ''' </summary>
        ''' <param name="sourceList">V515stoV520s形式のＣollection</param>
        ''' <returns>V515s形式のＣollection</returns>
        ''' <remarks>Converterの呼び出し時に呼ばれる
        '''          Collectionの件数分呼んでおく</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV515s.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' j counts the eligible destination slots, the dest array records their indices, and
            ' index counts how many slots were overwritten, which becomes the return value.
            Dim i As Integer
            Dim j As Integer = 0
            Dim dest As Integer() = Nothing
            Dim index As Integer = 0

            With destList
                ' Nothing is overwritten and 0 is returned unless intStartIndex is below .Count.
                ' For example, with 5 items a start index of 5 or more does nothing.
                If intStartIndex < .Count Then
                    '以降の作っても追加されたのなら
                    For i = intStartIndex To .Count - 1
                        ' Only items flagged Appended or Modified can be overwritten; any other
                        ' flag reaches Continue For, so that item is left untouched and not
                        ' recorded.
                        Select Case .Item(i).EditFlag
                            Case V612.Device.Common.CEnumDefine.EEditFlag.Appended
                                'nop
                            Case V612.Device.Common.CEnumDefine.EEditFlag.Modified
                                'nop
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per match and keeps earlier indices; for example,
                        ' with six items, start index 2 and flags Appended, Registered, Modified,
                        ' Appended at 2 to 5, dest becomes {2, 4, 5} and j is 3.
                        ReDim Preserve dest(j)
                        dest(j) = i
                        j += 1
                    Next
                    If j > 0 Then
                        '1件以上追加されているなら秒数だけ繰り返し
                        For Each source As V515s.Device.Address.CAbbr In sourceList
                            ' Sources are paired with slots by order: the n-th Registered source
                            ' that has an enabled send mode fills the n-th recorded slot. All
                            ' three case labels name the same value, so Registered is the only
                            ' flag that matches.
                            Select Case source.EditFlag
                                Case V515s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V515s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V515s.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' The index < j test stops writing once every slot is used,
                                    ' and any further sources are ignored; continuing the example,
                                    ' five qualifying sources fill slots 2, 4 and 5 and the
                                    ' function returns 3.
                                    If IsEnableSendMode(source) AndAlso index < j Then
                                        ' Because the slot already holds an object, ConvertItem
                                        ' fills that existing item in place and does not create a
                                        ' new one.
                                        ConvertItem(source, .Item(dest(index)))
                                        index += 1
                                    End If
                                Case Else
                                    'nop
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is zero when the start index is out of range, when no slot is eligible,
            ' or when no source qualifies.
            Return index
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode yields NotRegistered; the three case labels are
        ''' the same value, and every other mode returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V515s.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case V515s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V515s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V515s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        '''  変換処理
        ''' </summary>
        ''' <param name="source">V515stoV515s形式のＣollection</param>
        ''' <returns>V520s形式のＣollection</returns>
        ''' <remarks>CollectionをConvertする時に呼ばれる</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            ' A Nothing argument gets a new entry, which reaches the caller through ByRef;
            ' otherwise the caller's object is overwritten field by field.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New V612.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Apart from ReferLicence, the nested objects reached from here on are not created
                ' by this method; they are read from dest and must already exist, or the member
                ' access raises a NullReferenceException.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' This AbbrNo inside AddressInfo is copied separately from the entry-level
                        ' AbbrNo copied above.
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
                        ' Both flags are never left True together: for example, a source with
                        ' IsEcmOFF True and IsV34ModemOFF True yields IsEcmOFF True and
                        ' IsV34ModemOFF False.
                        If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            .IsV34ModemOFF = False
                        End If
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
                                ' The source resolution flags are strings, while the V612 fields
                                ' are Booleans; ChengeBoolean converts each one and maps an empty
                                ' value to False.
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
                ' The edit flag is set last, and for both a new and a reused destination it comes
                ' from the source flag.
                .EditFlag = V515stoV612.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string returns False; because VB string equality treats Nothing as equal to an
        ''' empty string, Nothing returns False as well. Other text goes through the VB Boolean
        ''' conversion, which accepts "True" or "False" in any letter case or a numeric string
        ''' (nonzero is True) and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function


        ''' <summary>
        '''  CollectionをConvertする
        ''' </summary>
        ''' <param name="sourceList">V515stoV520s形式のＣollection</param>
        ''' <returns>V520s形式のＣollection</returns>
        ''' <remarks>Converterの呼び出し時に呼ばれる
        '''          Collectionの件数分呼んでおく</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV515s.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this does no send-mode filtering, so the result has one
            ' entry per source entry, in the same order.
            Dim dest = New V612.Device.Address.CAbbrCollection
            For Each element As V515s.Device.Address.CAbbr In sourceList
                dest.Add(Convert(element))
            Next
            Return dest
        End Function

        ''' <summary>
        '''  変換処理
        ''' </summary>
        ''' <param name="source">V515stoV515s形式のＣollection</param>
        ''' <returns>V520s形式のＣollection</returns>
        ''' <remarks>CollectionをConvertする時に呼ばれる</remarks>
        Public Shared Function Convert(ByVal source As DataObjectV515s.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            Dim dest As New DataObjectV612.Device.Address.CAbbr
            ' SetDefault runs first, so any field the transfer does not assign keeps its default
            ' value.
            dest.SetDefault(True)
            'Tranfer
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is assigned after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the transfer left in it.
            dest.EditFlag = V515stoV612.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
