Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV65.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV65.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DstCAbbr = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr
Imports DstCAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection
Imports SrcCAbbr = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
Imports SrcCAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

Namespace V71toV65.Address
    ''' <summary>
    ''' Converts V71 address book entries to V65. CreateCollection and MoveCollection skip entries
    ''' whose send mode V65 cannot take, but Convert does not.
    ''' </summary>
    Public Class CAbbr

#Region "Collection Functions"
        ''' <summary>
        ''' Create v65 Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="sourceList">Address Abraviation List V71. <see cref="SrcCAbbrCollection"/></param>
        ''' <returns>Address Abraviation List V65. <see cref="DstCAbbrCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SrcCAbbrCollection) As DstCAbbrCollection
            ' Print, USB and NA send-mode entries are dropped, so the result can be shorter than
            ' sourceList and positions do not line up with it. Each kept entry is built fresh,
            ' with its edit flag mapped through GetEditFlag.
            Dim destList As New DstCAbbrCollection
            ' Loop 1
            For Each item As SrcCAbbr In sourceList
                If IsEnableSendMode(item) Then
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Move Edit Flag "Add","Upd","Del" To V65 Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="sourceList">Address Abraviation List V71. <see cref="SrcCAbbrCollection"/></param>
        ''' <param name="destList">Address Abraviation List V65. <see cref="DstCAbbrCollection"/></param>
        ''' <param name="intStartIndex">Start index which have to be set in sourceList</param>
        ''' <returns>Copied item list.</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SrcCAbbrCollection, _
                                              ByRef destList As DstCAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Fills existing destination entries in place: those flagged Updated or Deleted at or
            ' after intStartIndex take the edited source entries, paired strictly by order.
            ' Example: if dest flags from intStartIndex are None, Upd, None, Del, slots 1 and 3
            ' are recorded, and the first two edited, sendable source items are written into them.
            ' Nothing runs when intStartIndex is past the last index of destList. Returns how
            ' many entries were overwritten, 0 if none.
            Dim intIDX As Integer
            Dim intDstEditIdx As Integer
            Dim intCount As Integer
            ' Declared with no elements so ReDim Preserve can grow it one slot per match while
            ' keeping earlier indexes.
            Dim arrDstIndex(-1) As Integer
            ' Foward 1
            intCount = 0
            'Address Grosing EditFlag is "Upd" OR "Del"- add to List
            If intStartIndex < destList.Count Then
                ' Loop 1
                For intIDX = intStartIndex To destList.Count - 1
                    ' Destination flags use the V65 enum. Only Updated and Deleted entries become
                    ' slots; Added ones are left alone.
                    Select Case destList(intIDX).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve arrDstIndex(intCount)
                            arrDstIndex(intCount) = intIDX
                            intCount = intCount + 1
                        Case Else
                            ' Nop
                    End Select
                Next
                'Moving processing
                If intCount > 0 Then
                    intDstEditIdx = 0
                    ' Loop 2
                    For Each item As SrcCAbbr In sourceList
                        Select Case item.EditFlag
                            ' Source flags use the V71 enum, and Added also counts here, so a new
                            ' source entry can take over an Updated or Deleted destination slot.
                            Case EEditFlag.Modified, EEditFlag.Deleted, EEditFlag.Appended
                                ' Entries in skipped send modes consume no slot, which matches the
                                ' filtering in CreateCollection.
                                If IsEnableSendMode(item) Then
                                    With destList
                                        ' The slot object is not Nothing, so ConvertItem fills it
                                        ' instead of creating a new one, and its edit flag becomes
                                        ' the source's mapped flag. Qualifying source items beyond
                                        ' the recorded slots are not written.
                                        If intDstEditIdx >= intCount Then Exit For
                                        Dim strAbbrNo As String = .Item(arrDstIndex(intDstEditIdx)).AbbrNo
                                        ConvertItem(item, .Item(arrDstIndex(intDstEditIdx)))
                                        .Item(arrDstIndex(intDstEditIdx)).AbbrNo = strAbbrNo
                                    End With
                                    intDstEditIdx += 1
                                End If
                            Case Else
                                ' Nop
                        End Select
                    Next
                End If
            End If
            ' Backward 1
            Return intDstEditIdx
        End Function
        ''' <summary>
        ''' Check and Get only sending mode address
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As SrcCAbbr) As Boolean
            ' Only these three modes are rejected. Any other value, including ones not listed
            ' here, counts as sendable.
            Select Case source.WhatIsMySendMode()
                Case SendModeType.NotRegistered
                    Return False
                Case SendModeType.NotRegistered
                    Return False
                Case SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function
#End Region


#Region "Conversion Functions"
        ''' <summary>
        ''' Create v65 Address Abraviation Object From v69 Data
        ''' </summary>
        ''' <param name="source">Address Abraviation V71. <see cref="SrcCAbbr"/></param>
        ''' <param name="dest">Address Abraviation object V65 will be set.<see cref="DstCAbbr"/></param>
        ''' <returns>Address Abraviation object V65. <see cref="DstCAbbr"/></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcCAbbr, ByRef dest As DstCAbbr) As DstCAbbr

            ' dest is ByRef, so a newly created object also reaches the caller's variable. Nested
            ' objects other than ReferLicence are written into as they are, so they must already
            ' exist on dest.
            If dest Is Nothing Then dest = New DstCAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'ReferLicence start
                .ReferLicence = New DataObjectV65.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                'ReferLicence end

                'Address start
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

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                'Address end

                'Fax Configuration start
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxCommonMode start
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'CommLine start
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        'CommLine end

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'InOutSide start
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        'InOutSide end

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    'FaxCommonMode end

                    'FaxSendMode start
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'TimeAccessValue start
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        'TimeAccessValue end
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    'FaxSendMode end

                    'IfaxMode start
                    With .IfaxMode
                        'Capability start
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ResolutionCapability start
                            With .ResolutionCapability
                                ' These V71 resolution values are strings, while V65 wants
                                ' Boolean; see ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'ResolutionCapability end
                            'PaperCapability start
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'PaperCapability end
                            'Compression start
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                            'Compression end
                        End With
                        'Capability end
                    End With
                    'IfaxMode end
                End With
                'Fax Configuration end
                .EditFlag = GetEditFlag(source.EditFlag)
            End With
            Return dest

        End Function
#End Region

        ''' <summary>
        ''' Empty text gives False, and so does Nothing, because VB compares it equal to "". Other
        ''' text goes through CBool, which accepts "True" and "False" in any case and numbers ("0"
        ''' is False, any other number is True). Anything else throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function


#Region "Convert Object Convert many object function"
        ''' <summary>
        '''  Create v65 Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="sourceList">Address Abraviation List v69. <see cref="SrcCAbbrCollection"/></param>
        ''' <returns>Address Abraviation List V65. <see cref="DstCAbbrCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As SrcCAbbrCollection) As DstCAbbrCollection
            ' Unlike CreateCollection, there is no send-mode filtering here. Every source entry is
            ' converted, so the counts match.
            Dim destList As New DstCAbbrCollection
            ' Loop 1
            For Each item As SrcCAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function

        ''' <summary>
        '''  Create v65 Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="source">Address Abraviation List v69. <see cref="SrcCAbbr"/></param>
        ''' <returns>Address Abraviation List V65. <see cref="DstCAbbr"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As SrcCAbbr) As DstCAbbr
            ' SetDefault runs first so that members Transfer leaves untouched keep their V65
            ' defaults.
            Dim dest As New DstCAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Set after Transfer so the flag always comes from GetEditFlag, whatever Transfer
            ' copied.
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region

    End Class
End Namespace
