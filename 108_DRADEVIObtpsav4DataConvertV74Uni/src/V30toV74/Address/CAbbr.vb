' Converts V30 abbreviated-address entries into V74 ones, either as a new collection or by
' overwriting entries already held in a V74 collection. CreateCollection and MoveCollection both
' filter sources through IsEnableSendMode and hand each kept entry to ConvertItem, which copies
' the whole record field by field. CreateCollection builds fresh objects. MoveCollection reuses
' destination items whose edit flag is Modified or Appended, and the count it returns tells the
' caller how many of those slots were refilled. ConvertItem can also be called alone with a null
' destination to get a new object.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Common.CCommon

'------------------------------------------------------------------------------
Namespace V30toV74.Address

#Region "CAbbr"
    Public Class CAbbr
        ''' <summary>
        ''' Keeps source order and skips entries whose send mode IsEnableSendMode rejects, so the
        ''' result can be shorter than sourceList; an empty source gives an empty collection.
        ''' sourceList must not be Nothing, since the For Each over it would throw.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection
            Dim destList = New DataObjectV74.Device.Address.CAbbrCollection
            For Each source As v3.DataObjectV30.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(source) = True) Then
                    ' Passing Nothing makes ConvertItem allocate the V74 object that it returns
                    ' and that is added here.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites destination items in place, from intStartIndex on, where the item is flagged
        ''' Modified or Appended. The new values come from converted sources that are flagged
        ''' Registered, Modified or Appended and have an enabled send mode. Returns how many items
        ''' were written. No destination item is ever added or removed, and items before
        ''' intStartIndex are left untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DataObjectV74.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim MyAbbrArray() As Integer = Nothing
            Dim MyCount As Integer = 0
            Dim MyConvertCount As Integer = 0

            With destList
                ' When intStartIndex is not below Count, nothing is overwritten and 0 is
                ' returned.
                If (intStartIndex < .Count) Then
                    ' The first pass collects the indices of writable slots. Example:
                    ' intStartIndex 1 and Count 5, with only items 2 and 4 flagged Modified or
                    ' Appended, give MyAbbrArray {2, 4} and MyCount 2.
                    For MyIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(MyIndex).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one element for each match, so its length
                                ' always equals MyCount.
                                ReDim Preserve MyAbbrArray(MyCount)
                                MyAbbrArray(MyCount) = MyIndex
                                MyCount += 1
                        End Select
                    Next

                    If (MyCount > 0) Then
                        ' Each qualifying source takes the next recorded slot. Once all MyCount
                        ' slots are used, the remaining sources are not converted. In the example,
                        ' the first two qualifying sources overwrite items 2 and 4.
                        For Each source As v3.DataObjectV30.Device.Address.CAbbr In sourceList
                            ' Stops once every recorded slot has been filled. In the example,
                            ' whatever source comes after the second conversion ends the loop, and
                            ' 2 is returned.
                            If (MyConvertCount >= MyCount) Then Exit For
                            Select Case source.EditFlag
                                ' Sources with any other edit flag are skipped and do not use up a
                                ' slot.
                                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If (IsEnableSendMode(source) = True) Then
                                        ' The slot item is not Nothing, so ConvertItem fills that
                                        ' existing object instead of making a new one, and its
                                        ' EditFlag is replaced by the one mapped from the source.
                                        ConvertItem(source, .Item(MyAbbrArray(MyConvertCount)))
                                        MyConvertCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' This counts only the writes made. It is 0 when no destination slot qualifies or when
            ' no source qualifies.
            Return MyConvertCount
        End Function


        '-- [Object->Object]

        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV30.Device.Address.CAbbr) As Boolean
            Dim SendModeTyp = source.WhatIsMySendMode
            ' NotRegistered and email send modes are excluded. Every other mode, including any not
            ' named here, is converted.
            Select Case SendModeTyp
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.email
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObjectV74.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr
            ' With a non-null dest, the existing object is updated. Its SendConfiguration,
            ' FaxConfiguration and their nested parts are used without being created here, so they
            ' must already exist.
            If dest Is Nothing Then dest = New DataObjectV74.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'Refer Licence
                .ReferLicence = New DataObjectV74.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"    'V74以降はレベルリファレンスの使用に設定
                ' ReferLicence is rebuilt on each call, so earlier licence values in dest are
                ' dropped. Only ReferPossibleLevel comes from the source, and ReferGroupNo is
                ' always "0".
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'Send Configuration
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
                        ' Every send-mode sub-block below is copied whichever SendMode is
                        ' selected, so the inactive modes also carry their source values across.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' FTP and SMB credentials are copied as they stand, with no change.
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        If (.WebDavMode IsNot Nothing) Then
                        End If
                    End With
                End With

                '-- Fax Configuration Info
                With .FaxConfiguration
                    'Networkfax model (ADF model identify)
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'Fax Common Mode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'commline
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With


                        'Cover MH
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'Fax Send Mode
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

                    'Ifax Mode
                    With .IfaxMode
                        With .Capability
                        ' The V30 iFax capability and resolution values pass through ChengeBoolean
                        ' to fill the V74 Is flags. The paper and compression flags below are
                        ' copied directly.
                        .IsIfaxCapability = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                        With .ResolutionCapability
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

                ' EditFlag is set last and mapped through GetEditFlag rather than assigned,
                ' because the V30 and V74 edit flags are separate enum types.
                .EditFlag = GetEditFlag(source.EditFlag)
            End With

            ' The object is returned and also written back through the ByRef dest, so callers can
            ' use either one.
            Return dest
        End Function
    End Class
#End Region 'CAbbr

End Namespace
'------------------------------------------------------------------------------
