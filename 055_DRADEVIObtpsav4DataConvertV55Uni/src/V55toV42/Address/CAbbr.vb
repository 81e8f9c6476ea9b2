' Converts V55 abbreviated-address entries into V42 entries, either by building new V42 entries or
' by overwriting entries already held in a V42 collection. CreateCollection and MoveCollection
' both pass each source through IsEnableSendMode and hand the ones that pass to ConvertItem, which
' copies fields one by one into a new or supplied V42 entry. The Convert overloads skip that
' filter and instead start from a defaulted V42 entry, filling it through CTransferByReflection.
' Every path ends by mapping the edit flag through CCommon.GetEditFlag, and no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports V42_Common = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V55_Common = DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV42.Common

Namespace V55toV42.Address
    ''' <summary>
    ''' All members are Shared and the class has no fields, so calls can be made in any order
    ''' without affecting one another.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Output keeps source order, and sources that fail IsEnableSendMode leave no gap, so the
        ''' result can be shorter than the input; for example, five sources of which one is a group
        ''' send mode give four entries, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V55_Common.Device.Address.CAbbrCollection) As V42_Common.Device.Address.CAbbrCollection
            Dim destList As V42_Common.Device.Address.CAbbrCollection = New V42_Common.Device.Address.CAbbrCollection

            For Each src As V55_Common.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(src) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V42 entry, and its return
                    ' value is what gets added.
                    destList.Add(ConvertItem(src, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, nothing is appended: converted data is written into entries
        ''' destList already holds, and the return value is how many were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V55_Common.Device.Address.CAbbrCollection, _
                                              ByRef destList As V42_Common.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' intElm collects the indexes of candidate destination slots and intNewElm counts
            ' them; intElm stays Nothing until the first match.
            Dim intElm() As Integer = Nothing
            Dim intNewElm As Integer = 0
            Dim intCopyCount As Integer = 0

            With destList

                ' Nothing is moved and 0 is returned unless a slot lies at or after intStartIndex.
                ' For example, Count 5 needs intStartIndex 4 or less.
                If intStartIndex <= .Count - 1 Then
                    ' Example: Count 5, intStartIndex 2, flags at 2..4 of Registered, Appended and
                    ' Modified give intElm {3, 4} and intNewElm 2; index 2 is not a candidate.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag()
                            Case V42_Common.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V42_Common.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one for each match and keeps earlier indexes,
                                ' so slots are listed in ascending order.
                                ReDim Preserve intElm(intNewElm)
                                intElm(intNewElm) = i
                                intNewElm = intNewElm + 1
                        End Select
                    Next

                    ' With no candidate slot, sourceList is never read and 0 is returned.
                    If intNewElm > 0 Then

                        For Each src As V55_Common.Device.Address.CAbbr In sourceList
                            ' Sources with any edit flag other than these three are passed over
                            ' without using up a slot.
                            Select Case src.EditFlag()
                                Case V55_Common.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V55_Common.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V55_Common.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(src) Then
                                        ' Checking before the write keeps intCopyCount a valid
                                        ' index into intElm.
                                        If intCopyCount >= intNewElm Then Exit For
                                        ' Each eligible source takes the next freed slot in order.
                                        ' The slot is not Nothing, so ConvertItem overwrites its
                                        ' fields in place instead of creating an entry. Eligible
                                        ' sources beyond the freed slots are not written.
                                        ConvertItem(src, .Item(intElm(intCopyCount)))
                                        ' intCopyCount is both the position of the next slot in
                                        ' intElm and the final count returned.
                                        intCopyCount = intCopyCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result lies between 0 and intNewElm; if fewer eligible sources exist than slots,
            ' the later slots are left unchanged.
            Return intCopyCount
        End Function

        ''' <summary>
        ''' Returns False only for the NotRegistered and GroupAbbr send modes; every other mode
        ''' returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V55_Common.Device.Address.CAbbr) As Boolean
            '--------------------------
            '   Check Mode type
            '       4 - Fax 2 Line
            '           --> return false
            '--------------------------
            Select Case source.WhatIsMySendMode()
                Case V55_Common.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case V55_Common.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                    Return False
                Case V55_Common.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function

        ''' <summary>
        ''' When dest is Nothing a new entry is created and, through ByRef, handed back to the
        ''' caller's variable; otherwise the given entry is overwritten in place and returned, and
        ''' any member not assigned below keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V55_Common.Device.Address.CAbbr, _
                                           ByRef dest As V42_Common.Device.Address.CAbbr) As V42_Common.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New V42_Common.Device.Address.CAbbr
            End If
            With dest

                .AbbrNo = source.AbbrNo

                .Name = source.Name

                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'ReferLicense
                .ReferLicence = New V42_Common.Device.Address.Parameter.CReferLicence

                ' ReferLicence is replaced with a new object just above, so its earlier contents
                ' are dropped; UseReferLicence is always "Level" and ReferGroupNo always "0"
                ' whatever the source holds, and only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence() = "Level"
                .ReferLicence.ReferPossibleLevel() = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo() = "0"


                'SendConfiguration
                With .SendConfiguration

                    ' Unlike ReferLicence, the SendConfiguration objects on dest are written field
                    ' by field rather than replaced, so members not copied here survive an
                    ' overwrite.
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NotificationMode
                    With .NotificationMode

                        .IsNotification() = source.SendConfiguration.NotificationMode.IsNotification
                        'EmailMode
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


                    With .AddressInfo


                        ' The mode is copied as-is, and every mode block below is copied whichever
                        ' mode is set, so inactive modes carry their source values too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FtpServerMode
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

                        'SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With

                        'FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With


                        'IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With

                        'IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        'ReferenceAbbr
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' The S/MIME setting is filled field by field on dest's existing object,
                        ' while SmimeData is assigned as a single value.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With
                'FaxConfiguration
                With .FaxConfiguration

                    'NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability() = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' After the line is copied, a source line of exactly "Line3" or
                            ' "Line4" sets CommLine to "None"; for example "Line1" leaves CommLine
                            ' as it was. Equals here is case-sensitive, and the source Line must
                            ' not be Nothing because Equals is called on it.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then

                                .CommLine = "None"

                            End If

                        End With


                        .IsOverseas() = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF() = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF() = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'InOutSide
                        With .InOutSide
                            .Enable() = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side() = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal() = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        .IsCheck() = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    'FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend() = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend() = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend() = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode() = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend() = source.FaxConfiguration.FaxSendMode.IdSend
                        'Timer
                        With .Timer
                            .IsEnable() = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour() = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute() = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB() = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD() = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'IfaxMode
                    With .IfaxMode
                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'ResolutionCapability
                            With .ResolutionCapability
                                ' The V55 resolution flags are strings, and ChengeBoolean turns
                                ' each into a Boolean.
                                .IsResol200_100() = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200() = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300() = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400() = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600() = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1() = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1()
                                .IsFaxOriginalWidth2() = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2()
                                .IsFaxOriginalWidth3() = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3()
                            End With

                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With

                    End With

                End With

                ' The edit flag is set from the V55 enum through GetEditFlag rather than copied
                ' directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function


        ''' <summary>
        ''' Empty input returns False without reaching CBool; otherwise CBool applies, so "True" or
        ''' "1" gives True, "0" gives False, and text it cannot parse raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnResult As Boolean = False
            If strParam = "" Then
                blnResult = False
            Else
                blnResult = CBool(strParam)
            End If
            Return blnResult
        End Function

        ''' <summary>
        ''' Every source is converted with no send-mode filter, so the output matches the input in
        ''' count and order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V55_Common.Device.Address.CAbbrCollection) As V42_Common.Device.Address.CAbbrCollection
            Dim destList As V42_Common.Device.Address.CAbbrCollection = New V42_Common.Device.Address.CAbbrCollection

            For Each src As V55_Common.Device.Address.CAbbr In sourceList
                destList.Add(Convert(src))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' SetDefault runs first, so anything the reflection transfer does not fill keeps its
        ''' default. EditFlag is assigned after Transfer, so the mapped value is the one that stays.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V55_Common.Device.Address.CAbbr) As V42_Common.Device.Address.CAbbr
            Dim dest As V42_Common.Device.Address.CAbbr

            dest = New V42_Common.Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
