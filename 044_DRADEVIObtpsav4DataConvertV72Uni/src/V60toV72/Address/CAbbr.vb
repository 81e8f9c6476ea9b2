' Converts address-book abbreviation entries from the V60 data objects to the V72 ones, in two
' styles. CreateCollection and MoveCollection filter entries through IsEnableSendMode and pass
' each accepted one to ConvertItem, which copies fields explicitly and sets the reference-licence
' values itself. CreateCollection builds a new collection, while MoveCollection writes into the
' existing Appended or Modified slots of a collection the caller already holds. The Convert
' overloads apply no send-mode filter: they start from SetDefault(True), copy matching properties
' by reflection through CTransferByReflection and then set EditFlag. Every path ends by setting
' EditFlag from the source flag through CCommon.GetEditFlag.
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports DataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V60toV72.Address
    ''' <summary>
    ''' Convert target data
    '''- Individual
    ''' Conversion rules
    '''- Application
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Create collection of individual destination 
        ''' DataObjectV60.Device.Address.CAbbrCollection -> DataObjectV72.Device.Address.CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollection(source class)</param>
        ''' <returns>CAbbrCollection(dest class)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Nothing is passed as dest, so each accepted source entry becomes a new V72 object.
            ' Rejected entries leave no placeholder: with 4 source entries of which 1 has an Email
            ' send mode, the result holds 3 entries in source order.
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection
            For Each source As DataObjectV60.Device.Address.CAbbr In sourceList
                ' If SendMode is not move, convert is skipped.
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            ' An empty source list, or one where every entry is rejected, gives an empty
            ' collection rather than Nothing.
            Return destList
        End Function

        ''' <summary>
        ''' Add items
        ''' </summary>
        ''' <returns>added count</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.Address.CAbbrCollection, _
                                             ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer

            ' aNewIndexList holds the destination positions that may be overwritten, in ascending
            ' order. It stays Nothing until the first match and grows by one element each time
            ' through ReDim Preserve.
            Dim aNewIndexList As Integer() = Nothing
            Dim aNewIndexCount As Integer = 0
            ' intAddCount is both the number of slots filled so far and the index of the next slot
            ' to fill, and it is the value returned.
            Dim intAddCount As Integer = 0

            Dim i As Integer
            ' destList is ByRef, but only the items it holds are written to; the reference itself
            ' is never reassigned here.
            With destList
                ' Nothing happens unless intStartIndex is at or before the last index. With Count 5, a
                ' start of 4 scans position 4, but a start of 5 or more returns 0.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only entries flagged Appended or Modified become targets, and entries
                        ' before intStartIndex are never scanned, so no other entry in destList is
                        ' overwritten.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve aNewIndexList(aNewIndexCount)
                                aNewIndexList(aNewIndexCount) = i
                                aNewIndexCount += 1
                        End Select
                    Next

                    If aNewIndexCount > 0 Then


                        ' Matching source entries fill the collected slots in order: the first
                        ' NewAdd, Move or UpDate entry with an accepted send mode goes to the
                        ' first slot, and so on. Once every slot is filled, the remaining
                        ' entries are not moved.
                        For Each source As DataObjectV60.Device.Address.CAbbr In sourceList
                            ' Source entries with any other edit flag are skipped without using up
                            ' a slot.
                            Select Case source.EditFlag
                                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified

                                    If IsEnableSendMode(source) Then
                                        ' The slot check comes after the send-mode test, so a
                                        ' rejected entry never ends the loop. With slots {2, 4}
                                        ' and three accepted source entries, the first goes to
                                        ' position 2, the second to position 4, and the third
                                        ' exits the loop, giving a result of 2.
                                        If intAddCount >= aNewIndexCount Then Exit For
                                        ' dest is the object already stored at the slot, so
                                        ' ConvertItem overwrites its fields instead of creating a
                                        ' new one. The collection keeps its size and order, and
                                        ' the returned reference is not needed.
                                        ConvertItem(source, destList.Item(aNewIndexList(intAddCount)))
                                        intAddCount += 1
                                    End If


                            End Select
                        Next
                    End If
                End If
            End With

            ' The count can be smaller than the number of slots when the source runs out first;
            ' the remaining Appended or Modified entries then keep their previous contents.
            Return intAddCount

        End Function

        ' If SendMode is not move, convert is skipped.
        ''' <summary>
        ''' Convert SendMode is moved type to not assign
        ''' </summary>
        ''' <param name="source">source instance</param>
        ''' <returns>True:not assgin,False:exclude</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV60.Device.Address.CAbbr) As Boolean

            ' Entries whose send mode is NotRegistered or Email return False and are left out of
            ' CreateCollection and MoveCollection. Any other send mode returns True.
            Select Case source.WhatIsMySendMode
                Case DataObjectV60.Device.Common.CEnumDefine.SendModeType.NotRegistered 'User
                    Return False
                Case DataObjectV60.Device.Common.CEnumDefine.SendModeType.Email, DataObjectV60.Device.Common.CEnumDefine.SendModeType.NotRegistered 'email/FileName
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Convert class:CAbbr to class:CAbbr
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV60.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

            'Create if Null
            If dest Is Nothing Then dest = New DataObjectV72.Device.Address.CAbbr
            ' When an existing dest is passed in, only the fields assigned below change and
            ' everything else on it keeps its earlier value. Because dest is ByRef, a caller
            ' passing a variable set to Nothing also gets the new object back through that
            ' variable.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' add code v4.1
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' add code v4.1

                With .SendConfiguration
                    ' The nested setting objects (NotificationMode, EmailInfo, AddressInfo and its
                    ' mode objects) are written into, not created, so each one must already exist
                    ' on both source and dest or the access throws a NullReferenceException.
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        ' Settings for every transport mode (FTP, SMB, box, fax, IFAX, SIP fax,
                        ' IP-address fax, WebDAV) are copied whichever SendMode is selected, so
                        ' values for unused modes carry over as well.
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

                        ' add code v4.1
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' add code v4.1

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the entry-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' S-MIME mod. begin 2014.1
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        ' S-MIME mod. end 2014.1
                    End With
                End With

                ' add code v4.1
                With .FaxConfiguration
                    ' Fax configuration follows the same field-by-field copy, and its nested
                    ' objects (FaxCommonMode, CommLine, InOutSide, FaxSendMode, Timer) must
                    ' likewise already exist on both sides.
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
                                ' Hour and Minute are copied as separate values with no range
                                ' check or conversion.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With

                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode.Capability
                        ' IfaxMode.Capability is reached through a chained member access, so both
                        ' IfaxMode and its Capability must exist on dest.
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V60 resolution values are strings and the V72 ones are Boolean,
                            ' so each value goes through ChengeBoolean. For example, "" gives
                            ' False, and "True" or "1" gives True.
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
                ' add code v4.1
                .EditFlag = DataConvertV72.UnityToUnity.V60toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ' add code v4.1
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so Nothing also returns
            ' False. Any other text goes to CBool, which accepts "True", "False" or numeric text
            ' such as "0" and throws an InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ' add code v4.11
        ''' <summary>
        ''' Convert classList:CAbbr to classList:CAbbr
        ''' </summary>
        Public Overloads Shared Function [Convert](ByVal sourceList As DataObjectV60.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection


            ' Unlike CreateCollection, no send-mode filter is applied, so the result has exactly
            ' one entry per source entry, in the same order.
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection
            For Each source As DataObjectV60.Device.Address.CAbbr In sourceList
                destList.Add([Convert](source))
            Next


            Return destList

        End Function


        ''' <summary>
        ''' Convert class:CAbbr to class:CAbbr
        ''' </summary>
        Public Overloads Shared Function [Convert](ByVal source As DataObjectV60.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

            ' SetDefault(True) runs before the reflection copy, so any property the transfer
            ' leaves alone keeps its default. EditFlag is assigned after the transfer, so the
            ' mapped flag replaces whatever value reflection copied.
            Dim dest As New DataObjectV72.Device.Address.CAbbr

            ' setdefault
            dest.SetDefault(True)

            ' transfer properties
            CTransferByReflection.Transfer(source, CObj(dest))

            ' editorFlag
            dest.EditFlag = DataConvertV72.UnityToUnity.V60toV72.Common.CCommon.GetEditFlag(source.EditFlag)


            Return dest

        End Function
        ' add code v4.11
    End Class


End Namespace
