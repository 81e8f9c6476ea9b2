Namespace v5211toV50.Address
''' <summary>
''' Converts address book entries between the two data models. Entries whose send mode cannot be
''' sent are dropped by CreateCollection and MoveCollection, but not by Convert.
''' </summary>
Public Class CAbbr
#Region " Static Method "
    ''' <summary>
    ''' In essence, duplicate function support by table (for Table class)
    ''' </summary>
    ''' <param name="sourceList">Original Value</param>
    ''' <returns>List</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
        ' Only entries that pass IsEnableSendMode are added, so the result can be shorter than
        ' sourceList and its positions need not match the source.
        Dim newValue As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection = _
            New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
        For Each element As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(element) Then
                ' Passing Nothing makes ConvertItem create a fresh destination entry instead of
                ' overwriting an existing one.
                newValue.Add(ConvertItem(element, Nothing))
            End If
        Next
        ' Return the value
        Return newValue
    End Function
    ''' <summary>
    ''' Convert source collection to dest collection
    ''' </summary>
    ''' <param name="sourceList">Source Collection</param>
    ''' <param name="destList">Destination Collection</param>
    ''' <param name="intStartIndex">start index no: the beginning value</param>
    ''' <returns>Number of converted items</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, _
                                             ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer
        ' Writes source entries into existing destination slots instead of appending. Only slots
        ' from intStartIndex on whose EditFlag is Normal or Update are reused, in ascending index
        ' order.
        Dim i, count As Integer
        Dim arrNewCollectionIndex() As Integer = Nothing
        ' Counter for new element
        count = 0
        ' n counts the source entries written and is the return value. count only counts the slots
        ' that were found.
        Dim n As Integer = 0
        With destList
            ' Loop to check the new element
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows one element at a time, so after the loop
                            ' arrNewCollectionIndex(k) holds the destination index of the k-th
                            ' reusable slot.
                            ReDim Preserve arrNewCollectionIndex(count)
                            arrNewCollectionIndex(count) = i
                            count += 1
                    End Select
                Next i
                ' Loop to check the collection element
                ' Only do that if the number of new element is greater than 0
                If count > 0 Then
                    ' Example: slots at 1, 3 and 4 were collected and two source entries qualify.
                    ' The first fills slot 1, the second fills slot 3, and 2 is returned. Each
                    ' qualifying entry takes the next slot; once the slots run out, the remaining
                    ' entries are not moved.
                    For Each element As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
                        Select Case element.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Unsendable entries are skipped without using a slot, which keeps
                                ' the slots packed in source order.
                                If IsEnableSendMode(element) Then
                                    ' The slot is converted in place through ByRef, so the
                                    ' existing destination object is updated and not replaced.
                                    If n >= count Then Exit For
                                    ConvertItem(element, .Item(arrNewCollectionIndex(n)))
                                    n += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        Return n
    End Function
    ''' <summary>
    ''' Check whether the address has a mode that can be sent
    ''' </summary>
    ''' <param name="source">Source Data</param>
    ''' <returns>false if address is nothing mode or SMB PC mode, true otherwise</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As Boolean
        ' No mode, SMB PC fax and SMB PC scan count as not sendable. Every other send mode,
        ' including any added later to the enum, is treated as sendable.
        Select Case source.WhatIsMySendMode
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Convert Item 
    ''' </summary>
    ''' <param name="source">Source Data</param>
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr, _
                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) _
                               As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        ' Check null value
        If dest Is Nothing Then
            ' Because dest is ByRef, the newly created object is also handed back to the caller's
            ' variable, not only returned.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
        End If

        With dest
            ' Fields are copied one by one. Any destination field not assigned here keeps whatever
            ' value the destination object already had, which for a reused slot is its previous
            ' contents.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' Set included class of Destination
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence
            ' SetDefault must run after the object is created, or the new ReferLicence would keep
            ' the values of a bare constructor.
            .ReferLicence.SetDefault()
            With .SendConfiguration
                ' Copy the item to SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                ' Copy the item to sendconfiguration & notificationmode
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    ' Copy the item to sendconfiguration & notificationmode & emailmode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                ' Copy the item to sendconfiguration & emailinfo class
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                ' Copy the item to sendconfiguration 
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                ' Copy the item to sendconfiguration & addressinfo
                With .AddressInfo

                    ' Copy the item to sendconfiguration & addressinfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    ' Copy the item to sendconfiguration & addressinfo class &  emailmode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    ' Copy the item to addressinfo class & ftpServermode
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

                    ' Copy the item to sendconfiguration & addressinfo class & SmbModeClass
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    ' Copy the item to sendconfiguration & addressinfo class & boxmode
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    ' Copy the item to sendconfiguration & addressinfo class & FaxMode
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    ' Copy the item to sendconfiguration & addressinfo class & IfaxMode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    ' Copy the item to sendconfiguration & addressinfo class & sipFaxMode
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    ' Copy the item to sendconfiguration & addressinfo class & IPAddressFaxMode
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    ' Copy the item to sendconfiguration & addressinfo class & WebDavMode
                    ' Copy the item to addressinfo class & WebDavMode
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' Copy the item to addressinfo
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            ' End of copy of sendConfiguration

            ' <------ Start change roll for ver 1.30 
            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'Class FaxCommonMode
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        ' Line is copied unchanged. The check below writes to the separate
                        ' CommLine property and leaves Line alone.
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' If the line is Line3 or Line4, the value to be sent will be None
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                            OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            ' Overrides the CommLine copied with the rest of the line data, so
                            ' this assignment has to stay after the copy.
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

                'Class FaxSendMode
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

                'Class Ifax Mode
                With .IfaxMode
                    'Class Capability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'Class ResolutionCapability
                        With .ResolutionCapability
                            ' The source stores each resolution flag as a string and the
                            ' destination as a Boolean. ChengeBoolean performs that conversion.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        'Class PaperCapability
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        'Class Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With
            ' End Change roll for ver 1.30 ----->

            ' 2005.06.04 "EditFlag" is converted by a common method. <-- 
            .EditFlag = DataConvertv5211.UnityToUnity.v5211toV50.Common.CCommon.GetEditFlag(source.EditFlag)
            ' 2005.06.04 "EditFlag" is converted by a common method. -->
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Empty strings and Nothing give False, because in Visual Basic Nothing compares equal to "".
    ''' Other strings go through CType, which accepts "True", "False" and numeric text (nonzero is
    ''' True) and throws InvalidCastException for anything else.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function
#End Region

#Region "Convert Collection"
    ''' <summary>
    ''' Convert Collection
    ''' </summary>
    ''' <param name="sourceList">Original value</param>
    ''' <returns>List </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, this overload keeps every entry, including unsendable send
        ' modes, and keeps source order one to one.
        Dim newValue As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection = _
            New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
        For Each element As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
            newValue.Add(Convert(element))
        Next

        Return newValue
    End Function

    ''' <summary>
    ''' Convert Item
    ''' </summary>
    ''' <param name="source">Original value</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) _
                               As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
        ' Defaults are set before the reflection copy so that destination properties with no
        ' matching source property still hold valid values.
        dest.SetDefault(True)

        ' Transfer takes the destination as Object, so dest is passed through an Object variable.
        ' Both refer to the same instance, so the copy shows up in dest.
        Dim destObject As Object = dest
        ' EditFlag is assigned after the transfer so the value mapped by GetEditFlag replaces
        ' whatever the reflection copy wrote.
        CTransferByReflection.Transfer(source, destObject)

        '2005.06.04"EditFlag"is commonized.<--
        dest.EditFlag = DataConvertv5211.UnityToUnity.v5211toV50.Common.CCommon.GetEditFlag(source.EditFlag)
        '2005.06.04"EditFlag"is commonized.-->

        Return dest
    End Function

#End Region

End Class
End Namespace
