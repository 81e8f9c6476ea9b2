' Converts V34 address book entries into V66 entries, either by building a new collection or by
' overwriting entries already in a V66 collection. CreateCollection and MoveCollection both drop
' sources that IsEnableSendMode rejects, and both hand the field-by-field copy to ConvertItem.
' CreateCollection passes Nothing, so ConvertItem allocates each item. MoveCollection passes an
' existing destination item, so that item is overwritten. MoveCollection writes only into
' destination slots at or after the start index whose edit flag is Appended or Modified, and it
' pairs them in order with qualifying sources. Option Strict Off permits implicit narrowing
' conversions in the assignments between the two versions' properties.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V34toV66.Address
    ''' <summary>
    ''' Has only shared members and keeps no state between calls, so its methods can be called in
    ''' any order.
    ''' </summary>
    Public Class CAbbr


        ''' <summary>
        ''' アドレス帳のコレクションの変換
        ''' </summary>
        '''<param name="sourceList">変換元</param>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
            ' An empty source list yields an empty collection, not Nothing.
            Dim dest As New bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            ' Source order is kept. Skipped entries are left out rather than given placeholders,
            ' so the result can be shorter than the source.
            For Each source As bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                ''#Unknown(1)への変換を行わない
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V66 item, and that new
                    ' item is what gets added.
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' アドレス帳をコピーする
        ''' </summary>
        ''' <returns>数</returns>
        ''' <remarks></remarks>
        '''<param name="sourceList">変換元</param>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Holds the destination indices that may be overwritten, in ascending order. It stays
            ' Nothing until the first eligible slot is found.
            Dim targetList() As Integer = Nothing
            ' Counts the eligible slots found so far and is also the next free position in
            ' targetList.
            Dim targetIndex As Integer = 0
            ' Counts the copies made so far and doubles as the cursor into targetList, so the n-th
            ' qualifying source goes into the n-th eligible slot.
            Dim moveCount As Integer = 0

            ' A start index past the last destination item skips all work and returns 0. For
            ' example, with destList.Count = 3 and intStartIndex = 3, the test 3 <= 2 fails.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' Only slots flagged Appended or Modified are collected. Every other flag
                    ' leaves that destination item untouched.
                    Select Case destList.Item(i).EditFlag
                        Case bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one while keeping earlier entries.
                            ' For example, if slots 2 and 4 qualify, targetList ends as {2, 4} and
                            ' targetIndex as 2.
                            ReDim Preserve targetList(targetIndex)
                            targetList(targetIndex) = i
                            targetIndex += 1
                        Case Else
                            Continue For
                    End Select
                Next
                ' With no eligible slots, the source list is not scanned and the result is 0.
                If targetIndex > 0 Then
                    For Each source As bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                        ' Only sources whose edit flag matches one of the listed cases are
                        ' considered. Sources with any other flag are passed over without
                        ' consuming a slot.
                        Select Case source.EditFlag
                            Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'コピー
                                If IsEnableSendMode(source) = True Then
                                    ' Stops once every collected slot has been filled, so extra
                                    ' sources are dropped. With 2 slots and 3 qualifying sources,
                                    ' only the first two are copied and 2 is returned.
                                    If moveCount >= targetIndex Then Exit For
                                    ' The slot already holds an item, so ConvertItem overwrites
                                    ' that object's fields instead of allocating a new one. Its
                                    ' return value is therefore not needed.
                                    ConvertItem(source, destList.Item(targetList(moveCount)))
                                    moveCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' The count of destination items overwritten, never more than the number of eligible
            ' slots found.
            Return moveCount
        End Function
        ''' <summary>
        ''' 送信モード＝Unknownのアドレス帳は返還対象としない
        ''' </summary>
        ''' <param name="source">アドレス帳</param>
        ''' <returns>True=返還対象, False=返還対象外</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(source As bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As Boolean
            ' A NotRegistered send mode excludes the entry from conversion. Every other mode
            ' returns True, so any mode the listed cases do not match is converted.
            Select Case source.WhatIsMySendMode()
                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        '''<summary>
        '''アドレス帳を変換する
        '''</summary>
        '''<param name="source">変換元</param>
        '''<param name="dest">変換先</param>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV34.Device.Address.CAbbr, ByRef dest As bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            ' Because dest is ByRef, a newly created item is also handed back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV66.Device.Address.CAbbr
            End If

            ' The nested objects under dest, such as SendConfiguration and FaxConfiguration, are
            ' written into rather than created. They must already exist on the V66 item.
            ' ReferLicence is the only one replaced.
            With dest
                '共通部
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object, so anything it held on an existing
                ' dest is discarded. Only the refer level comes from the source. The mode is fixed
                ' to "Level" and the group number to "0" whatever the source holds.
                .ReferLicence = New bt.psa.v4.DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Walks the same nested path on both sides, so every property here reads from the
                ' matching V34 sub-object.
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
                        ' Every mode block below is copied whatever SendMode is, so the V66 item
                        ' keeps the V34 values for all modes, not only the selected one.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' SendModeにより設定する値が異なる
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
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder  'PCUMT-004対応 (2016-11-14)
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
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder 'PCUMT-004対応 (2016-11-14)
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' This AbbrNo belongs to the address info and is copied separately from
                        ' the top-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME address number, type, certificate size and certificate data
                        ' are copied together, so the size stays paired with the data it
                        ' describes.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    End With

                End With

                With .FaxConfiguration
                    ' Only the network fax model is carried over from the network fax settings.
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
                            ' Capability and resolution values go through
                            ' Common.CCommon.ChengeBoolean to fit the V66 properties. The
                            ' paper-width and compression flags further down are assigned
                            ' directly.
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
                ' The edit flag is mapped through Common.CCommon.GetEditFlag, not assigned
                ' directly. MoveCollection relies on this flag when choosing destination slots.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object that dest now refers to, whether it was passed in or created
            ' here.
            Return dest
        End Function

    End Class
End Namespace
