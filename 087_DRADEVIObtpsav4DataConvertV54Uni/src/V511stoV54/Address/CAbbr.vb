' Converts V511s abbreviated-address entries into V54 entries. It can build a whole new collection
' or overwrite selected slots of an existing V54 collection. CreateCollection and MoveCollection
' both filter their sources through IsEnableSendMode and pass each entry that is kept to
' ConvertItem. ConvertItem copies fields one by one, fixes some V54-only values and maps the edit
' flag through CCommon.GetEditFlag. MoveCollection pairs pending destination slots with qualifying
' sources by order, so its result depends on the order of both collections. The Convert overloads
' take a separate path: they convert every item with no send-mode filter, using V54 defaults plus
' CTransferByReflection.Transfer.
Option Explicit On
Option Strict On
Imports DRADEVIO.BT.psa.v4.DataConvertV54.UnityToUnity.V511stoV54.Common

Namespace V511stoV54.Address
    '--------------------------------------------------------------------------------
    '   Class Name  : Device.Address.CAbbr
    '   Function    : This class is used for convert data
    '   Date        : 2008.09.11
    '--------------------------------------------------------------------------------
    Public Class CAbbr
        '--------------------------------------------------------------------------------
        '   Method Name : CreateCollection()
        '   Function    : This method is used to create a new collection (sourceList + default items)
        '   Argument    : ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection
        '   Return      : DataObjectV54.Device.Address.CAbbrCollection
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection) As _
            DataObjectV54.Device.Address.CAbbrCollection
            ' The result starts empty and grows only with sources that pass IsEnableSendMode. An
            ' empty source list, or one whose entries all report NotRegistered, therefore yields
            ' an empty collection rather than Nothing.
            Dim dest As New DataObjectV54.Device.Address.CAbbrCollection
            Dim ele As DataObjectV511s.Device.Address.CAbbr
            For Each ele In sourceList
                If IsEnableSendMode(ele) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V54 entry, and the
                    ' returned object is what gets added.
                    dest.Add(ConvertItem(ele, Nothing))
                End If
            Next
            Return dest
        End Function
        '--------------------------------------------------------------------------------
        '   Method Name : MoveCollection()
        '   Function    : This method is used to convert data of collection
        '   Argument    : ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection
        '                 ByRef destList As DataObjectV54.Device.Address.CAbbrCollection
        '                 ByVal intStartIndex As Integer
        '   Return      : Integer
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection, _
                            ByRef destList As DataObjectV54.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) As Integer
            ' i walks destination indices, iIndex records the pending slots and j counts them. k
            ' counts the sources already written and is also the return value.
            Dim i As Integer
            Dim iIndex() As Integer = Nothing
            Dim j As Integer = 0
            Dim k As Integer = 0

            Dim sourceItem As DataObjectV511s.Device.Address.CAbbr
            With destList
                ' The scan runs only when intStartIndex is at most Count - 1. With Count 5, a start
                ' of 3 scans indices 3 and 4. A start of 5 or more, or an empty list, returns 0
                ' with no changes.
                If intStartIndex <= (.Count - 1) Then
                    ' Find list need edit
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified count as slots to
                        ' refill; entries with any other flag are left untouched.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve enlarges the array by one element per hit and
                                ' keeps the earlier entries, so after three hits iIndex holds
                                ' three indices in ascending order.
                                ReDim Preserve iIndex(j)
                                iIndex(j) = i
                                j = j + 1
                            Case Else
                        End Select
                    Next
                    ' Loop in SourceList
                    If j > 0 Then
                        ' The k-th qualifying source entry overwrites the destination entry at
                        ' iIndex(k), so the two are paired purely by order. If more source entries
                        ' qualify than there are j slots, the move stops once they are used.
                        For Each sourceItem In sourceList
                            ' Source entries flagged Deleted, Registered or Modified are
                            ' candidates. Any other flag is skipped without using up a slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' A candidate that fails IsEnableSendMode is also skipped and
                                    ' uses no slot, so it does not shift the pairing of later
                                    ' sources.
                                    If IsEnableSendMode(sourceItem) Then
                                        ' Example: destination flags at indices 2 to 5 are
                                        ' Appended, another flag, Modified and Appended, and
                                        ' intStartIndex is 2. That gives iIndex {2, 4, 5} and j 3.
                                        ' With five qualifying sources, the first three fill
                                        ' indices 2, 4 and 5, and the fourth reaches this exit
                                        ' with k at 3.
                                        If k >= j Then Exit For
                                        ' The slot already holds an object, so ConvertItem writes
                                        ' into that existing entry instead of creating one, and
                                        ' its return value is not needed.
                                        ConvertItem(sourceItem, .Item(iIndex(k)))
                                        k = k + 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count is how many destination slots were overwritten. It is below j when fewer
            ' sources qualify than there are pending slots.
            Return k
        End Function
        '-------------------------------------------------------------------------------
        '	Function name:	IsEnableSendMode
        '	Description	 :  This method is used to check IsEnableSendMode
        '	Parameters   :	source As DataObjectV511s.Device.Address.CAbbr
        '	Return value :	Boolean: true -> Enable, false -> Disable
        '	Create		 : 2009/03/09 (yyyy/mm/dd)
        '-------------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV511s.Device.Address.CAbbr) As Boolean
            ' Only the NotRegistered send mode rejects an entry; every other value returned by
            ' WhatIsMySendMode lets it through.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function
        '--------------------------------------------------------------------------------
        '   Method Name : ConvertItem()
        '   Function    : This method is used to convert data of item
        '   Argument    : ByVal source As DataObjectV511s.Device.Address.CAbbr,
        '                 ByRef dest As DataObjectV54.Device.Address.CAbbr
        '   Return      : DataObjectV54.Device.Address.CAbbr
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV54.Device.Address.CAbbr) _
               As DataObjectV54.Device.Address.CAbbr

            ' Because dest is ByRef, a Nothing argument is replaced here. When the caller passes a
            ' variable, that variable also ends up referring to the new entry, not just the return
            ' value.
            If dest Is Nothing Then dest = New DataObjectV54.Device.Address.CAbbr
            With dest
                ' Identity and search fields are copied straight across with no conversion.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object rather than filled in, so only
                ' ReferPossibleLevel carries over from the source. Every converted entry gets
                ' UseReferLicence fixed to Level and ReferGroupNo fixed to 0.
                .ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks below assign into the sub-objects dest already holds
                ' rather than replacing them. The destination entry must therefore already expose
                ' SendConfiguration, FaxConfiguration and their children, or these assignments
                ' fail.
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
                        ' The V34 flag is checked on dest after both flags are copied, and it is
                        ' cleared when ECM off and V34 off are both True. Example: source IsEcmOFF
                        ' True and IsV34ModemOFF True give dest IsEcmOFF True and IsV34ModemOFF
                        ' False. Any other combination is kept as copied.
                        If .IsV34ModemOFF AndAlso .IsEcmOFF Then .IsV34ModemOFF = False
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
                                ' The source resolution values are strings while the V54 flags are
                                ' Boolean, so each goes through ChengeBoolean.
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
                ' The edit flag is set after every other field and goes through
                ' CCommon.GetEditFlag, because the V511s and V54 flag enumerations are separate
                ' types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        '--------------------------------------------------------------------------------
        '   Method Name : ChengeBoolean()
        '   Function    : This method is used to change string to boolean
        '   Argument    : ByVal strParam As String
        '   Return      : Boolean
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string is mapped to False before conversion, because CType would otherwise
            ' throw on it.
            If strParam = "" Then Return False
            ' CType uses the Visual Basic string-to-Boolean conversion. True and False in any
            ' letter case convert directly, and numeric text gives False for zero and True
            ' otherwise. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function
        '--------------------------------------------------------------------------------
        '   Method Name : Convert()
        '   Function    : This method is used to convert data of collection
        '   Argument    : ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection
        '   Return      : DataObjectV54.Device.Address.CAbbrCollection
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection) _
            As DataObjectV54.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every source item, including those whose send
            ' mode is NotRegistered. The result keeps the source order.
            Dim dest As New DataObjectV54.Device.Address.CAbbrCollection
            Dim item As DataObjectV511s.Device.Address.CAbbr

            For Each item In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function
        '--------------------------------------------------------------------------------
        '   Method Name : Convert()
        '   Function    : This method is used to convert data of item
        '   Argument    : ByVal source As DataObjectV511s.Device.Address.CAbbr
        '   Return      : DataObjectV54.Device.Address.CAbbr
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr
            Dim dest As New DataObjectV54.Device.Address.CAbbr
            ' Defaults are applied before the reflection copy so the new entry is initialised
            ' first. EditFlag is assigned after the copy so the value mapped by GetEditFlag is the
            ' one left on the result.
            dest.SetDefault(True)
            ' The cast to Object only changes the static type of the argument; the same V54
            ' instance is passed and filled.
            CTransferByReflection.Transfer(source, CType(dest, Object))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
