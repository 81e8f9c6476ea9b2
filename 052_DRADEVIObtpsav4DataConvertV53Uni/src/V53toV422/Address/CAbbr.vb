' Converts V53 address-book abbreviation entries into V422 entries, either into a new collection
' or by overwriting chosen slots of an existing V422 collection. CreateCollection and
' MoveCollection both skip entries whose send mode is None. Each entry they keep goes to
' ConvertItem, which copies the nested send, fax and licence settings field by field and maps the
' edit flag through CCommon.GetEditFlag. The Convert overloads take a different route: they
' convert every entry with no send-mode filter, defaulting a new object and filling it through
' CTransferByReflection. MoveCollection first scans the destination for slots, then fills them in
' order.
Namespace V53toV422.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a fresh V422 collection and drops entries whose send mode is None, so the result can
    ''' be shorter than sourceList. Each kept entry becomes a new V422 object because ConvertItem is
    ''' given Nothing as its destination. An empty sourceList gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection([sourceList] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection

        Dim itemSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        For Each itemSource In [sourceList]
            If IsEnableSendMode(itemSource) = True Then
                destList.Add(ConvertItem(itemSource, Nothing))
            End If
        Next

        Return destList
    End Function


    ''' <summary>
    ''' Overwrites existing V422 entries in place instead of adding new ones, and returns how many
    ''' were written. The slots are the destination entries from intStartIndex onward that are
    ''' flagged Appended or Deleted. They are filled in order by the source entries flagged Modified
    ''' or Registered whose send mode is not None. Example: destination flags at indexes 2 to 5 of
    ''' Registered, Appended, Modified, Deleted with a start of 2 give slots 3 and 5. Three
    ''' qualifying source entries then fill slots 3 and 5 from the first two, the third is ignored,
    ''' and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection([sourceList] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection _
                                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection _
                                            , intStartIndex As Integer _
                                          ) As Integer
        Dim i, j As Integer
        Dim arr() As Integer = Nothing
        j = 0
        Dim itemDest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        With destList
            ' Nothing is moved and 0 is returned unless intStartIndex is at most the last index.
            ' With five items, a start of 4 scans item 4, while a start of 5 skips the
            ' whole move.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' arr grows by one per matching slot, so after the scan j holds the
                            ' slot count and arr lists the slot indexes in ascending order.
                            ReDim Preserve arr(j)
                            arr(j) = i
                            j = j + 1
                    End Select
                Next

                If j > 0 Then

                    ' j is reused as the cursor into arr, so from here on it counts the slots
                    ' filled and becomes the return value.
                    j = 0
                    For Each itemDest In sourceList

                        Select Case itemDest.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(itemDest) = True Then

                                    ' Stops once every slot has been filled; any remaining
                                    ' qualifying source entries are not moved.
                                    If j >= arr.Length Then Exit For
                                    ' The slot's own AbbrNo is saved before ConvertItem overwrites
                                    ' it with the source's number and is restored afterwards. The
                                    ' entry therefore keeps its own AbbrNo while its other fields
                                    ' come from the source. The nested AddressInfo.AbbrNo is not
                                    ' restored.
                                    Dim strAbbrNo As String = .Item(arr(j)).AbbrNo
                                    ConvertItem(itemDest, .Item(arr(j)))
                                    .Item(arr(j)).AbbrNo = strAbbrNo
                                    j = j + 1

                                End If
                        End Select
                    Next
                End If

            End If
        End With

        Return j
    End Function

    ''' <summary>
    ''' Returns False only when the entry's send mode is None and True for every other mode.
    ''' CreateCollection and MoveCollection use it to leave out entries with no send mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As Boolean


        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                Return False
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Copies a V53 entry onto dest field by field and returns it. When dest is Nothing a new V422
    ''' object is created and, because dest is ByRef, also handed back through the argument;
    ''' otherwise the given object is updated in place. The nested objects under SendConfiguration
    ''' and FaxConfiguration are written into whatever dest already holds rather than replaced.
    ''' ReferLicence is the exception and is always new.
    ''' </summary>
    Public Shared Function ConvertItem([source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
                                 , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr _
                 ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DataObjectV422.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = [source].AbbrNo
            .Name = [source].Name
            .SearchKey = [source].SearchKey
            .IsWellUse = [source].IsWellUse
            .EnableCommunicationSetting = [source].EnableCommunicationSetting

            ' ReferLicence is rebuilt, not copied. Only ReferPossibleLevel comes from the source;
            ' UseReferLicence is fixed at "Level" and ReferGroupNo at "0", so any licence settings
            ' already on dest are discarded.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = [source].ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            With .SendConfiguration
                .SendGroup = [source].SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = [source].SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = [source].SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                End With


                With .EmailInfo
                    .SubjectNo = [source].SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = [source].SendConfiguration.EmailInfo.ContentsNo
                End With


                .TargetAddressType = [source].SendConfiguration.TargetAddressType
                With .AddressInfo
                    .SendMode = [source].SendConfiguration.AddressInfo.SendMode
                    With .EmailMode
                        .ToInfo = [source].SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    With .FtpServerMode
                        .User = [source].SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = [source].SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = [source].SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = [source].SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = [source].SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = [source].SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = [source].SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = [source].SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    With .SmbMode
                        .Host = [source].SendConfiguration.AddressInfo.SmbMode.Host
                        .User = [source].SendConfiguration.AddressInfo.SmbMode.User
                        .Password = [source].SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = [source].SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    With .BoxMode
                        .Name = [source].SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = [source].SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    With .FaxMode
                        .PhoneNumber = [source].SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With


                    With .IfaxMode
                        .ToInfo = [source].SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With


                    With .SipFaxMode
                        .PhoneNumber = [source].SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    With .IPAddressFaxMode
                        .Host = [source].SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = [source].SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    With .WebDavMode
                        .Address = [source].SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = [source].SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = [source].SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = [source].SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = [source].SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = [source].SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = [source].SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    .AbbrNo = [source].SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = [source].SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = [source].SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = [source].SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = [source].SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = [source].SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = [source].SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            With .FaxConfiguration
                .NetworkFaxMode.Model = [source].FaxConfiguration.NetworkFaxMode.Model
                With .FaxCommonMode
                    .FaxCapability = [source].FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = [source].FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = [source].FaxConfiguration.FaxCommonMode.CommLine.Line

                        ' 2018/02/23 ラインパラメーターの有無
                        If [source].FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse
                           [source].FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            ' When the source line is Line3 or Line4, the CommLine member of the
                            ' destination's CommLine object is set to "None" after Line has been
                            ' copied. For any other line that member keeps whatever value the
                            ' object already held.
                            .CommLine = "None"
                        End If
                    End With
                    .IsOverseas = [source].FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = [source].FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = [source].FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        .Enable = [source].FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = [source].FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = [source].FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = [source].FaxConfiguration.FaxCommonMode.IsCheck
                End With

                With .FaxSendMode
                    .IsQuickSend = [source].FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = [source].FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = [source].FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = [source].FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = [source].FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        .IsEnable = [source].FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = [source].FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = [source].FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = [source].FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = [source].FaxConfiguration.FaxSendMode.TxPWD
                End With

                With .IfaxMode
                    With .Capability
                        .IfaxCapability = [source].FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V53 resolution capabilities are strings and the V422 ones are
                            ' Booleans, so each goes through ChengeBoolean, where an empty string
                            ' becomes False.
                            .IsResol200_100 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        With .Compression
                            .IsMh = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With

            ' The edit flag is mapped through GetEditFlag because the two versions define separate
            ' EEditFlag enums that cannot be assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)
        End With

        Return dest
    End Function
    ''' <summary>
    ''' ChengeBoolean
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Empty input gives False, and so does Nothing, because Visual Basic string comparison
        ' treats Nothing as an empty string. Other text goes through CType, which accepts
        ' True/False text and numeric strings and throws InvalidCastException for anything else.
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function


    ''' <summary>
    ''' For Address
    ''' </summary>
    Public Shared Function Convert([sourceList] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this converts every source entry, including those whose send
        ' mode is None. Each one goes through the reflection-based Convert overload rather than
        ' ConvertItem. An empty sourceList gives an empty collection.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection

        Dim item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        For Each item In [sourceList]
            destList.Add(Convert(item))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Starts from SetDefault(True), so any field that CTransferByReflection.Transfer does not
    ''' write keeps its default. EditFlag is assigned after the transfer through GetEditFlag, so the
    ''' mapped flag is the final value whatever the transfer left there.
    ''' </summary>
    Public Shared Function Convert([source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr
        dest.SetDefault(True)

        'Use Reflection
        CTransferByReflection.Transfer([source], CType(dest, Object))

        'EditFlagConvert
        dest.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

        Return dest
    End Function
End Class
End Namespace
