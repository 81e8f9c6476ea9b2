' Converts abbreviated-address entries from V322 data objects into V611 ones. CreateCollection
' builds a new V611 collection from every source entry that passes IsEnableSendMode.
' MoveCollection writes into an existing V611 collection instead. It first records the positions
' from intStartIndex onward whose edit flag is Appended or Modified. It then overwrites those
' positions in order with qualifying source entries and returns how many were written. Both paths
' use ConvertItem, which copies the fields one by one, fills the reference licence with fixed
' values and maps the resolution flags and the edit flag through CCommon helpers.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports V322Obj = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V611Obj = DRADEVIO.bt.psa.v4.DataObjectV611
Imports con = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V322toV611.Common.CCommon
Imports conEnum = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports enumV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports addrParam = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports SendMode = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.SendModeType

Namespace V322toV611.Address
''' <summary>
''' Holds only shared functions and no state; each call works only on the arguments it is given.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Create Collection
    ''' </summary>
    ''' <param name="sourceList">sourceList</param>
    ''' <returns>list of dest</returns>
    Public Shared Function CreateCollection(ByVal sourceList As V322Obj.Device.Address.CAbbrCollection) _
    As V611Obj.Device.Address.CAbbrCollection

        ' A fresh collection is built on each call, so nothing from an earlier conversion carries
        ' over.
        Dim destList As New V611Obj.Device.Address.CAbbrCollection
        Dim abbrItem As V322Obj.Device.Address.CAbbr
        For Each abbrItem In sourceList
            ' Entries whose send mode is NotRegistered are dropped, so the result can be shorter
            ' than the source: 5 source entries with 2 unregistered give 3 destination entries.
            If IsEnableSendMode(abbrItem) Then
                ' Passing Nothing makes ConvertItem allocate a new V611 object for each kept
                ' entry.
                destList.Add(CAbbr.ConvertItem(abbrItem, Nothing))
            End If
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Move Collection
    ''' </summary>
    ''' <returns>finally convert index.</returns>
    Public Shared Function MoveCollection(ByVal sourceList As V322Obj.Device.Address.CAbbrCollection, _
                                          ByRef destList As V611Obj.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' indexList starts as Nothing and only becomes an array once the first qualifying
        ' destination slot is found.
        Dim index As Integer
        Dim indexList As Integer()
        Dim existCellNum As Integer = 0
        Dim destListIndex As Integer = 0

        ' Nothing is done, and 0 is returned, unless intStartIndex is at or before the last index
        ' of destList. With 4 entries, a start index of 4 or more skips everything.
        If (intStartIndex <= (destList.Count - 1)) Then
            ' Only positions from intStartIndex to the end are scanned, so earlier destination
            ' entries are never overwritten.
            For index = intStartIndex To (destList.Count - 1)
                Select Case destList.Item(index).EditFlag
                    Case V611Obj.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         V611Obj.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The array grows by one element per match and keeps its earlier values.
                        ' With a start index of 2 and flags Modified at 2, some other flag at 3
                        ' and Appended at 4, indexList becomes {2, 4} and existCellNum becomes 2.
                        ReDim Preserve indexList(existCellNum)
                        indexList(existCellNum) = index
                        existCellNum += 1
                End Select
            Next

            ' This guard keeps the second loop from reading indexList while it is still Nothing,
            ' which happens when no slot qualified.
            If existCellNum > 0 Then
                ' indexList(destListIndex) is the next unused slot. Qualifying entries beyond
                ' the last slot are not moved. Source entries with other edit flags are
                ' skipped and use no slot.
                For Each itemValue As V322Obj.Device.Address.CAbbr In sourceList
                    ' Source entries flagged Deleted also take a slot, even though destination
                    ' slots are chosen only for Appended or Modified.
                    Select Case itemValue.EditFlag
                        Case V322Obj.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             V322Obj.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             V322Obj.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Both conditions are needed: the first stops writes once every
                            ' recorded slot is used, and the second applies the same send-mode
                            ' filter as CreateCollection.
                            If destListIndex < existCellNum AndAlso IsEnableSendMode(itemValue) Then
                                ' The slot already holds an object, so ConvertItem overwrites that
                                ' object's fields, including its EditFlag, instead of creating a
                                ' new one.
                                CAbbr.ConvertItem(itemValue, destList(indexList(destListIndex)))
                                destListIndex += 1
                            End If

                    End Select
                Next
            End If
        End If

        ' This is the number of slots written. With 2 recorded slots and 3 qualifying source
        ' entries it returns 2, and with no recorded slots it returns 0.
        Return destListIndex
    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
    ''' send mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As V322Obj.Device.Address.CAbbr) As Boolean
        Dim _bolRet As Boolean = True

        Select Case source.WhatIsMySendMode()
            Case SendMode.NotRegistered, _
                 SendMode.NotRegistered, _
                 SendMode.NotRegistered
                _bolRet = False
            Case Else
                _bolRet = True
        End Select

        Return _bolRet
    End Function

    ''' <summary>
    ''' Convert Item
    ''' </summary>
    ''' <returns>convert address info to abbreviation</returns>
    Public Shared Function ConvertItem(ByVal source As V322Obj.Device.Address.CAbbr, _
                          ByRef dest As V611Obj.Device.Address.CAbbr) As V611Obj.Device.Address.CAbbr

        ' Callers that pass an existing object get that same object back with its fields replaced.
        ' Callers that pass Nothing get a newly created object, which is also written back through
        ' the ByRef argument.
        If dest Is Nothing Then
            dest = New V611Obj.Device.Address.CAbbr
        End If

        ' Every nested With below writes into sub-objects that dest already holds, so those
        ' sub-objects must be non-Nothing. The matching source sub-objects must also exist.
        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The licence object is replaced rather than updated, so any licence values already on
            ' dest are discarded. Only the refer level comes from the source.
            .ReferLicence = New addrParam.CReferLicence

            'this parameter not found in 3.2 so setting internal value
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'SendConfiguration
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

                'AddressInfo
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
                    ' The S/MIME sub-settings are assigned one field at a time, so the
                    ' SmimeSetting object already on dest stays the same object.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            'FaxConfiguration
            With .FaxConfiguration
                ' Only the model is taken from the network fax settings.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'FaxCommonMode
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

                'FaxSendMode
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

                'ifaxMode 
                With .IfaxMode
                    With .Capability
                        ' The internet-fax capability and each resolution value go through
                        ' CCommon.ChengeBoolean to produce the V611 Is-prefixed booleans, while
                        ' the paper and compression flags below are assigned directly.
                        .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

            ' The edit flag is set last and is translated between the two enum versions by
            ' CCommon.GetEditFlag. MoveCollection relies on this because it replaces the
            ' destination slot's own flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

End Class
End Namespace
