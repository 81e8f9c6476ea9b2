' Converts address-book entries from the V612 data objects to the V66 ones, in three ways.
' CreateCollection builds a new V66 collection from the source entries whose send mode is not
' NotRegistered, making each one with ConvertItem. Convert builds one from every entry, using
' SetDefault(True) and then a reflection-based transfer. MoveCollection instead overwrites V66
' entries that already exist: it picks destination slots by their edit flag and fills them in
' order from qualifying source entries, again through IsEnableSendMode and ConvertItem. Every path
' ends by mapping the V612 edit flag to the V66 one through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV66.Common
Namespace V612toV66.Address

    ''' <summary>
    ''' Holds only shared functions and no state, so the functions can be called in any order.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Conversion during group addition
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' Entries rejected by IsEnableSendMode are skipped, so the result can be shorter than
            ' sourceList and positions need not line up; an empty source gives an empty
            ' collection.
            Dim destSet As New DataObjectV66.Device.Address.CAbbrCollection
            For Each item As DataObjectV612.Device.Address.CAbbr In sourceList
                If Not IsEnableSendMode(item) Then Continue For
                ' Passing Nothing makes ConvertItem create a new V66 entry, which it returns and
                ' which is added here.
                destSet.Add(ConvertItem(item, Nothing))
            Next
            Return destSet
        End Function

        ''' <summary>
        ''' Conversion for receive
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Fills V66 entries already in destList, from intStartIndex on, with data from V612
            ' entries, and returns how many were filled. Example: destList flags at indexes 2, 3
            ' and 4 are Modified, some other flag, and Appended, and intStartIndex is 2, so the
            ' marks are {2, 4}; if three source entries qualify, the first two are written to
            ' indexes 2 and 4 and 2 is returned.
            Dim intBeginAbbrCount As Integer = 0
            Dim intAddCount As Integer = 0
            ' aryMark holds the destList indexes to overwrite, in ascending order; it stays
            ' Nothing when no slot qualifies, which is why it is only read after the count check
            ' below.
            Dim aryMark As Integer() = Nothing
            Dim intBeginIndex As Integer = 0

            ' When intStartIndex is past the last index of destList, nothing is written and 0 is
            ' returned.
            If intStartIndex <= destList.Count - 1 Then
                For intBeginIndex = intStartIndex To destList.Count - 1

                    Select Case destList.Item(intBeginIndex).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended 'Level 등을 가져와야 할 경우
                        ' Entries with any other edit flag are left untouched and do not count as
                        ' slots.
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element per marked slot, and Preserve keeps the
                    ' indexes already stored.
                    ReDim Preserve aryMark(intBeginAbbrCount)
                    aryMark(intBeginAbbrCount) = intBeginIndex
                    intBeginAbbrCount += 1
                Next

                If intBeginAbbrCount > 0 Then
                    For Each target As DataObjectV612.Device.Address.CAbbr In sourceList
                        Select Case target.EditFlag
                            ' Source entries with any other edit flag are passed over without
                            ' using a slot.
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified 'Update

                                ' Each qualifying source entry takes the next marked slot in
                                ' order. Source entries with an allowed flag and a usable send
                                ' mode beyond intBeginAbbrCount are not moved.
                                If IsEnableSendMode(target) AndAlso intAddCount < intBeginAbbrCount Then
                                    ' dest is not Nothing here, so ConvertItem writes into the
                                    ' existing destList entry instead of making a new one, and
                                    ' that entry's edit flag is replaced by the mapped source
                                    ' flag.
                                    ConvertItem(target, destList.Item(aryMark(intAddCount)))
                                    intAddCount += 1
                                End If

                        End Select
                    Next
                End If
            End If
            ' intAddCount never exceeds the number of marked slots, and marked slots left unfilled
            ' keep their old contents.
            Return intAddCount
        End Function
        '2013.07 Unused Item添加 Start ((DT6H251150A) Address book can not be referred.)
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
            ' Only a send mode of NotRegistered returns False, which keeps the entry out of
            ' CreateCollection and MoveCollection; every other value returns True.
            Dim sendMode As DataObjectV612.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode
            Select Case sendMode
                Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function
        '2013.07 Unused Item添加 End

        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            ' dest is ByRef. When the caller passes Nothing, a new V66 entry is created and the
            ' caller's variable is set to it; otherwise the passed object is changed in place.
            ' Either way that same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr
            End If

            ' The nested With blocks write into sub-objects that dest already holds, such as
            ' SendConfiguration and FaxConfiguration, and read the matching source sub-objects, so
            ' any of them being Nothing raises a NullReferenceException.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '2013.12.25 Referライセンス変換時処理運用変更(Levelのみ) (DT6H333992A)
                'ReferLicence
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                '2013.12.25 Level決め打ち
                .ReferLicence.UseReferLicence = "Level"
                ' A new CReferLicence was just assigned, so licence values on a reused dest are
                ' dropped. Of the source licence only ReferPossibleLevel is carried over: the use
                ' mode is fixed to "Level" above and the group number below is set to "0" whatever
                ' the source held.
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '2013.12.25

                'SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'Email
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfo
                    With .AddressInfo
                        ' Settings for every transport (email, FTP, SMB, box, the fax variants,
                        ' WebDAV) are copied whatever SendMode says, so the settings of unused
                        ' transports also take the source values.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'Email
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'Ftp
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
                        'Smb
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'Box
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'Fax
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SipFax
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'PSTN-Fax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'webdav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' This AbbrNo inside AddressInfo is copied separately from the entry-level
                        ' AbbrNo set above, and nothing here makes the two match.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'Smime
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                    ' .AddressInfoList are ignored
                End With

                ' FaxConfiguration follows the same pattern: NetworkFaxMode contributes only
                ' Model, while the common, send and Ifax capability groups are copied field by
                ' field.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'InOutSide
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
                        'Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            'Time
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    '20120319
                    'IfaxCapability
                    With .IfaxMode
                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V612 resolution values go through ChengeBoolean, while the
                                ' V66 ones are set as Booleans. An unparsable string there raises
                                ' InvalidCastException and aborts the whole entry conversion,
                                ' leaving a passed-in dest partly overwritten.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' Paper widths and compression flags are assigned directly without
                                ' passing through ChengeBoolean.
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
                ' The edit flag is set last, after all data fields. It is translated between the
                ' V612 and V66 enumerations by CCommon.GetEditFlag rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Turns a flag string into a Boolean. A Nothing or empty string gives False, since Visual
        ''' Basic treats Nothing as equal to "". Any other string goes through CBool, so "True" and
        ''' "False" in any case work, as does numeric text ("0" is False, "1" is True); other text
        ''' raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' AddressBook変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted, with no send-mode filter,
            ' and through the reflection path of Convert(CAbbr) rather than ConvertItem; an empty
            ' source gives an empty collection.
            Dim destSet As New DataObjectV66.Device.Address.CAbbrCollection
            For Each item As DataObjectV612.Device.Address.CAbbr In sourceList
                destSet.Add(Convert(item))
            Next
            Return destSet
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            Dim dest As New DataObjectV66.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so any value the transfer writes takes
            ' precedence over the default.
            dest.SetDefault(True)

            ' dest is passed as Object to the reflection-based transfer. The edit flag is
            ' reassigned right after, so the mapped value replaces whatever the transfer left in
            ' it.
            CTransferByReflection.Transfer(source, CType(dest, Object))
            '-----(AddressBook_V66 Function Modification ID:DT6H360325A_T1-029 2013.07.31 START)-----
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            '-----(AddressBook_V66 Function Modification ID:DT6H360325A_T1-029 2013.07.31 END)-----

            Return dest
        End Function

    End Class
End Namespace
