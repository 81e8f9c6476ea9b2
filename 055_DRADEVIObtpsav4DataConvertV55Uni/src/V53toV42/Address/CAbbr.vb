' Converts abbreviated-address entries from the V53 data objects into V42 ones, either as new
' objects or written over existing V42 slots. CreateCollection and MoveCollection keep only
' entries whose send mode passes IsEnableSendMode and hand each one to ConvertItem, which copies
' field by field. MoveCollection does not add objects; it reuses existing V42 items flagged
' Appended or Modified. The Convert overloads take a separate path that copies every entry by
' reflection, with no send-mode filter. Each path ends by translating the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports ADDRESS_V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ADDRESS_V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV42.Common
Namespace V53toV42.Address
Public Class CAbbr
#Region "Publicメソッド"
    ''' <summary>
    ''' Builds a fresh V42 collection in source order. Each entry that passes IsEnableSendMode is
    ''' converted into a new object and added, and skipped entries leave no gap. An empty source
    ''' gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As ADDRESS_V53.Device.Address.CAbbrCollection) As ADDRESS_V42.Device.Address.CAbbrCollection

        Dim result As New ADDRESS_V42.Device.Address.CAbbrCollection

        For Each item As ADDRESS_V53.Device.Address.CAbbr In sourceList
            If (IsEnableSendMode(item) = True) Then
                ' Passing Nothing makes ConvertItem allocate the destination object.
                result.Add(ConvertItem(item, Nothing))
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' CCM#197385 2013.02.01 Add start
    ''' </summary>
    ''' <param name="sourceList">Source collection</param>
    ''' <param name="destList">V42 Collection of CAbbr.</param>
    ''' <param name="intStartIndex">開始IndexNo</param>
    ''' <returns>Number of converted items</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As ADDRESS_V53.Device.Address.CAbbrCollection, _
                                          ByRef destList As ADDRESS_V42.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim iCount As Integer = 0
        ' Indices of destList slots that may be overwritten. The array grows by one through ReDim
        ' Preserve for each slot found.
        Dim iArray() As Integer = Nothing
        ' Position in iArray of the next slot to fill. It also serves as the count that is
        ' returned.
        Dim iListIndex As Integer = 0
        Dim iSourceCount As Integer = 0

        With destList
            ' When intStartIndex is not below Count, nothing is written and 0 is returned. For
            ' example, with Count 5 and intStartIndex 5, no slot is touched.
            If (intStartIndex < .Count) Then
                ' First pass: collects, in ascending order, the indices from intStartIndex onward
                ' whose item is flagged Appended or Modified; any other flag skips the slot.
                ' Example: Count 6, intStartIndex 2, and flags at indices 2 to 5 of Appended,
                ' other, Modified, other give iArray {2, 4} and iCount 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case ADDRESS_V42.Device.Common.CEnumDefine.EEditFlag.Appended, ADDRESS_V42.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' ReDim Preserve keeps the earlier indices while enlarging the array to iCount
                    ' + 1 elements.
                    ReDim Preserve iArray(iCount)
                    iArray(iCount) = i
                    iCount = iCount + 1
                Next
                ' When no writable slot was found, the source list is not read and 0 is returned.
                If (iCount > 0) Then
                    ' Second pass: source entries flagged Appended, Modified or Deleted that also
                    ' pass IsEnableSendMode fill the collected slots in order. Other entries are
                    ' skipped without using a slot. Continuing the example, three qualifying
                    ' entries fill slots 2 and 4, the third one hits Exit For, and 2 is returned.
                    For Each item As ADDRESS_V53.Device.Address.CAbbr In sourceList
                        Select Case item.EditFlag
                            Case ADDRESS_V53.Device.Common.CEnumDefine.EEditFlag.Appended, ADDRESS_V53.Device.Common.CEnumDefine.EEditFlag.Modified, ADDRESS_V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If (IsEnableSendMode(item) = True) Then
                                    ' Stops once every collected slot is used, so qualifying
                                    ' entries beyond the slot count are not converted.
                                    If (iListIndex >= iCount) Then Exit For
                                    ' The slot's object was already read for its EditFlag in the
                                    ' first pass, so it is not Nothing. ConvertItem therefore
                                    ' overwrites it in place, and its returned reference is not
                                    ' needed here.
                                    ConvertItem(item, .Item(iArray(iListIndex)))
                                    iListIndex = iListIndex + 1
                                End If
                        End Select

                    Next
                End If
            End If
        End With

        ' Number of slots overwritten, from 0 up to iCount.
        Return iListIndex

    End Function
#End Region

#Region "Privateメソッド"
    ''' <summary>
    ''' If IsEnableSendMode is True, returns True.
    ''' </summary>
    ''' <param name="source">Source format</param>
    ''' <returns>True:Enable</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As ADDRESS_V53.Device.Address.CAbbr) As Boolean

        ' Only the NotRegistered send mode reports False; every other value from WhatIsMySendMode
        ' counts as enabled.
        Select Case source.WhatIsMySendMode()
            Case ADDRESS_V53.Device.Common.CEnumDefine.SendModeType.NotRegistered, ADDRESS_V53.Device.Common.CEnumDefine.SendModeType.NotRegistered, ADDRESS_V53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Perform Convert CAbbr
    ''' </summary>
    ''' <param name="source">Reference to CAbbr: V0.01</param>
    ''' <param name="dest">Reference to CAbbr: V0.10</param>
    ''' <returns>A instance of CAbbr</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As ADDRESS_V53.Device.Address.CAbbr, _
                                       ByRef dest As ADDRESS_V42.Device.Address.CAbbr) As ADDRESS_V42.Device.Address.CAbbr
        'is value assigned? 
        If dest Is Nothing Then
            ' A new object is created only when no destination is supplied. Otherwise the caller's
            ' object is updated and its sub-objects are reused.
            dest = New ADDRESS_V42.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced rather than copied: UseReferLicence is always "Level",
            ' ReferGroupNo is always "0", and only the permitted level comes from the source.
            .ReferLicence = New ADDRESS_V42.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' From here on, the nested settings are written into the sub-objects dest already
            ' holds, not into new instances. Any member not assigned below keeps its previous
            ' value.
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                    End With

                End With

                ' EMail Info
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

                    ' Certificate fields are copied member by member into dest's existing
                    ' SmimeSetting, while SmimeData is assigned as a whole.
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

                        'CR#4676_Parent#4650 Pre-check fax [Fax over IP]. Start - 20111215
                        'Reason:If setting Line3 or Line4 on Kigashi, the value of CommLine will be blank. 
                        If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                           source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then

                            ' Set only when the source line is Line3 or Line4; Line itself has
                            ' already been copied unchanged above. Any other line value leaves
                            ' this member as it was.
                            .CommLine = "None"
                        End If

                        'CR#4676_Parent#4650 Pre-check fax [Fax over IP]. End - 20111215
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
                            ' The source resolution flags are strings and the destination ones are
                            ' Boolean, so each value goes through ChengeBoolean.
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

            ' The edit flag is set last, from CCommon.GetEditFlag, rather than being copied
            ' directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest

    End Function

    ''' <summary>ChengeBoolean</summary>
    ''' <param name="strParam">string parameter</param>
    ''' <returns>return boolean parameter</returns>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' An empty string maps to False instead of reaching the conversion. Under VB string
        ' comparison, Nothing also maps to False.
        If strParam = "" Then
            Return False
        End If

        ' CType accepts "True" or "False" in any letter case, and numeric text, where a nonzero
        ' value gives True. Any other text raises InvalidCastException, which passes up to
        ' ConvertItem's caller.
        Return CType(strParam, Boolean)

    End Function
#End Region

    ''' <summary>
    ''' Unlike CreateCollection, this converts every entry with no send-mode filter. It uses the
    ''' reflection-based overload and keeps source order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As ADDRESS_V53.Device.Address.CAbbrCollection) As ADDRESS_V42.Device.Address.CAbbrCollection

        Dim result As New ADDRESS_V42.Device.Address.CAbbrCollection

        For Each item As ADDRESS_V53.Device.Address.CAbbr In sourceList
            result.Add(Convert(item))
        Next

        Return result

    End Function

    Public Shared Function Convert(ByVal source As ADDRESS_V53.Device.Address.CAbbr) As ADDRESS_V42.Device.Address.CAbbr

        Dim ev42 As New ADDRESS_V42.Device.Address.CAbbr
        ' Defaults are applied before the transfer, so any member the transfer does not set keeps
        ' its default value.
        ev42.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(ev42))

        ' The edit flag is assigned after the transfer, so the result holds GetEditFlag's value
        ' whatever the transfer wrote to that member.
        ev42.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return ev42
    End Function

End Class
End Namespace
