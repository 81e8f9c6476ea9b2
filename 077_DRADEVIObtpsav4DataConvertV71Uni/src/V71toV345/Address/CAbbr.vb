' Converts abbreviated-dial address entries from V71 objects into V345 objects. ConvertItem copies
' fields one by one into a new or supplied V345 entry, resetting the refer licence and turning
' resolution strings into booleans through ChengeBoolean. CreateCollection and MoveCollection both
' skip entries that IsEnableSendMode rejects. CreateCollection builds a new list, while
' MoveCollection overwrites reusable destination slots in place and keeps each slot's AbbrNo. The
' Convert overloads take a separate route: they start from a V345 object with SetDefault applied,
' hand the copying to CTransferByReflection and apply no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV345.Common

Namespace V71toV345.Address


    ''' <summary>
    '''   Converts the abbreviated address entries.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Create a collection of address.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) _
                                                    As DataObjectV345.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV345.Device.Address.CAbbrCollection

            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList

                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than the source. Each kept entry becomes a new V345 object.
                If IsEnableSendMode(source) = True Then destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        '''   Convert the collection of dataobject69.
        ''' </summary>
        ''' <param name="sourceList">The collection of dataobject69.</param>
        ''' <param name="destList">The collection of dataobject345.</param>
        ''' <param name="intStartIndex">
        '''   The start index of the collection of dataobject345.
        ''' </param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV345.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim j As Integer = 0
            ' indexArray holds the indexes of reusable destination slots. It grows one element per
            ' ReDim Preserve, so its length always equals indexArrayLength.
            Dim indexArray() As Integer = Nothing
            Dim indexArrayLength As Integer = 0

            Dim count As Integer = 0

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' Here the reusable slots are those flagged deleted or Registered. Example: with 4
                ' items, intStartIndex 1 and flags Registered, Modified and deleted at indexes 1
                ' to 3, indexArray becomes {1, 3}.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.deleted, _
                             DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve indexArray(indexArrayLength)
                            indexArray(indexArrayLength) = i
                            indexArrayLength = indexArrayLength + 1
                    End Select
                Next

                ' With no reusable slot, the source list is never read and 0 is returned.
                If indexArrayLength > 0 Then
                    For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The send-mode filter runs before the slot check, so a skipped
                                ' entry neither uses a slot nor ends the loop.
                                If IsEnableSendMode(source) = True Then

                                    If count >= indexArrayLength Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and written back
                                    ' afterwards. Example: a slot with AbbrNo "12" filled from a
                                    ' source with AbbrNo "3" still ends with "12".
                                    Dim strAbbrNo As String = destList.Item(indexArray(count)).AbbrNo
                                    ConvertItem(source, destList.Item(indexArray(count)))
                                    destList.Item(indexArray(count)).AbbrNo = strAbbrNo
                                    count = count + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The count is the number of slots overwritten, never more than indexArrayLength.
            Return count
        End Function

        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean
            ' All three case labels are the same value, so False comes only for NotRegistered and
            ' every other send mode gives True.
            Select Case source.WhatIsMySendMode
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        '''   Convert the si 69 type to the si 345 type.
        ''' </summary>
        ''' <param name="dest">If pass nothing this argument, it will create a new instance.</param>
        ''' <returns>Return the si 345 type instance.</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV345.Device.Address.CAbbr) _
                                               As DataObjectV345.Device.Address.CAbbr

            ' dest is ByRef, so a newly created object also reaches the caller. MoveCollection
            ' passes an existing slot, which is then filled in place.
            If dest Is Nothing Then dest = New DataObjectV345.Device.Address.CAbbr

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The refer licence is always replaced by a new object. Only the possible level is
                ' taken from the source; the use mode is fixed to "Level" and the group number to
                ' "0".
                .ReferLicence = New DataObjectV345.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The send configuration and its sub-objects are written in place, not recreated.
                ' For a reused slot, any property not listed here keeps its previous value.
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

                        ' This inner AbbrNo comes from the source. MoveCollection restores only
                        ' the top-level AbbrNo, so a moved slot keeps the source's value here.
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
                            ' When the source Line is Line3 or Line4, the
                            ' destination CommLine becomes None. Otherwise CommLine is left as it
                            ' was. Equals is called on the source Line, so it may not be
                            ' Nothing.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                               source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If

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
                                ' Each resolution value is text in the source. ChengeBoolean turns
                                ' an empty value into False instead of passing it to CBool.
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

                ' The edit flag is mapped through CCommon.GetEditFlag because the V71 and V345
                ' enums are different types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' An empty or Nothing string gives False, since VB = treats Nothing as "". Anything else
        ''' goes to CBool: "True" or "False" in any case, or numeric text where nonzero is True. For
        ''' example, "0" gives False and "1" gives True. Other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        '''   Convert the collection of si 69 type to the collection of si 345 type.
        ''' </summary>
        ''' <param name="sourceList">
        '''   The sourceList as si 69 typed collection.
        ''' </param>
        Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) _
                                                    As DataObjectV345.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV345.Device.Address.CAbbrCollection

            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                ' Every entry is converted through the single-item Convert overload, with no
                ' send-mode or edit-flag filtering.
                destList.Add(Convert(source))
            Next

            Return destList

        End Function


        ''' <summary>
        '''   Convert the si 69 type to the si 345 type.
        ''' </summary>
        ''' <param name="source">The source as si 69 type.</param>
        ''' <returns>Return the si 345 type value.</returns>
        Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr) _
                                             As DataObjectV345.Device.Address.CAbbr

            Dim dest As New DataObjectV345.Device.Address.CAbbr
            ' SetDefault runs before the transfer, so any property the transfer writes replaces
            ' the value SetDefault put there.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' The edit flag is set after the transfer, so the mapped value wins over anything the
            ' transfer put into EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
