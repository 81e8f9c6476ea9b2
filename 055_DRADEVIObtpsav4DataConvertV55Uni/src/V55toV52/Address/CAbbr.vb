' Converts V55 abbreviated-address entries into V52 ones, either one at a time or as whole
' collections. CreateCollection and MoveCollection both drop entries whose send mode is
' NotRegistered. They map each kept entry field by field through ConvertItem, which either fills a
' fresh V52 object or overwrites an existing one. MoveCollection merges into an existing V52 list,
' writing only into slots flagged as changed from a start index onward. The two Convert overloads
' take a separate path: they keep every entry and copy properties through CTransferByReflection
' onto a defaulted V52 object, and every path ends by setting the V52 EditFlag from the V55 one
' through CCommon.GetEditFlag.
Imports xmlSerialization = System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V55toV52.Address

#Region "CAbbr"
    Public Class CAbbr '従 モード

        ''' <summary>
        ''' Builds a new V52 collection with one freshly created entry for each V55 entry that
        ''' passes IsEnableSendMode, in source order. Entries with a NotRegistered send mode are
        ''' skipped, so the result can be shorter than sourceList, and an empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection

            For Each target As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr In sourceList

                If (IsEnableSendMode(target) = False) Then Continue For

                ' Passing Nothing makes ConvertItem allocate a new V52 object, which it also
                ' returns, so no item of an existing V52 list is touched here.
                result.Add(ConvertItem(target, Nothing))

            Next

            Return result

        End Function

        ''' <summary>
        ''' Converts V55 entries into the changed entries of a V52 collection. Returns the number of converted entries.
        ''' </summary>
        ''' <param name="sourceList">collection with version V55</param>
        ''' <param name="destList">collection with version V52</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection, _
                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer

            Dim index As Integer = 0
            Dim count As Integer = 0
            ' Holds the destList positions of changed entries in ascending order; it stays Nothing
            ' until the first changed entry is found.
            Dim changeIndex() As Integer = Nothing

            Dim changeCount As Integer = 0

            With destList
                ' Nothing is merged and 0 is returned when intStartIndex is at or after the end
                ' of destList.
                If (intStartIndex >= .Count) Then Return 0

                '変更履歴のindexをリストアップする
                For index = intStartIndex To .Count - 1
                    ' Only entries flagged Modified or OnErrorDuplicate count as changed slots:
                    ' those empty Case branches fall through to the recording code below, while
                    ' any other flag skips the entry.
                    Select Case .Item(index).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one element per changed entry, so changeCount always
                    ' equals its length.
                    ReDim Preserve changeIndex(changeCount)
                    changeIndex(changeCount) = index
                    changeCount += 1
                Next

                ' Returning here also avoids indexing changeIndex while it is still Nothing.
                If changeCount <= 0 Then Return 0

                ' Source entries fill the changed slots in order, so the n-th accepted entry
                ' overwrites the n-th changed slot. Accepted entries beyond the changed slots
                ' are not merged.
                For Each target As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr In sourceList
                    ' Only source entries flagged Modified or Deleted are candidates; any other
                    ' flag skips the entry without using up a slot.
                    Select Case target.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select

                    ' Entries with a NotRegistered send mode are dropped as well and likewise use
                    ' no slot.
                    If (IsEnableSendMode(target) = False) Then Continue For

                    ' Worked example: take a destList of 5 items and intStartIndex 1, with flags
                    ' Modified, some other flag, OnErrorDuplicate and Modified at positions 1 to
                    ' 4, which gives changeIndex 1, 3, 4. If four source entries pass both
                    ' filters, the first three land in positions 1, 3 and 4, the fourth hits this
                    ' check and stops the loop, and 3 is returned.
                    If count >= changeCount Then Exit For
                    ' The existing destList item is passed as dest, so ConvertItem overwrites its
                    ' fields in place rather than allocating, and its EditFlag is replaced with
                    ' the one derived from the source.
                    ConvertItem(target, .Item(changeIndex(count)))
                    count += 1
                Next
            End With
            ' The result is the number of slots written, between 0 and changeCount.
            Return count
        End Function

        ''' <summary>
        ''' Returns False only for the NotRegistered send mode; every other value reaches Case Else
        ''' and returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr) As Boolean

            ' The three Case lines name the same value, so they act as one test; their empty
            ' branch leaves the Select and reaches Return False.
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case Else
                    Return True
            End Select
            Return False

        End Function

        ''' <summary>
        ''' Copies one V55 entry into dest, creating dest when it is Nothing; because dest is ByRef,
        ''' the caller's variable then points to the new object, which is also returned. Fields are
        ''' set one by one, so a V55 field not listed here does not reach the V52 entry.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object, even when dest already had
                ' one. UseReferLicence and ReferGroupNo get the fixed values "Level" and "0"
                ' whatever the source holds, and only ReferPossibleLevel comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' From here on the nested V52 objects of dest are written through, not replaced,
                ' so they must already exist on dest, both for a newly created object and for an
                ' item passed in by MoveCollection.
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
                        'V52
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
                        'V50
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

                        ' SmimeSetting is filled field by field, while SmimeData below is assigned
                        ' directly from the source as a whole value.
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
                                ' The V55 resolution flags are strings and the V52 ones are
                                ' Booleans, so each goes through ChengeBoolean, where an empty
                                ' string becomes False.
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


                '---------------------------------------------------------------------

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Turns a V55 text flag into a Boolean. An empty string gives False, and so does Nothing,
        ''' since VB compares it equal to "".
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If

            ' Otherwise the standard VB conversion applies, so "True" or "False" in any letter
            ' case parse, and text it cannot convert throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, keeps every entry regardless of send mode and converts each one
        ''' through the reflection-based overload, preserving source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection

            For Each target As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr In sourceList

                result.Add(Convert(target))

            Next

            Return result

        End Function

        ''' <summary>
        ''' Starts from a V52 object with its defaults applied, then lets CTransferByReflection copy
        ''' properties from the source, so whatever that transfer leaves untouched keeps its default
        ''' value.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr

            result.SetDefault(True)

            ' The object is handed over through an Object variable, and result, not dest, is what
            ' gets returned afterwards.
            Dim dest As Object = result
            CTransferByReflection.Transfer(source, dest)

            ' EditFlag is set after the transfer, so the value derived by CCommon.GetEditFlag is
            ' the one kept.
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result

        End Function

    End Class
#End Region

End Namespace
