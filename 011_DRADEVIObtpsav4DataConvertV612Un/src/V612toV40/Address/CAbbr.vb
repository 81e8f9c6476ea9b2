' Converts abbreviated-address entries from V612 data objects into V40 data objects. It can build
' a new collection or write into entries that already exist in a V40 list. CreateCollection and
' MoveCollection both pass each V612 entry through the send-mode check and then through
' ConvertItem, which copies the fields one by one. MoveCollection uses ConvertItem's dest
' parameter to fill slots that are already in the destination list. The Convert overloads are a
' separate path: they build a defaulted V40 object, copy by reflection and skip the send-mode
' check. Every path ends by translating EditFlag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common


Namespace V612toV40.Address
    ''' <summary>
    ''' Class AbbrNo data
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Creates the collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <returns>CAbbrCollection.</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
            ' Entries that fail IsEnableSendMode are dropped, so the output can be shorter than
            ' sourceList. Kept entries stay in source order.
            Dim outputList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
            For Each itemX As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                If Not IsEnableSendMode(itemX) Then
                    Continue For
                End If
                ' Passing Nothing as dest makes ConvertItem create a fresh V40 object for each
                ' kept entry.
                outputList.Add(ConvertItem(itemX, Nothing))
            Next
            Return outputList
        End Function

        ''' <summary>
        ''' Moves the collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <param name="destList">The dest list.</param>
        ''' <param name="intStartIndex">Start index of the int.</param>
        ''' <returns>System.Int32.</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' MoveItem holds the destination indexes that may be overwritten, in ascending order.
            ' It stays Nothing until the first usable slot is found, and targetCount is its
            ' length.
            Dim MoveItem() As Integer = Nothing
            Dim targetCount As Integer = 0
            ' organizeNum counts the source entries written so far and is also the position of the
            ' next slot to use in MoveItem.
            Dim organizeNum As Integer = 0
            ' With no slot left from intStartIndex onward, nothing is collected and nothing is
            ' moved.
            If intStartIndex > (destList.Count - 1) Then
                Return 0
            End If

            ' only EditFlow is [Add] or [Update]
            For idxWork As Integer = intStartIndex To destList.Count - 1
                Select Case destList.Item(idxWork).EditFlag
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' The array grows by one element for each usable slot and keeps the indexes found
                ' earlier.
                ReDim Preserve MoveItem(targetCount)
                MoveItem(targetCount) = idxWork
                targetCount += 1
            Next

            ' When no destination entry from intStartIndex on is Appended or Modified, the source
            ' list is never read.
            If targetCount <= 0 Then
                ' no data !
                Return 0
            End If

            ' A source entry must be Appended, Modified or Registered and must pass the send-mode
            ' check. Entries with any other edit flag are skipped without using up a slot.
            For Each itemWork As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                Select Case itemWork.EditFlag
                    Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' Once every collected slot is filled, the loop keeps running but skips
                        ' each remaining entry.
                        If Not IsEnableSendMode(itemWork) OrElse organizeNum >= targetCount Then
                            Continue For
                        End If
                        ' Each eligible source entry fills the next collected slot. For example,
                        ' with usable slots 3 and 5, the first eligible entry lands in 3 and the
                        ' second in 5. Eligible entries beyond the slots are not moved. The
                        ' existing object is filled in place, so the return value is not needed.
                        ConvertItem(itemWork, destList.Item(MoveItem(organizeNum)))
                        organizeNum += 1
                    Case Else
                        Continue For
                End Select
            Next

            ' The result is the number of destination entries overwritten, from 0 up to
            ' targetCount. Slots beyond that count keep their old contents. destList itself is
            ' never replaced; only its items are changed.
            Return organizeNum


        End Function
        ''' <summary>
        ''' sendModeが無効なデータか判定
        ''' </summary>
        Private Overloads Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As Boolean
            ' Entries in the NotRegistered or SipFax send modes are reported as not sendable, so
            ' CreateCollection and MoveCollection leave them out. Every other mode counts as
            ' sendable.
            Dim strSendMode As DataObjectV612.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode
            Select Case strSendMode
                Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Converts the item.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>CAbbr.</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr

            ' Because dest is ByRef, a new object created here is also stored in the caller's
            ' variable. Callers may pass Nothing and then use either that variable or the return
            ' value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            End If

#Region "Section A"
            ' Fields are written over dest in place. The nested With blocks reach sub-objects such
            ' as SendConfiguration and FaxConfiguration without creating them, so dest must
            ' already hold them or a NullReferenceException follows.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is the one sub-object replaced with a new instance. Only
                ' ReferPossibleLevel comes from the source; UseReferLicence is fixed to "Level"
                ' and ReferGroupNo to "0" whatever the source held.
                .ReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

#Region "SendConfiguration"
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

#Region "NotificationMode"
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
#End Region

#Region "EmailInfo"
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
#End Region

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

#Region "AddressInfo"
                    With .AddressInfo
                        ' Every per-mode block below is copied whatever SendMode says, so settings
                        ' for modes that are not in use are carried over too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

#Region "EmailMode"
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
#End Region

#Region "FtpServerMode"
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
#End Region

#Region "SmbMode"
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
#End Region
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
#Region "IPAddressFaxMode"
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
#End Region

#Region "WebDavMode"
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
#End Region

                        ' These AbbrNo and GroupAbbrNo are the ones inside AddressInfo. They are
                        ' set separately from the entry's own AbbrNo copied at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting's fields are assigned one by one into dest's existing
                        ' SmimeSetting, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
#End Region

                End With
#End Region

                With .FaxConfiguration
                    'No.18	Delete data of NetWork Fax mode
                    'No.22	Add three parameter(IsOptionCommDataSend, IsOptionCommFaxSend, IsProxy)
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        'No.21	And three parameter(IsPaperSizeList1, IsPaperSizeList2, IsPaperSizeList3)
                        'No.38	Delete following parameter(IsSendPostScript, IsSendPDF, IsSendXPS, IsSendDocuWorks, PdfPassword, IsPdfOptmizeCheck, IsFaxOptmizeCheck)

                        'Convert No.32	Delete menu line selecter : Line3 and Line4 
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Equals is called on the source Line value, so that value must not be
                            ' Nothing at this point.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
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
                        'No.36	Delete : IsDivisionLine, IsPreRec, SetInfo
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' Only the enable flag and the hour and minute of the send time are
                        ' carried over.
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD 'request ticket No.40
                    End With

#Region "IfaxMode"
#Region "EnableCapability"
                    'No.6	Delete item : convert (IsOptionalLicense)
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V612 resolution values are strings, while V40 expects
                                ' Booleans. ChengeBoolean converts them, so for example "" gives
                                ' False and "True" gives True.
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
#End Region

#End Region

                End With

                ' EditFlag is set last, after all data fields, and is mapped between the two
                ' versions' enum types rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
#End Region

            Return dest

        End Function
        ''' <summary>
        ''' ChengeBoolean
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's = treats Nothing as equal to "", so a missing value also yields False.
            If (strParam = "") Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0"
                ' gives False and any other number gives True. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Convert CAbbrCollection(V612) to CAbbrCollection(V40) 
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filtering happens here, so the output has one
            ' entry per source entry, in the same order.
            Dim outputList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection

            For Each itemX As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList

                outputList.Add(Convert(itemX))

            Next

            Return outputList

        End Function

        ''' <summary>
        ''' Convert CAbbr(V612) to CAbbr(V40)
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            ' SetDefault(True) runs before the reflection transfer, so any member the transfer
            ' does not write keeps the value SetDefault gave it.
            Dim output As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            output.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(output))
            ' EditFlag is assigned after the transfer, so the mapped value is the one that
            ' remains.
            output.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return output
        End Function

    End Class
End Namespace
