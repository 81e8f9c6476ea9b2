' Converts V421 abbreviated address entries into V72 entries, either as a new collection or by
' overwriting entries already present in a V72 collection. CreateCollection and MoveCollection
' both filter sources through IsEnableSendMode and then pass each one to ConvertItem, which copies
' fields one by one. ConvertItem also fixes some values and adjusts the fax ECM flag. The two
' Convert overloads take a different route: they apply defaults, copy properties by reflection and
' then map the edit flag. They do not filter by send mode.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V421toV72.Common
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V421toV72.Address

    Public Class CAbbr
        ''' <summary>
        '''Create CAbbrCollection from CAbbrCollection.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As V421.Device.Address.CAbbrCollection) As V72.Device.Address.CAbbrCollection
            ' A fresh collection is returned, so sourceList is only read. An empty source gives an
            ' empty result.
            Dim Dest As New V72.Device.Address.CAbbrCollection
            For Each source As V421.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are left out, so the result can hold
                ' fewer items than sourceList.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem build a new V72 entry instead of changing
                    ' an existing one.
                    Dest.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return Dest
        End Function

        ''' <summary>
        '''Move Collection from CAbbrCollection to CAbbrCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V421.Device.Address.CAbbrCollection, ByRef destList As V72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The array stays Nothing until the first matching slot is found. It then grows by one
            ' element for each match, so its length always equals MoveCount.
            Dim arrUpdateFlagIndex() As Integer = Nothing
            Dim MoveCount As Integer = 0
            Dim IndexCount As Integer = 0
            'Get index which editflag is Add or Modefy
            If intStartIndex < destList.Count Then
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only entries marked Appended or Modified from intStartIndex onward become
                    ' target slots. Entries with other flags are skipped and keep their contents.
                    Select Case CType(destList.Item(i).EditFlag, V72.Device.Common.CEnumDefine.EEditFlag)
                        Case V72.Device.Common.CEnumDefine.EEditFlag.Appended, V72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrUpdateFlagIndex(MoveCount)
                            arrUpdateFlagIndex(MoveCount) = i
                            MoveCount += 1
                        Case Else
                    End Select
                Next
                'Update items in new collection
                If MoveCount > 0 Then
                    ' Sources are paired with target slots in order: the first qualifying source
                    ' fills the first collected index, and so on. Example: destList has 5 items,
                    ' start is 2, and items 2 and 4 are Appended, giving slots {2,4}. Source A
                    ' (Registered, sendable) fills slot 2, a Deleted source B is skipped, and C
                    ' (Modified, sendable) fills slot 4. A later qualifying D then triggers the
                    ' exit, and the function returns 2.
                    For Each source As V421.Device.Address.CAbbr In sourceList
                        Select Case CType(source.EditFlag, V421.Device.Common.CEnumDefine.EEditFlag)
                            ' Sources with any other edit flag are ignored and use up no slot.
                            Case V421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V421.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(source) Then
                                    ' The existing item is updated in place. Once every collected
                                    ' slot is filled, the remaining sources are not moved.
                                    If IndexCount >= MoveCount Then Exit For
                                    ConvertItem(source, destList(arrUpdateFlagIndex(IndexCount)))
                                    IndexCount += 1
                                End If
                            Case Else
                        End Select

                    Next
                End If
            End If
            ' The count of slots actually overwritten. It is less than MoveCount when too few
            ' sources qualify.
            Return IndexCount
        End Function

        ''' <summary>
        ''' Returns False only when the entry reports the NotRegistered send mode. Every other mode
        ''' counts as sendable.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As V421.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()

                Case V421.Device.Common.CEnumDefine.SendModeType.NotRegistered, V421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                         V421.Device.Common.CEnumDefine.SendModeType.NotRegistered, V421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                         V421.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert CAbbr to CAbbr
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As V421.Device.Address.CAbbr, ByRef dest As V72.Device.Address.CAbbr) As V72.Device.Address.CAbbr
            ' With a non-null dest, that object is changed in place. Fields this method does not
            ' assign keep whatever value dest already held.
            If dest Is Nothing Then dest = New V72.Device.Address.CAbbr()
            With dest
                '/// Common
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '/////ReferLicence
                .ReferLicence = New V72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '/// SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    'AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'EmailMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        'FtpServerMode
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
                        'SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'FaxMode
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        'IfaxMode
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        'SipFaxMode
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        'IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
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
                ' ///  FaxConfiguration
                With .FaxConfiguration

                    '/////NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '///// FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'Dev_Requirement Bug :4711
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF Then
                            .IsEcmOFF = False
                        End If

                        'InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '/////FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'Timer 
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            'TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    '/////IfaxMode
                    'Capability
                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'ResolutionCapability
                        With .ResolutionCapability
                            ' The source holds these resolution flags as strings, so each one goes
                            ' through ChengeBoolean to become a Boolean.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        'PaperCapability
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        'Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
                '
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        Private Shared Function ChengeBoolean(strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to String.Empty, so both null and
            ' empty input give False.
            If strParam = String.Empty Then
                Return False
            Else
                ' CBool accepts text such as "True", "False" or a number, where any nonzero value
                ' means True. Other text makes the conversion throw.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Convert CAbbrCollection to CAbbrCollection. 
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As V421.Device.Address.CAbbrCollection) As V72.Device.Address.CAbbrCollection

            ' Every source item is converted through the reflection-based overload. No send mode
            ' filter is applied here, unlike CreateCollection.
            Dim Dest As New V72.Device.Address.CAbbrCollection
            For Each dr As V421.Device.Address.CAbbr In sourceList
                Dest.Add(CAbbr.Convert(dr))
            Next
            Return Dest
        End Function
        ''' <summary>
        ''' Convert CAbbr to CAbbr
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As V421.Device.Address.CAbbr) As V72.Device.Address.CAbbr
            Dim dest As New V72.Device.Address.CAbbr()
            ' Defaults are applied first, so properties the reflection transfer does not fill keep
            ' the V72 default values.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' The edit flag is set after the transfer, so the mapped value replaces anything the
            ' transfer wrote to it.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
