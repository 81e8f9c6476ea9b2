' Converts V401 abbreviated-address entries into V54 entries. It can build a fresh collection, or
' overwrite pending slots in an existing V54 collection. CreateCollection and MoveCollection both
' pass source entries through IsEnableSendMode, which drops FTP, SMB and Email entries. Both then
' send each kept entry to ConvertItem, which copies the field groups one by one and maps the edit
' flag. MoveCollection needs destList to already hold Appended or Modified entries to receive the
' data; it never adds or removes entries. The Convert overloads are a separate path: they keep
' every entry and copy members by reflection onto an object that has been set to its defaults.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address

Namespace V401toV54.Address
    ''' <summary>
    ''' Class for conversion of Abbr collection and Abbr list.
    ''' </summary>
    ''' <remarks>None</remarks>
    Public Class CAbbr

#Region "Public Shared Methods"
        ''' <summary>
        ''' Convert collection.
        ''' </summary>
        ''' <param name="sourceList">Source date - CAbbrCollection</param>
        ''' <returns>Destination date - CAbbrCollection</returns>
        ''' <remarks>None</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            ' A new collection is built on each call. An empty sourceList gives an empty
            ' collection, not Nothing.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr In sourceList
                'Check available SendMode.
                If IsEnableSendMode(sourceItem) Then
                    ' Entries whose send mode is FTP, SMB or Email are skipped, so the result can
                    ' be shorter than sourceList; for example, 4 sources that include one SMB
                    ' entry give 3 items. Passing Nothing as dest makes ConvertItem create a new
                    ' V54 entry for each kept source.
                    dest.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Convert and Add to the destination list.
        ''' </summary>
        ''' <param name="sourceList">Source date - CAbbrCollection</param>
        ''' <param name="destList">Destination date - CAbbrCollection</param>
        ''' <param name="intStartIndex">Index to start updating</param>
        ''' <returns>Registration number</returns>
        ''' <remarks>Overwriting and change flag updating</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, _
                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' intEditCount counts the destination slots found, and j counts the slots filled; j is
            ' the value returned.
            Dim intEditCount As Integer = 0
            Dim j As Integer = 0
            ' arrEditIndex stays Nothing until the first slot is found. It then grows by one
            ' element per slot through ReDim Preserve, so its length always equals intEditCount.
            Dim arrEditIndex() As Integer = Nothing

            With destList
                ' The scan only runs when intStartIndex is at most Count - 1; otherwise nothing is
                ' written and 0 is returned. For example, with 5 items a start of 5 or more skips
                ' all work.
                If intStartIndex <= .Count - 1 Then
                    'Index of inserted or deleted item is just registered at the array.
                    For i = intStartIndex To .Count - 1
                        'Check EditFlag
                        Select Case .Item(i).EditFlag
                            ' Only Appended or Modified destination entries become slots to
                            ' overwrite; entries with other flags, and entries before
                            ' intStartIndex, keep their data. Example: 5 items, start 1, flags
                            ' Registered, Appended, Registered, Modified, Appended record slots 1,
                            ' 3 and 4.
                            Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                'For insert or delete item

                                ReDim Preserve arrEditIndex(intEditCount)
                                arrEditIndex(intEditCount) = i
                                intEditCount += 1
                            Case Else
                                'Nothng to do
                        End Select
                    Next

                    ' When no slot was found, sourceList is never read and 0 is returned.
                    If intEditCount > 0 Then
                        'For delete
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr In sourceList
                            Select Case sourceItem.EditFlag
                                ' Only source entries flagged Registered or Deleted are used, and
                                ' of those only entries with a convertible send mode. They fill
                                ' the slots in source order, the first going into the lowest
                                ' recorded index.
                                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If IsEnableSendMode(sourceItem) Then
                                        ' The loop stops once every slot is filled, and surplus
                                        ' sources are dropped. In the example above, four
                                        ' qualifying sources fill indexes 1, 3 and 4; the fourth
                                        ' is ignored and 3 is returned. With only two qualifying
                                        ' sources, index 4 keeps its old data and 2 is returned.
                                        If j >= intEditCount Then Exit For
                                        ' The slot entry is not Nothing, so ConvertItem writes
                                        ' into that existing entry and its return value is not
                                        ' needed. The entry's EditFlag ends up derived from the
                                        ' source flag.
                                        ConvertItem(sourceItem, .Item(arrEditIndex(j)))
                                        j += 1
                                    End If
                                Case Else
                                    'Nothng to do
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of destination entries overwritten, which is never more than the
            ' number of slots found.
            Return j
        End Function

        ''' <summary>
        ''' Check whether the send mode of the item can be converted.
        ''' </summary>
        ''' <param name="source">Source date - CAbbr</param>
        ''' <returns>True if the send mode is available</returns>
        ''' <remarks>None</remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As Boolean

            ' FTP, SMB and Email send modes return False, which keeps those entries out of both
            ' CreateCollection and MoveCollection. Every other mode value returns True.
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.Ftp, _
                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.Smb, _
                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.Email
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert Abbr.
        ''' </summary>
        ''' <param name="source">Source date - CAbbr</param>
        ''' <param name="dest">Destination date - CAbbr</param>
        ''' <returns>Destination date - CAbbr</returns>
        ''' <remarks>Create object</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr
            ' When dest is Nothing a new entry is created; otherwise the given entry is
            ' overwritten in place and that same reference is returned. Because dest is ByRef, a
            ' caller that passes a variable holding Nothing also gets the new object back in that
            ' variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr()
            End If

            'Save the setting data.
            With dest
                .AbbrNo = source.AbbrNo 'Abbr.No
                .Name = source.Name    'Name
                .SearchKey = source.SearchKey    'SearchKey
                .IsWellUse = source.IsWellUse    'IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting   'EnableCommunicationSetting

                'ReferLicence  
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is replaced with a new object rather than updated, so earlier
                ' values on dest are discarded. UseReferLicence and ReferGroupNo are fixed to
                ' Level and 0; only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level" ' UnchangeFirm Address private data
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel 'ReferLicence
                .ReferLicence.ReferGroupNo = "0"  ' UnchangeFirm Address private data

                'SendConfiguration
                With .SendConfiguration

                    ' From here on, nested objects of dest such as SendConfiguration,
                    ' NotificationMode and AddressInfo are not created here; only their members
                    ' are assigned, so they must already exist on dest. Every nested object read
                    ' from source must also be non-null, or a NullReferenceException is thrown.
                    .SendGroup = source.SendConfiguration.SendGroup ' SendConfiguration

                    'NotificationMode
                    With .NotificationMode

                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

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


                    'AddressInfo
                    With .AddressInfo
                        ' All per-mode address blocks (email, FTP, SMB, box, fax, internet fax,
                        ' SIP fax, IP-address fax, WebDAV) are copied whatever SendMode holds.
                        ' Blocks the mode does not use still carry over their source values.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode  'AddressInfo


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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' SmimeSetting is filled member by member into the object dest already
                        ' holds, whereas SmimeData is assigned as a single value.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'FaxConfiguration.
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

                                ' The V401 resolution flags are strings while the V54 ones are
                                ' Boolean. ChengeBoolean turns an empty string into False and
                                ' otherwise applies CBool, so text it cannot parse makes this
                                ' conversion throw.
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

                'Set EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the one held in dest, whether it was passed in or created
            ' above.
            Return dest
        End Function

        ''' <summary>
        ''' Change the boolean.
        ''' </summary>
        ''' <param name="strParam">bool string</param>
        ''' <returns>String converted Value</returns>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB string equality treats Nothing as equal to an empty string, so both Nothing and
            ' an empty string return False without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts True or False in any letter case, and numeric text where zero is False
            ' and any other number is True; for example "1" gives True and "0" gives False. Any
            ' other text throws InvalidCastException, which propagates out of ConvertItem.
            If (CBool(strParam)) = True Then
                Return True
            Else
                Return False
            End If

        End Function
#End Region

#Region "Only for CCNet"
        ''' <summary>
        ''' Convert collection.
        ''' </summary>
        ''' <param name="sourceList">Source date - CAbbrCollection</param>
        ''' <returns>Destination date - CAbbrCollection</returns>
        ''' <remarks>Only for CCNet</remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr In sourceList
                ' Unlike CreateCollection, this path keeps every source entry, including FTP, SMB
                ' and Email ones, because it never calls IsEnableSendMode.
                dest.Add(Convert(sourceItem))
            Next
            Return dest

        End Function

        ''' <summary>
        ''' Convert Abbr.
        ''' </summary>
        ''' <param name="source">Source date - CAbbr</param>
        ''' <returns>Destination date - CAbbr</returns>
        ''' <remarks>Only for CCNet</remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr

            ' The entry is created fresh on every call, and SetDefault(True) runs before the
            ' reflection copy so that members Transfer leaves alone keep their default values.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr()

            'Set the default value
            dest.SetDefault(True)

            'Save the setting data.
            Dim objDest As [Object] = dest

            ' This method does not apply the fixed ReferLicence values or the resolution string
            ' conversion that ConvertItem performs. Which members are matched and copied is
            ' decided entirely by CTransferByReflection.
            CTransferByReflection.Transfer(source, objDest)
            'Return collection attribute
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' EditFlag was set after the transfer, so the mapped flag replaces any value the
            ' reflection copy wrote.
            Return dest

        End Function

#End Region

    End Class

End Namespace
