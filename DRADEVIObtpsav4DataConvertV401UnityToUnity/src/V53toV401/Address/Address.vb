' Converts V53 address-book objects (abbreviated addresses, group addresses and program keys) into
' their V401 counterparts. CAbbr has two ways of converting an entry. ConvertItem copies fields
' one by one onto a V401 object that already exists or is created on the spot. The Convert
' overloads start from a defaulted V401 object and let CTransferByReflection fill in matching
' members. CreateCollection builds a new list from only those entries whose send mode passes
' IsEnableSendMode, while MoveCollection writes qualifying V53 entries over the Appended or
' Modified slots of an existing V401 list. Every conversion path finishes by mapping EditFlag
' through Common.CCommon.GetEditFlag.
Namespace V53toV401.Address
    ''' <summary>
    ''' Abbreviated-address conversion, which offers both field-by-field copying with send-mode
    ''' filtering and unfiltered reflection-based copying.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Transfer AbbrCollection DataObjectV53 to DataObjectV401.
        ''' </summary>
        ''' <param name="sourceList">Abbr collection DataObjectV53 [source]</param>
        ''' <returns>Abbr Collection DataObjectV401 [dest]</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
            ' Starts with an empty V401 list, so an empty source, or one in which every entry is
            ' filtered out, returns an empty collection rather than Nothing.
            Dim altList As New DataObjectV401.Device.Address.CAbbrCollection
            Dim main As DataObjectV53.Device.Address.CAbbr

            For Each main In sourceList
                If IsEnableSendMode(main) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V401 CAbbr, and the
                    ' returned object is what gets added to the list.
                    altList.Add(ConvertItem(main, Nothing))
                End If
            Next
            Return altList
        End Function
        ''' <summary>
        ''' Create Current Abbr By Update information.
        ''' </summary>
        ''' <param name="sourceList">Update Abbr DataObjectV53 [source]</param>
        ''' <param name="destList">Current Abbr DataObjectV401 [edit]</param>
        ''' <returns>Number of Top group index added</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' intIndex starts as Nothing and grows by one element per matching slot, so intCount
            ' is always its length; intParentCount counts the source entries actually written and
            ' becomes the return value.
            Dim intIndex() As Integer = Nothing, intCount As Integer = 0, intParentCount As Integer = 0
            ' When intStartIndex is past the last index, destList is left untouched and 0 is
            ' returned.
            If intStartIndex < destList.Count Then
                ' Only slots from intStartIndex onward are considered, so earlier entries of
                ' destList are never overwritten.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve on a Nothing array creates it, so the first match
                            ' needs no separate allocation; each later match copies the array to
                            ' grow it by one.
                            ReDim Preserve intIndex(intCount)
                            intIndex(intCount) = i
                            intCount += 1
                    End Select
                Next

                ' Pairing is by position. The n-th qualifying source entry overwrites the n-th
                ' collected slot. Once every slot is filled, the loop stops and the remaining
                ' qualifying source entries are not moved.
                If intCount > 0 Then
                    For Each main As DataObjectV53.Device.Address.CAbbr In sourceList
                        Select Case main.EditFlag
                            ' Deleted source entries also qualify here, although the destination
                            ' scan above collects only Appended and Modified slots.
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If (IsEnableSendMode(main)) Then
                                    ' The bound is tested only after an entry has passed both
                                    ' filters. Non-qualifying entries therefore never use up a
                                    ' slot, and the loop exits at the first qualifying entry that
                                    ' finds no slot left.
                                    If intParentCount >= intCount Then Exit For
                                    ' With a non-Nothing dest, ConvertItem overwrites the fields
                                    ' of the existing slot object. Example: slots 2 and 5 are
                                    ' Appended or Modified and the source holds qualifying A, B
                                    ' and C; A goes onto slot 2, B onto slot 5, C is skipped, and
                                    ' 2 is returned.
                                    ConvertItem(main, destList(intIndex(intParentCount)))
                                    intParentCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' Returns 0 when no slot qualified, when intStartIndex is past the end, or when no
            ' source entry passed the filters.
            Return intParentCount
        End Function
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' Entries whose send mode is None or NotRegistered are rejected; every other send mode
            ' counts as sendable. Both CreateCollection and MoveCollection rely on this.
            Select Case source.WhatIsMySendMode
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                    DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Transfer a Abbr detail DataObjectV53 to DataObjectV401.
        ''' </summary>
        ''' <param name="source">Common detail DataObjectV53 [source]</param>
        ''' <param name="dest">Common detail DataObjectV401 [dest]</param>
        ''' <returns>Common detail DataObjectV401</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr
            '--------------------------------------------------------------------------------
            ' Check the destination data object, create it if it hasn't been created.
            '--------------------------------------------------------------------------------
            If dest Is Nothing Then
                ' Because dest is ByRef, a caller that passes a variable holding Nothing also
                ' receives the newly created object in that variable.
                dest = New DataObjectV401.Device.Address.CAbbr
            End If
            ' data is only an alias for dest, so every assignment below changes the caller's
            ' object.
            Dim data As DataObjectV401.Device.Address.CAbbr = dest

            data.AbbrNo = source.AbbrNo
            data.Name = source.Name
            data.SearchKey = source.SearchKey
            data.IsWellUse = source.IsWellUse
            data.EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
            ' "Level" and ReferGroupNo to "0" whatever the source holds; only ReferPossibleLevel
            ' is carried over.
            data.ReferLicence = New DataObjectV401.Device.Address.Parameter.CReferLicence
            data.ReferLicence.UseReferLicence = "Level"
            data.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            data.ReferLicence.ReferGroupNo = "0"


            ' The nested With blocks assign into sub-objects of the destination without creating
            ' them, so any of those sub-objects, or of the source's, that is Nothing raises
            ' NullReferenceException.
            With data.SendConfiguration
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

                    ' SmimeSetting is copied member by member into the destination's existing
                    ' settings object, while SmimeData is assigned as a whole on the next line.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            With data.FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' Line has already been copied unchanged; when the source line is "Line3"
                        ' or "Line4", the CommLine member of this object is additionally set to
                        ' "None". Equals is called on the source string, so a Nothing Line throws
                        ' here.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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
                            ' The V53 resolution flags are strings and the V401 ones are Booleans;
                            ' ChengeBoolean converts each one, treating an empty value as False.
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

            ' EditFlag is set last and always mapped from the source, so a reused slot object in
            ' MoveCollection takes on the source entry's edit state.
            data.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' dest and data are the same instance, so returning dest returns the fully filled
            ' object.
            Return dest
        End Function
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and empty
            ' input give False without reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts text such as "True" or "False"; text it cannot convert raises
            ' InvalidCastException, which this method does not catch.
            Return CBool(strParam)
        End Function
        ''' <summary>
        ''' Transfer AbbrCollection DataObjectV53 to DataObjectV401.
        ''' </summary>
        ''' <param name="sourceList">Abbr collection DataObjectV53 [source]</param>
        ''' <returns>Abbr Collection DataObjectV401 [dest]</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this overload applies no send-mode filter: every source
            ' entry is converted, in order, through the reflection-based single-item Convert.
            Dim altList As New DataObjectV401.Device.Address.CAbbrCollection
            Dim main As DataObjectV53.Device.Address.CAbbr
            For Each main In sourceList
                altList.Add(Convert(main))
            Next
            Return altList
        End Function
        ''' <summary>
        ''' Transfer a Abbr detail DataObjectV53 to DataObjectV401.
        ''' </summary>
        ''' <param name="source">Common detail DataObjectV53 [source]</param>
        ''' <returns>Common detail DataObjectV401</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr
            Dim data As New DataObjectV401.Device.Address.CAbbr
            Dim dat As Object

            ' Defaults are applied first, so any V401 member with no matching source member keeps
            ' its default value after the reflection transfer.
            data.SetDefault(True)
            ' data, not dat, is returned at the end, so only changes the transfer makes to this
            ' same instance reach the caller.
            dat = data
            CTransferByReflection.Transfer(source, dat)

            ' EditFlag
            data.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' EditFlag is assigned after the reflection transfer, so the GetEditFlag mapping takes
            ' precedence over anything the transfer wrote to that member.
            Return data
        End Function
    End Class
    ''' <summary>
    ''' Converts group address entries by explicit field assignment on a defaulted V401 object, with
    ''' no reflection and no send-mode filtering.
    ''' </summary>
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV401.Device.Address.CGroupAbbrCollection
            ' Every source group is converted in order; an empty source collection yields an empty
            ' V401 collection.
            Dim altList As New DataObjectV401.Device.Address.CGroupAbbrCollection
            Dim main As DataObjectV53.Device.Address.CGroupAbbr
            For Each main In sourceList
                altList.Add(Convert(main))
            Next
            Return altList
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV401.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV401.Device.Address.CGroupAbbr
            ' Called before the explicit assignments below, so those assignments override the
            ' defaults and every member not assigned here keeps its default.
            dest.SetDefault(True)

            '-----------------------------------------------------------------------------------
            ' Modify common data to current response object
            '-----------------------------------------------------------------------------------
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is created and filled string by string, so the destination does not share
            ' the source's list object and keeps the source order.
            dest.AbbrNoList = New DataObjectV401.Device.Address.Parameter.CAbbrNoList
            For Each bstrAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(bstrAbbrNo)
            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, which forces "Level" and "0", all three ReferLicence
            ' values are carried over from the source. The defaulted ReferLicence object is reused
            ' instead of being replaced.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' EditFlag uses the same Common.CCommon.GetEditFlag mapping as the CAbbr conversions,
            ' so group and address entries keep consistent edit states.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
    ''' <summary>
    ''' Program keys are converted with the same pattern as CAbbr.Convert: defaults, then reflection
    ''' transfer, then the EditFlag mapping.
    ''' </summary>
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV401.Device.Address.CProgramKeyCollection
            ' No filtering is applied; each source program key becomes one V401 entry at the same
            ' position.
            Dim altList As New DataObjectV401.Device.Address.CProgramKeyCollection
            Dim main As DataObjectV53.Device.Address.CProgramKey
            For Each main In sourceList
                altList.Add(Convert(main))
            Next
            Return altList
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV401.Device.Address.CProgramKey
            Dim data As New DataObjectV401.Device.Address.CProgramKey
            Dim dat As Object

            ' Defaults must come before the transfer, so that members absent from the V53 program
            ' key still hold defined values.
            data.SetDefault(True)
            dat = data
            CTransferByReflection.Transfer(source, dat)

            ' EditFlag
            data.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' data is the same instance that was handed to the transfer through dat, and it
            ' carries the EditFlag mapped just above.
            Return data
        End Function
    End Class
End Namespace
