' Converts V55 CAbbr address entries into V66 CAbbr entries, either as a new collection or by
' overwriting edited slots of an existing V66 collection. CreateCollection and MoveCollection both
' pass each source through IsEnableSendMode and hand the field mapping to ConvertItem, which fills
' a given destination or creates one when passed Nothing. ConvertItem copies the nested send and
' fax configuration field by field, turns string resolution flags into Booleans through
' ChengeBoolean, and maps the edit flag through CCommon.GetEditFlag. The older Convert overloads
' skip the send-mode filter and leave the copying to CTransferByReflection after SetDefault.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V55toV66.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common



Namespace V55toV66.Address

    ''' <summary>
    ''' Holds only shared functions and no fields, so no instance is needed and calls share no
    ''' state.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V66 collection in source order and leaves out entries whose send mode
        ''' IsEnableSendMode rejects. An empty source yields an empty collection. Passing Nothing to
        ''' ConvertItem makes it allocate each destination item.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection

            For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    destList.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Reuses slots of destList at or after intStartIndex whose EditFlag is Modified or
        ''' Deleted. It overwrites them in order with converted sources that are themselves
        ''' Appended, Modified or Deleted and have an allowed send mode, and returns the number of
        ''' slots overwritten. Example: destList has 5 items, intStartIndex is 2, and items 2 and 4
        ''' are Modified. Sources are A (Appended), B (none of those flags) and C (Deleted). A fills
        ''' slot 2, B is skipped, C fills slot 4, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection _
                                                , ByRef destList As DataObjectV66.Device.Address.CAbbrCollection _
                                                , ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intIndex As Integer

            ' Indexes of reusable destination slots, grown by one with ReDim Preserve for each
            ' match; it stays Nothing when nothing matches, which the intCount check below guards.
            Dim intNo() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intMoveCount As Integer = 0

            ' When intStartIndex is past the last item, nothing is scanned and 0 is returned.
            If intStartIndex <= CType(destList, CollectionBase).Count - 1 Then
                For i = intStartIndex To CType(destList, CollectionBase).Count - 1
                    ' Only Modified and Deleted slots are reusable; slots with any other flag are
                    ' left as they are.
                    Select Case destList(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ReDim Preserve intNo(intCount)

                            intNo(intCount) = i

                            intCount += 1
                    End Select
                Next

                If intCount > 0 Then
                    ' Sources are taken in collection order, so the Nth qualifying source lands in
                    ' the Nth collected slot, and sources beyond the slot count are not moved.
                    For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified _
                                , DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted

                                If IsEnableSendMode(source) Then
                                    ' Once every slot is filled, the remaining items are not moved.
                                    If intMoveCount >= intCount Then Exit For
                                    intIndex = intNo(intMoveCount)
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own AbbrNo is saved here and written back
                                    ' afterwards. Every other field the conversion writes,
                                    ' including EditFlag, comes from the source.
                                    Dim strAbbrNo As String = destList(intIndex).AbbrNo
                                    CAbbr.ConvertItem(source, destList(intIndex))
                                    destList(intIndex).AbbrNo = strAbbrNo
                                    intMoveCount += 1
                                End If
                        End Select
                    Next
                End If
            End If

            Return intMoveCount

        End Function


        ''' <summary>
        ''' Returns False for the SipFax, NotRegistered and WebDav send modes and True for any other
        ''' value, so CreateCollection and MoveCollection never convert those three kinds.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.SipFax _
                    , DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV55.Device.Common.CEnumDefine.SendModeType.WebDav
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Fills dest from source and returns it. When dest is Nothing, a new V66 item is created,
        ''' and because dest is ByRef the caller's variable receives it too. An existing dest is
        ''' updated in place, so any field not assigned below keeps its previous value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr _
                                     , ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than updated: UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, these nested With blocks write into the SendConfiguration
                ' sub-objects that dest already holds instead of creating new ones.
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

                        ' The S/MIME settings are assigned member by member into the existing
                        ' SmimeSetting, while SmimeData is assigned as a whole.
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
                                ' V55 holds each resolution capability as a string and V66 holds a
                                ' Boolean, so each value goes through ChengeBoolean, where an
                                ' empty string becomes False.
                                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' Set after every other field, so the destination's edit state comes from the
                ' source's V55 flag as mapped by CCommon.GetEditFlag. In MoveCollection this
                ' replaces the slot's Modified or Deleted flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, because VB string comparison treats it
        ''' as empty. Any other value goes to CBool, so "True" gives True, "0" gives False and "5"
        ''' gives True. Text that is neither a Boolean word nor a number throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)

        End Function


#Region "Old CAddressConvert"

        ''' <summary>
        ''' Converts every item in order with the overload below. It applies no send-mode filter, so
        ''' SipFax, NotRegistered and WebDav entries are kept, unlike with CreateCollection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection

            For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Starts from a new V66 item with SetDefault(True) applied, then passes source and the
        ''' item, held in an Object variable, to CTransferByReflection.Transfer.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            Dim dest As New DataObjectV66.Device.Address.CAbbr
            dest.SetDefault(True)

            Dim params As Object = dest
            CTransferByReflection.Transfer(source, params)

            ' Assigned after Transfer, so the mapped flag replaces whatever Transfer left in
            ' EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class
End Namespace
