' Converts address-book abbreviation entries from the DataObjectV53 model into the DataObjectV521
' model, either by copying each field explicitly or by reflection. CreateCollection and
' MoveCollection skip source entries that IsEnableSendMode rejects and copy the rest with
' ConvertItem. CreateCollection builds a new collection, while MoveCollection overwrites chosen
' slots of an existing one. The Convert overloads take a separate path: every entry is converted,
' starting from the destination's defaults and filled by CTransferByReflection. Each path ends by
' passing the source EditFlag through CCommon.GetEditFlag, so the result holds the mapped flag
' rather than the raw one.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter

Namespace V53toV521.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new destination list holding only the source entries whose send mode is
        ''' registered, in source order. An empty source yields an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV521.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV521.Device.Address.CAbbrCollection()
            For Each SourceAbbr As DataObjectV53.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(SourceAbbr)) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh destination object, which
                    ' it then returns for adding.
                    destList.Add(ConvertItem(SourceAbbr, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses existing destination entries instead of appending new ones, and returns how many
        ''' were overwritten. For example, with destList.Count 5, intStartIndex 1 and EditFlags 2,
        ''' 0, 4, 2 at indexes 1 to 4, the slots are {1, 3, 4}. If four source entries qualify, the
        ''' first three fill indexes 1, 3 and 4 and the call returns 3.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV521.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim item As DataObjectV53.Device.Address.CAbbr
            ' Holds the destination indexes that may be overwritten, in ascending order; it stays
            ' Nothing until the first such index is found.
            Dim intDestIndexList() As Integer = Nothing
            Dim intIndex As Integer = 0
            Dim intRet As Integer = 0

            ' Runs only when at least one destination entry lies at or after intStartIndex.
            ' Otherwise nothing is written and 0 is returned.
            If intStartIndex <= (destList.Count - 1) Then
                ' コレクションの有効なデータのインデックスを取得する.
                For i = intStartIndex To destList.Count - 1
                    With destList.Item(i)
                        ' Only destination entries flagged 2 or 4 become writable slots; entries
                        ' with any other flag are skipped and left untouched.
                        Select Case .EditFlag
                            Case 2, 4       'Edit
                            Case Else       '対象外の場合は処理中止
                                Continue For
                        End Select
                    End With

                    ' Grows the array by one element per accepted slot, so its length always
                    ' equals intIndex after the increment.
                    ReDim Preserve intDestIndexList(intIndex)
                    intDestIndexList(intIndex) = i
                    intIndex += 1
                Next

                ' With no writable slot found, the source is not read at all and the result stays
                ' 0.
                If intIndex > 0 Then
                    For Each item In sourceList
                        Select Case item.EditFlag
                            ' Only source entries flagged 0, 1 or 3 are candidates; the source and
                            ' destination flag sets do not overlap.
                            Case 0, 1, 3    '新規, Add, Delete
                                If (IsEnableSendMode(item)) AndAlso intRet < intIndex Then
                                    ' Each qualifying source entry takes the next slot in order;
                                    ' entries past the last slot collected are left out.
                                    ConvertItem(item, destList.Item(intDestIndexList(intRet)))
                                    intRet += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The count is at most the number of writable slots and at most the number of
            ' qualifying source entries.
            Return intRet
        End Function

        ''' <summary>
        ''' Returns False when WhatIsMySendMode reports NotRegistered and True for every other send
        ''' mode; both collection builders use it as their filter.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            Select Case (source.WhatIsMySendMode())
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return (False)
                Case Else
                    Return (True)
            End Select

        End Function

        ''' <summary>
        ''' Copies a V53 abbreviation into dest field by field and returns it. When dest is Nothing,
        ''' a new object is created and also handed back through the ByRef argument. Otherwise the
        ''' existing object's fields are overwritten in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV521.Device.Address.CAbbr) As DataObjectV521.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The reference licence is always replaced with a new object rather than copied.
                ' Only ReferPossibleLevel comes from the source; UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0".
                .ReferLicence = New CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The send, fax and address sub-objects are written through the instances dest
                ' already holds; only ReferLicence is newly created here.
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
                        ' Copies the settings of every address mode, whichever SendMode is chosen,
                        ' so the destination keeps the data of all modes.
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

                        ' The S/MIME certificate fields are assigned one by one onto the
                        ' destination's existing SmimeSetting object.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With


                ' The fax block is copied member by member in the same way; only the resolution
                ' flags need a type change, from strings to Boolean.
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
                                ' The source holds each resolution capability as a string, so it
                                ' goes through ChengeBoolean. For example, "" becomes False and
                                ' "True" becomes True.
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
                ' Assigned last, so the flag written to the result is always the value mapped by
                ' CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' Turns a capability string into a Boolean, treating an empty string as False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so a missing value
            ' yields False as well.
            If strParam = "" Then
                Return (False)
            End If
            ' CBool accepts "True" or "False" in any letter case and numeric text such as "1" or
            ' "0". Any other text raises an InvalidCastException, which reaches the caller.
            Return CBool(strParam)
        End Function
        ''' <summary>
        ''' Convert of abbr list.
        ''' </summary>
        ''' <param name="sourceList">The object of source abbr list.</param>
        ''' <returns>The object of dest abbr list.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV521.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV521.Device.Address.CAbbrCollection()

            ' Unlike CreateCollection, no send-mode filter is applied, so every source entry
            ' appears in the result, in source order.
            For Each SourceAbbr As DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(SourceAbbr))
            Next

            Return (destList)

        End Function

        ''' <summary>
        ''' Convert of abbr.
        ''' </summary>
        ''' <param name="source">The object of source abbr.</param>
        ''' <returns>The object of dest abbr.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV53.Device.Address.CAbbr) As DataObjectV521.Device.Address.CAbbr
            ' Builds the result without ConvertItem. Destination defaults are set first and then
            ' filled from the source by reflection.
            Dim dest As New DataObjectV521.Device.Address.CAbbr()

            ' Sets defaults first, so any destination member that the reflection transfer does not
            ' fill keeps its default value.
            dest.SetDefault(True)

            ' destObject refers to the same instance as dest, so whatever Transfer writes through
            ' it shows up in dest.
            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)

            ' Overrides whatever EditFlag the reflection transfer copied, replacing it with the
            ' mapped value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)

        End Function

    End Class
End Namespace
