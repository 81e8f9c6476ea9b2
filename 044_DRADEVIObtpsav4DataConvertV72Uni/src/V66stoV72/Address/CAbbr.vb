' Converts address book abbreviation entries from the V66s data objects to the V72 ones, by two
' routes. ConvertItem copies members one by one, and both CreateCollection and MoveCollection
' build on it. Those two skip entries that IsEnableSendMode rejects, and MoveCollection overwrites
' chosen slots of an existing V72 list in place. The Convert overloads instead start from V72
' defaults, copy through CTransferByReflection and keep every entry. All routes end by mapping
' EditFlag through CCmn.GetEditFlag.
Imports V66s = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports V66sCommon = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports V72Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports CCmn = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V66stoV72.Common.CCommon

Namespace V66stoV72.Address

    ''' <summary>
    ''' Holds only Shared members and no fields, so each call works only on its arguments and the
    ''' objects they reach.
    ''' </summary>
    Public Class CAbbr

#Region "プライベート関数"

        ''' <summary>
        ''' Decides whether an entry is carried over by the filtering converters CreateCollection
        ''' and MoveCollection.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V66s.CAbbr) As Boolean

            Dim enumSendMode As V66sCommon.CEnumDefine.SendModeType = _
                source.WhatIsMySendMode

            ' Only the NotRegistered send mode returns False; every other SendModeType value
            ' counts as enabled, so an entry with any registered mode is converted.
            If enumSendMode = V66sCommon.CEnumDefine.SendModeType.NotRegistered OrElse _
                enumSendMode = V66sCommon.CEnumDefine.SendModeType.NotRegistered OrElse _
                enumSendMode = V66sCommon.CEnumDefine.SendModeType.NotRegistered Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Turns a V66s resolution string into the Boolean that the V72 capability flags need.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False instead of failing the cast, and so does Nothing,
            ' because VB string comparison treats Nothing as equal to "".
            If strParam = "" Then Return False
            ' CType accepts "True" or "false" in any case and numeric strings, where nonzero is
            ' True; any other text throws InvalidCastException, which propagates out of
            ' ConvertItem.
            Return CType(strParam, Boolean)
        End Function
#End Region

#Region "パブリック関数"

        ''' <summary>
        ''' 単一アイテムの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V66s.CAbbr, _
            ByRef dest As V72.CAbbr) As V72.CAbbr

            'V66s以降メンバーは少ないが非対応のメンバーは直接設定される

            If dest Is Nothing Then dest = New V72.CAbbr
            ' If dest was Nothing, a new V72.CAbbr has just been assigned, and because dest is
            ' ByRef the caller's variable receives it; otherwise the given object is overwritten
            ' in place, which MoveCollection relies on. Only ReferLicence is created here;
            ' SendConfiguration, FaxConfiguration and their nested objects are written through, so
            ' they must already exist on dest.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced by a new object rather than copied: UseReferLicence is
                ' fixed to "Level", ReferGroupNo to "0", and only ReferPossibleLevel comes from
                ' the source.
                .ReferLicence = New V72.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Every destination type (e-mail, FTP, SMB, box, fax, Internet fax, SIP fax,
                ' IP-address fax and WebDAV) is copied whichever SendMode is selected, so the
                ' unused ones carry over too.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = _
                            source.SendConfiguration.NotificationMode.IsNotification

                        .EmailMode.ToInfo = _
                            source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                    End With


                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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

                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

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

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData is assigned as a whole, unlike SmimeSetting above, whose
                        ' members are copied one by one.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' Fax settings are copied the same way; only the Internet fax resolution flags
                ' change type on the way.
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
                                ' V66s keeps each resolution as a string while V72 has Boolean
                                ' IsResol flags, so each one goes through ChengeBoolean; for
                                ' example "True" gives True and "" gives False.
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

                ' EditFlag is mapped between the two versions' enums last, after all data members
                ' are filled.
                .EditFlag = CCmn.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V72 list with one newly created item for each source entry that
        ''' IsEnableSendMode accepts, in source order. Entries with a NotRegistered send mode,
        ''' treated as address book metadata, are left out, so the result can be shorter than
        ''' sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V66s.CAbbrCollection) As V72.CAbbrCollection

            Dim result As New V72.CAbbrCollection

            For Each source As V66s.CAbbr In sourceList
                If IsEnableSendMode(source) Then   'アドレス帳メタを返さない
                    ' Passing Nothing makes ConvertItem create a new V72.CAbbr for each kept
                    ' entry.
                    result.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return result

        End Function

        ''' <summary>
        ''' Writes converted source entries into existing destList slots instead of adding new ones,
        ''' and returns how many slots were written. Targets are slots at or after intStartIndex
        ''' whose EditFlag is Appended or Modified. Sources flagged Registered, Appended or Modified
        ''' with an enabled send mode fill them in order. Example: slots 2 to 4 flagged Appended,
        ''' Registered, Modified give targets {2, 4}; sources A (Registered), B (NotRegistered mode)
        ''' and C (Modified) write A into slot 2 and C into slot 4, skip B, and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V66s.CAbbrCollection, _
            ByRef destList As V72.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim arrInt() As Integer = Nothing
            Dim intWorkCounter As Integer = 0
            Dim intDestConut As Integer = 0

            Dim intLoop As Integer
            Dim intLoop2 As Integer

            With destList
                ' When intStartIndex is at or past the end, nothing is scanned and 0 is returned.
                If intStartIndex < .Count Then
                    For intLoop = intStartIndex To .Count - 1
                        Select Case .Item(intLoop).EditFlag
                            Case V72Common.CEnumDefine.EEditFlag.Appended, _
                                V72Common.CEnumDefine.EEditFlag.Modified

                                ' arrInt grows by one element per match, so it holds the target
                                ' indices in ascending order.
                                ReDim Preserve arrInt(intWorkCounter)
                                arrInt(intWorkCounter) = intLoop
                                intWorkCounter += 1

                        End Select
                    Next

                    ' With no target slots, the source list is not walked at all.
                    If intWorkCounter > 0 Then

                        For Each source As V66s.CAbbr In sourceList

                            ' A source entry with any other EditFlag is skipped and uses up no
                            ' slot.
                            Select Case source.EditFlag
                                Case V66sCommon.CEnumDefine.EEditFlag.Registered, _
                                    V66sCommon.CEnumDefine.EEditFlag.Appended, _
                                    V66sCommon.CEnumDefine.EEditFlag.Modified

                                    If IsEnableSendMode(source) Then   'アドレス帳メタを返さない
                                        ' Once every target slot is filled, further qualifying
                                        ' sources are ignored; if the sources run out first, the
                                        ' remaining targets keep their old contents.
                                        If intDestConut >= intWorkCounter Then Exit For
                                        intLoop2 = arrInt(intDestConut)
                                        ' The item is not Nothing, since its EditFlag was read
                                        ' above, so ConvertItem overwrites it in place rather than
                                        ' creating a new one.
                                        ConvertItem(source, .Item(intLoop2))
                                        intDestConut += 1
                                    End If
                            End Select
                        Next

                    End If

                End If
            End With

            ' The count can be lower than the number of targets but never higher.
            Return intDestConut

        End Function

        ''' <summary>
        ''' 単一コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks>上書き時の時に使用</remarks>
        Public Shared Function Convert(ByVal sourceList As V66s.CAbbrCollection) As V72.CAbbrCollection

            ' Unlike CreateCollection, every source entry is converted, NotRegistered ones
            ' included, and each goes through the reflection-based overload below rather than
            ' ConvertItem.
            Dim result As New V72.CAbbrCollection

            'V66s以降メンバーは少ないが非対応のメンバーは直接設定される

            For Each source As V66s.CAbbr In sourceList
                result.Add(Convert(source))
            Next
            Return result

        End Function

        ''' <summary>
        ''' Converts one entry from V72 defaults plus a reflection transfer, so it does not apply
        ''' the fixed ReferLicence values that ConvertItem sets.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V66s.CAbbr) As V72.CAbbr

            Dim dest As New V72.CAbbr

            ' Defaults are set first, so the values the transfer writes land on top of them rather
            ' than the other way round.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is assigned after the transfer, so the mapped value is what remains,
            ' whatever the transfer wrote to that member.
            dest.EditFlag = CCmn.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region
    End Class
End Namespace
