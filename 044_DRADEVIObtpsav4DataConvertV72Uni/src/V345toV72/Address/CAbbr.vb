' Converts V345 abbreviated-address entries into V72 ones along two paths. CreateCollection and
' MoveCollection filter entries by send mode through IsEnableSendMode and fill each item field by
' field with ConvertItem. CreateCollection builds a new list, while MoveCollection overwrites
' edited slots of an existing V72 list in place. Convert keeps every source item, building each
' from V72 defaults and copying members by reflection. Every path finishes an item by translating
' its edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace V345toV72.Address
Public Class CAbbr
    
    ''' <summary>
    ''' CAbbrConverter::CreateCollection
    ''' </summary>
    Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
        ' Source order is kept, and entries whose send mode is NONE or NotRegistered are dropped,
        ' so the result can be shorter than sourceList; an empty source gives an empty list.
        Dim destList As New DataObjectV72.Device.Address.CAbbrCollection
        For Each Data As DataObjectV345.Device.Address.CAbbr In sourceList
            If Not IsEnableSendMode(Data) Then
                Continue For
            End If
            ' Passing Nothing makes ConvertItem construct a fresh V72 item for each entry.
            destList.Add(ConvertItem(Data, Nothing))
        Next
        Return destList
    End Function
    
    ''' <summary>
    ''' CAbbrCollection::MoveCollection
    ''' </summary>
    Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection, ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intEditAllData collects the destList indexes that may be overwritten and intEditAllIndex
        ' counts them. intSetCount counts source items written so far, which is also the position
        ' of the next slot to use.
        Dim intEditAllIndex As Integer = 0
        Dim intEditAllData() As Integer = Nothing
        Dim intDestLoop As Integer
        Dim intSetCount As Integer = 0
        
        ' Returns 0 without touching destList when intStartIndex is past the last index. For
        ' example, with Count = 5 and intStartIndex = 5, nothing is done.
        If intStartIndex >= destList.Count Then
            Return intSetCount
        End If
        
        ' Only the range from intStartIndex to the end is scanned. Slots whose edit flag is
        ' Appended or Modified are recorded in ascending index order, and the array grows by one
        ' element per hit.
        For intDestLoop = intStartIndex To destList.Count - 1
            Select Case destList(intDestLoop).EditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    ReDim Preserve intEditAllData(intEditAllIndex)
                    intEditAllData(intEditAllIndex) = intDestLoop
                    intEditAllIndex += 1
            End Select
        Next
        
        ' If no slot qualifies, sourceList is never read and 0 is returned.
        If intEditAllIndex > 0 Then
            ' Source items are paired with slots purely by position: the k-th source item that is
            ' Appended, Modified or DELETED and has an enabled send mode overwrites the k-th
            ' recorded slot. For example, with slots at 2, 4 and 5 and four qualifying source
            ' items, the first three fill 2, 4 and 5 and the result is 3.
            For Each data As DataObjectV345.Device.Address.CAbbr In sourceList
                Select Case data.EditFlag
                    Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DELETED
                    Case Else
                        Continue For
                End Select
                If Not IsEnableSendMode(data) Then
                    Continue For
                End If
                ' Stops once every recorded slot is used, so surplus source items are ignored and
                ' intEditAllData is never indexed past its end.
                If intSetCount >= intEditAllIndex Then Exit For
                ' The existing destination object is updated in place by ConvertItem rather than
                ' replaced.
                ConvertItem(data, destList(intEditAllData(intSetCount)))
                intSetCount += 1
            Next
        End If
        ' The result is the number of slots overwritten, which is never more than the number of
        ' recorded slots.
        Return intSetCount
    End Function
    
    ''' <summary>
    ''' com.dradevio.basedrivers.Address::IsEnableSendMode
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV345.Device.Address.CAbbr) As Boolean
        ' Only a send mode of NONE or NotRegistered counts as disabled; any other value counts as
        ' enabled.
        Select Case source.WhatIsMySendMode()
            Case _
                SendModeType.NONE, _
                SendModeType.NotRegistered, _
                SendModeType.NotRegistered
                Return False
            
            Case Else
                Return True
            
        End Select
    End Function
    
    ''' <summary>
    ''' CAbbrConverter::ConvertItem
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
        '準備
        If dest Is Nothing Then
            ' Because dest is ByRef, an instance created here also reaches the caller's variable,
            ' and the same object is returned.
            dest = New DataObjectV72.Device.Address.CAbbr
        End If
        
        ' Only the members assigned below are written. When an existing dest is passed in, its
        ' other members keep their previous values.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            '初期値をセット
            .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            '該当パラメータをコピー
            With .SendConfiguration
                '-----------------------------↓ここから↓-----------------------------'
                .SendGroup = source.SendConfiguration.SendGroup
                ' The nested configuration objects of dest are written into, not created, so each
                ' one must already exist on dest or a NullReferenceException is raised; the same
                ' holds for FaxConfiguration below.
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
                    ' Every per-mode block below is copied whatever SendMode holds, so settings of
                    ' modes that are not selected also carry across.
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
                '-----------------------------↑ここまで↑-----------------------------'
            End With
            '
            ' ここから追加パラメータ : Multi iPad
            '
            With .FaxConfiguration
                '' CNetworkFaxMode
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                '' CFaxCommonMode
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    '' CCommLine
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    '' CInOutSide
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                '' CFaxSendMode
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
                        ' The source resolution flags are strings, so ChengeBoolean turns each one
                        ' into a Boolean, and an empty string gives False.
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
            ' The edit flag is set last and translated through CCommon.GetEditFlag because the
            ' V345 and V72 flags are separate enum types.
            .EditFlag = DataConvertV72.UnityToUnity.V345toV72.Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
        
    End Function
    
    ''' <summary>
    ''' Returns False for an empty string and also for Nothing, because VB string equality treats
    ''' Nothing as equal to String.Empty.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = String.Empty Then
            Return False
        End If
        
        ' CBool accepts "True" or "False" in any letter case as well as numeric text, so "1" gives
        ' True and "0" gives False; any other text raises InvalidCastException.
        Return CBool(strParam)
    End Function
    
    ''' <summary>
    ''' CAbbrConverter::Convert(Collection)
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, no send-mode filter is applied here. Every source item is
        ' converted in order, so the result has the same count as the source.
        Dim destList As New DataObjectV72.Device.Address.CAbbrCollection
        For Each Data As DataObjectV345.Device.Address.CAbbr In sourceList
            destList.Add(Convert(Data))
        Next
        Return destList
    End Function
    
    ''' <summary>
    ''' CAbbrConverter::Convert(Item)
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
        Dim dest As New DataObjectV72.Device.Address.CAbbr
        ' Defaults are applied before the reflection transfer, so any member the transfer does not
        ' set keeps its default value.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        ' Setting the flag after the transfer makes the translated value from GetEditFlag the
        ' final one.
        dest.EditFlag = DataConvertV72.UnityToUnity.V345toV72.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
