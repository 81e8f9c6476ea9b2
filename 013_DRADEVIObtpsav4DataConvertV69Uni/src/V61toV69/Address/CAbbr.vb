' Converts abbreviated-address entries from the 6.1 data objects to the 6.9 ones, either as whole
' collections or one entry at a time. CreateCollection builds a new 6.9 collection from the
' entries whose send mode is registered, and it uses ConvertItem for the field-by-field copy.
' MoveCollection instead overwrites existing 6.9 entries flagged Registered or Modified, in order,
' with qualifying 6.1 entries. Convert is a separate path that keeps every entry and copies
' members by reflection onto a defaulted object. Every path finishes by translating the edit flag
' through CCommon.GetEditFlag, and no shared fields hold state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V61toV69.Common

Namespace V61toV69.Address
    Public Class CAbbr

#Region "Public Method"
        ''' <summary>
        ''' Create New Abbr Collection for 6.9.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
            ' Entries are added in source order, and an empty source list gives an empty
            ' collection. For example, if there are three source entries and the second has a
            ' NotRegistered send mode, the result has two entries: the first and the third.
            Dim destList As New DataObjectV69.Device.Address.CAbbrCollection
            For Each source As DataObjectV61.Device.Address.CAbbr In sourceList
                Dim enableSendMode As Boolean = IsEnableSendMode(source)
                If enableSendMode = True Then
                    ' Passing Nothing makes ConvertItem create a fresh 6.9 entry instead of
                    ' filling an existing one.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Move Abbr Collection for 6.9.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection, ByRef destList As DataObjectV69.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' Returns the number of destination entries overwritten, which runs from 0 up to the
            ' number of Registered or Modified entries found from intStartIndex on. destList is
            ' changed only through its existing entries, since nothing here adds or removes an
            ' entry.
            Dim intIndex As Integer
            Dim sourceIndex As Integer
            ' Holds the destination indexes of the slots to fill and grows by one element per
            ' match through ReDim Preserve. When no slot is found it stays Nothing and is never
            ' read.
            Dim IndexAddOrUpdate() As Integer = Nothing
            Dim c As Integer = 0
            Dim j As Integer = 0
            ' The scan runs only while intStartIndex is less than destList.Count, otherwise
            ' nothing changes and 0 is returned. With Count 5, start 3 scans entries 3 and 4, and
            ' start 4 scans entry 4.
            If intStartIndex <= destList.Count - 1 Then
                For intIndex = intStartIndex To destList.Count - 1
                    ' Only Registered and Modified entries count as slots, so entries with any
                    ' other edit flag keep their contents.
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered,
                             DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve IndexAddOrUpdate(c)
                            IndexAddOrUpdate(c) = intIndex
                            c += 1
                        Case Else
                            '処理なし
                    End Select
                Next intIndex
                ' When no slot is found, the source is not scanned and 0 is returned.
                If c > 0 Then
                    For Each source As DataObjectV61.Device.Address.CAbbr In sourceList
                        ' A source entry is moved only if it is Appended, Registered or Modified
                        ' and also has a registered send mode. Other entries are skipped without
                        ' using up a slot.
                        Select Case source.EditFlag
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended,
                                 DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered,
                                 DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                Dim enableSendMode As Boolean = IsEnableSendMode(source)
                                ' The j < c test stops writing once every slot is filled, but the
                                ' loop still visits the remaining source entries.
                                If enableSendMode AndAlso j < c Then
                                    ' Each qualifying source entry overwrites the next collected
                                    ' slot in order. With slots {2, 4, 5}, the first fills entry 2
                                    ' and the second fills entry 4. Qualifying source entries
                                    ' beyond the slots are not moved. The slot entry is not Nothing because its
                                    ' EditFlag was read, so ConvertItem writes into it instead of
                                    ' creating a new one.
                                    ConvertItem(source, destList(IndexAddOrUpdate(j)))
                                    j = j + 1
                                End If
                            Case Else
                                '処理なし
                        End Select
                    Next source
                End If
            End If
            ' j counts the slots written, so it equals c only when there were at least as many
            ' qualifying source entries as slots. For example, three slots and two qualifying
            ' source entries return 2 and leave the third slot unchanged.
            Return j
        End Function
#End Region


#Region "Private Method"
        ''' <summary>
        ''' List master fiter unsupport SendMode.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV61.Device.Address.CAbbr) As Boolean
            ' Returns False only when the 6.1 entry reports a NotRegistered send mode. Any other
            ' send mode counts as enabled.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
            End Select
            Return True
        End Function
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Convert Abbr to 6.9.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.Address.CAbbr, ByRef dest As DataObjectV69.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
            ' With Nothing, a new entry is created and also stored back through the ByRef
            ' parameter. Otherwise the given object is filled in place and returned, so callers
            ' can use either the return value or the argument.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.Address.CAbbr
            End If
            ' Every nested member read or written below, on both source and dest, must be
            ' non-Nothing, because each With block and chained access dereferences it.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than filled, so any earlier
                ' values on dest are dropped. Only ReferPossibleLevel comes from the source;
                ' UseReferLicence is set to Level and ReferGroupNo to 0 on every call.
                .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The send settings of every address kind are copied, whatever SendMode the entry
                ' uses. Any 6.9 member not assigned in this method keeps whatever value dest
                ' already held, which for a new entry is what New gave it.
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
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' These nested AbbrNo and GroupAbbrNo values are copied separately from
                        ' the top-level AbbrNo set earlier.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' SmimeSetting is filled field by field into the object dest already has,
                        ' while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With
                ' Fax settings are copied one to one, except the resolution flags, which are
                ' strings in 6.1 and Booleans in 6.9 and are converted through ChengeBoolean.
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
                                ' For example, "True" gives True and an empty string gives False.
                                ' Text that CBool cannot read throws InvalidCastException, which
                                ' leaves this method uncaught.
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

                ' The edit flag is set last, after all the data, and is translated from the 6.1
                ' flag through CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Change Condition
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to String.Empty, so both return
            ' False without reaching CBool.
            If strParam = String.Empty Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any case, as well as numeric text, where "0"
            ' gives False and any other number gives True. Any other text raises
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Convert Abbr Collection to 6.9.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry with no send-mode filter,
            ' and each one goes through the reflection path instead of ConvertItem. Order is kept,
            ' and an empty list gives an empty collection.
            Dim dest As New DataObjectV69.Device.Address.CAbbrCollection
            For Each source As DataObjectV61.Device.Address.CAbbr In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' Convert Abbr to 6.9.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
            Dim dest As New DataObjectV69.Device.Address.CAbbr
            ' Defaults are set before the transfer, so any member the transfer leaves alone keeps
            ' its default.
            dest.SetDefault(True)

            ' dest is handed to Transfer through an Object variable, but dest itself is the object
            ' returned.
            Dim tmp As Object = dest
            CTransferByReflection.Transfer(source, tmp)
            ' EditFlag is assigned after the transfer, so the translated flag is the final value
            ' whatever the transfer wrote there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region

    End Class
End Namespace
