' Converts address-book abbreviation entries from the V51 data objects to the V66 ones, either
' into a new collection or by writing over chosen slots of an existing collection.
' CreateCollection and MoveCollection both filter items with IsEnableSendMode and pass each chosen
' item to ConvertItem. ConvertItem copies the fields one by one and maps the edit flag through
' GetEditFlag. MoveCollection pairs the n-th qualifying source item with the n-th changed
' destination slot, purely by order. The Convert overloads take a separate path: they load V66
' defaults and then copy each item by reflection, with no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.Common.CCommon

Namespace V51toV66.Address

    Public Class CAbbr

#Region "Converter"
        ''' <summary>
        ''' Create New Collection
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            Dim dest As New DataObjectV66.Device.Address.CAbbrCollection()
            Dim destItem As DataObjectV66.Device.Address.CAbbr
            For Each item As DataObjectV51.Device.Address.CAbbr In sourceList
                ' Items whose send mode is NotRegistered are left out, so the result can be
                ' shorter than sourceList; an empty source gives an empty collection.
                If IsEnableSendMode(item) = True Then
                    ' Reset on every pass so ConvertItem creates a fresh object; if destItem kept
                    ' the previous reference, every added entry would be the same object,
                    ' overwritten by each later item.
                    destItem = Nothing
                    dest.Add(ConvertItem(item, destItem))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Move Collection
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer = 0
            Dim intCounter As Integer = 0

            ' aryIndex collects the destination positions that may be overwritten; intNewIndex is
            ' both its length and the next free slot in it.
            Dim aryIndex() As Integer = Nothing
            Dim intNewIndex As Integer = 0
            ' When intStartIndex is past the last destination index, nothing is scanned and 0 is
            ' returned.
            If intStartIndex <= destList.Count - 1 Then
                For intIndex = intStartIndex To destList.Count - 1
                    ' Only slots flagged Appended or modified are candidates; other slots are
                    ' never touched.
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.modified
                            ' ReDim Preserve grows the array by one for each match and keeps the
                            ' indices already stored.
                            ReDim Preserve aryIndex(intNewIndex)
                            aryIndex(intNewIndex) = intIndex
                            intNewIndex += 1
                    End Select
                Next

                If intNewIndex > 0 Then
                    ' Example: destList flags from index 2 are Appended, unchanged, modified,
                    ' Appended, with intStartIndex 2; aryIndex becomes {2, 4, 5}, the first three
                    ' qualifying source items are written into positions 2, 4 and 5, a fourth
                    ' triggers Exit For, and 3 is returned.
                    For Each item As DataObjectV51.Device.Address.CAbbr In sourceList
                        Select Case item.EditFlag
                            ' Source items flagged deleted also qualify here, although deleted
                            ' destination slots are not candidates.
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.deleted, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.modified
                                If IsEnableSendMode(item) = True Then
                                    ' The bound check sits inside the send-mode test, so an item
                                    ' skipped for NotRegistered neither uses up a slot nor ends
                                    ' the loop.
                                    If intCounter >= intNewIndex Then Exit For
                                    ' ConvertItem receives the object already in that slot, so it
                                    ' overwrites that entry's fields instead of creating a new
                                    ' one, as long as the slot is not Nothing.
                                    ConvertItem(item, destList(aryIndex(intCounter)))
                                    intCounter += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The result is the number of slots written, at most the number of candidate slots
            ' found.
            Return intCounter
        End Function


        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered, because the first Case
        ''' already matches that value; any other value, listed or not, reaches a Return True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            With source
                Select Case .WhatIsMySendMode()
                    Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered
                        Return False
                    Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered
                        Return True
                    Case Else
                        Return True
                End Select
            End With
        End Function


        ''' <summary>
        ''' Convert
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr

            ' When the caller passes Nothing, a new object is created and also handed back through
            ' the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr
            End If

            ' Apart from ReferLicence, every nested section (SendConfiguration, FaxConfiguration
            ' and their parts) is written into the sub-object already on dest, so dest must come
            ' with those sub-objects created.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced, not filled: only ReferPossibleLevel comes from the
                ' source, while UseReferLicence is always "Level" and ReferGroupNo is always "0",
                ' whatever the V51 values were.
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' The S/MIME fields are assigned one by one into the existing
                        ' SmimeSetting, while SmimeData is assigned as a whole value.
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
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V51 keeps the resolution flags as strings and V66 keeps them as
                                ' Booleans; ChengeBoolean does the conversion, so an empty string
                                ' becomes False.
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

                ' EditFlag goes through GetEditFlag because the V51 and V66 flags belong to
                ' separate enum types.
                .EditFlag = GetEditFlag(source.EditFlag)

            End With

            Return dest


        End Function

        ''' <summary>
        ''' Empty input yields False. Any other text goes through CType, which accepts "True" or
        ''' "False" in any case and numeric text such as "0" (False) or "1" (True), and throws
        ''' InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CType((strParam), Boolean)
            End If
        End Function
#End Region

#Region "Convert V51 to V66"
        ''' <summary>
        ''' Converts every item in source order, including the NotRegistered ones that
        ''' CreateCollection would drop.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            Dim dest As New DataObjectV66.Device.Address.CAbbrCollection
            For Each item As DataObjectV51.Device.Address.CAbbr In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function

        Public Overloads Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            Dim dest As New DataObjectV66.Device.Address.CAbbr
            ' SetDefault(True) runs first, so the V66 properties that the reflection transfer does
            ' not write keep their defaults.
            dest.SetDefault(True)

            ' The target is passed through an Object variable because Transfer takes it as Object;
            ' the method still returns dest, the instance that SetDefault prepared.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' EditFlag is set after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the transfer copied.
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region

    End Class


End Namespace
