' Converts V50 abbreviated-address entries into their V42 counterparts, one entry at a time or as
' whole collections. ConvertItem does the field-by-field copy, and both CreateCollection and
' MoveCollection call it. Those two collection methods first drop entries whose send mode is None,
' using IsEnableSendMode. MoveCollection does not append: it overwrites destination slots that are
' already flagged Registered or Deleted. The Convert overloads take a different route, starting
' from defaults and copying by reflection. None of these paths filter by send mode except the two
' collection methods above.
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V50toV42.Address
Public Class CAbbr

#Region "Create"

    ''' <summary>
    ''' Returns a new V42 collection in source order, skipping any entry whose send mode is None; an
    ''' empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection( _
              ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) _
              As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection

        Dim list As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList

            '送達許可対象外の場合型変換を行わない
            If IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem build a fresh V42 object, so no two list
                ' entries share an instance.
                list.Add(ConvertItem(source, Nothing))

            End If
        Next
        Return list
    End Function

    ''' <summary>
    ''' Reuses destination slots from intStartIndex onward and returns how many were overwritten.
    ''' Example: destList has 10 items and intStartIndex is 6, with items 7 and 9 flagged Registered
    ''' or Deleted. Then the collected indices are {7, 9}. If the sources are A (Appended), B
    ''' (Deleted), C (Modified) and D (Registered), all with enabled send modes, A overwrites 7 and
    ''' C overwrites 9. D is left out because both slots are used, B is skipped by its flag, and the
    ''' result is 2.
    ''' </summary>
    Public Shared Function MoveCollection( _
              ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, _
              ByVal intStartIndex As Integer) _
              As Integer

        Dim intCount As Integer = 0
        Dim i As Integer
        Dim intEditIndex() As Integer = Nothing
        Dim intEditCount As Integer = 0
        Dim intEditPosition As Integer = 0

        With destList
            '前回情報送出後の変更情報数、インデックス番号を抽出する。
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The index array grows by one element for each flagged slot, so its
                            ' length always equals intEditCount.
                            ReDim Preserve intEditIndex(intEditCount)
                            intEditIndex(intEditCount) = i
                            intEditCount += 1
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intEditIndex(intEditCount)
                            intEditIndex(intEditCount) = i
                            intEditCount += 1
                    End Select
                Next
            End If

            '変更要求があった場合は、それに従ってデータを処理する。
            If intEditCount > 0 Then
                ' The Nth qualifying source goes into the Nth collected slot. Qualifying sources
                ' beyond the collected slots are not converted.
                For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        'Add、Modify、Despatchについては変更処理を行う
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                              DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                              DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' intEditPosition < intEditCount guards against indexing past the
                            ' collected slots.
                            If IsEnableSendMode(source) AndAlso intEditPosition < intEditCount Then
                                ' ConvertItem overwrites AbbrNo with the source's number, so the
                                ' slot's own number is saved here and put back afterwards; the
                                ' slot therefore keeps its position number while taking the
                                ' source's content.
                                Dim strAbbrNo As String = .Item(intEditIndex(intEditPosition)).AbbrNo
                                ConvertItem(source, .Item(intEditIndex(intEditPosition)))
                                .Item(intEditIndex(intEditPosition)).AbbrNo = strAbbrNo
                                intEditPosition += 1
                            End If
                    End Select
                Next
            End If
        End With

        ' Counts only slots actually overwritten, which can be fewer than both the flagged slots
        ' and the qualifying sources.
        intCount = intEditPosition
        Return intCount

    End Function

    '共有設定が発生するSendMode種別について、
    'SendMode種別により、変換を行うかを示すフラグを返す
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As Boolean

        ' Returns False only when the entry's send mode is None and True for every other value, so
        ' only None entries are kept out of conversion.
        Select Case source.WhatIsMySendMode

            '共有設定を含む
            'StandardFax, Sip, SipStandard, IpAddressFaxは従前からIsEnableの考えなし

            '共有設定を含まない
        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
             DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
             DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None

            Return False

        Case Else
            Return True

        End Select

    End Function


#End Region


#Region "ConvertItem"
    ''' <summary>
    ''' Fills dest from source and returns it, creating dest first when it is Nothing; because dest
    ''' is ByRef, a caller passing a variable also receives the new object. Nested parts of dest
    ''' such as SendConfiguration and FaxConfiguration are written into in place rather than
    ''' replaced.
    ''' </summary>
    Public Overloads Shared Function ConvertItem( _
           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr, _
           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) _
           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced with a new object. Only the level comes from the
            ' source; UseReferLicence is fixed to "Level" and ReferGroupNo to "0", whatever the
            ' source held.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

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

                    '追加情報
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    '追加情報
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    '追加情報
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
                'faxモードの場合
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
                            ' The V50 resolution flags are strings, so each goes through
                            ' ChengeBoolean to become a V42 Boolean.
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

            ' The V50 edit flag is mapped to its V42 value rather than copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Treats an empty string as False; in VB a Nothing string also compares equal to "", so it too
    ''' gives False. Any other text goes through CBool, which accepts "True"/"False" or numeric text
    ''' and throws InvalidCastException for anything else.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

#End Region

#Region "Convert"
    ''' <summary>
    ''' Converts every entry in order, with no send-mode filtering, unlike CreateCollection.
    ''' </summary>
    Public Shared Function Convert( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) _
           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection

        Dim list As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
            list.Add(Convert(source))
        Next

        Return list

    End Function

    Public Shared Function Convert( _
           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) _
           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr

        ' Defaults are set first so that any V42 property the reflection transfer does not fill
        ' still has a value.
        dest.SetDefault(True)

        Dim objDest As Object = dest
        CTransferByReflection.Transfer(source, objDest)
        ' Set after the transfer, so the mapped edit flag wins over whatever the transfer wrote.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region


End Class

End Namespace
