' Converts V42 address-book entries into the V71 model: single destinations, group destinations
' and program keys. CreateCollection drops single destinations whose send mode is iFAX, Email or
' None. MoveCollection applies the same filter and writes qualifying entries into flagged rows of
' an existing V71 list. Both hand each entry to ConvertItem for an explicit field copy. The
' Convert overloads convert every entry without filtering, setting V71 defaults and then
' transferring matching properties by reflection. Each path ends by mapping the V42 edit flag to
' its V71 value through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V42toV71.Address


    ''' <summary>
    ''' Converts V42 single-destination entries into V71 ones. It can build a new collection or
    ''' overwrite slots in an existing one.
    ''' </summary>
    Public Class CAbbr


        ''' <summary>
        ''' Output follows source order minus the filtered-out entries, so destination positions
        ''' need not line up with source positions.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV71.Device.Address.CAbbrCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) Then
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Picks destination rows from intStartIndex onward, then fills them in order with
        ''' qualifying source entries. It returns how many rows were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intOverNo As Integer
            Dim OverNo As Integer
            Dim allOverNo() As Integer = Nothing
            intOverNo = 0
            Dim SourceNo As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last
                ' index of destList. Entries before intStartIndex are never touched.
                If intStartIndex < .Count Then
                    ' Only destination rows flagged Appended or Modified become slots, and their
                    ' indexes are gathered in ascending order.
                    For OverNo = intStartIndex To .Count - 1
                        Select Case .Item(OverNo).EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' allOverNo grows by one per pick, so intOverNo always equals its
                                ' length.
                                ReDim Preserve allOverNo(intOverNo)
                                allOverNo(intOverNo) = OverNo
                                intOverNo += 1
                            Case Else
                        End Select
                    Next

                    If intOverNo > 0 Then
                        For Each sourceitem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In sourceList
                            Select Case sourceitem.EditFlag
                                ' Source entries flagged Deleted, Registered or Appended are
                                ' candidates, but each must also pass the send-mode filter before
                                ' it takes a slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If IsEnableSendMode(sourceitem) Then
                                        ' The filter runs before the capacity check, so filtered
                                        ' entries never use a slot. Example: with slots at rows 2
                                        ' and 5, and source entries A (accepted mode), B (Email)
                                        ' and C (accepted mode), A fills row 2, B is skipped, C
                                        ' fills row 5, and 2 is returned.
                                        If SourceNo >= intOverNo Then Exit For
                                        ' The existing row object is passed, so ConvertItem
                                        ' overwrites it in place.
                                        ConvertItem(sourceitem, .Item(allOverNo(SourceNo)))
                                        SourceNo += 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' Stays 0 when intStartIndex is out of range or no destination row qualifies as a
            ' slot.
            Return SourceNo

        End Function

        ''' <summary>
        ''' Returns False for the iFAX, Email and None send modes and True for every other mode.
        ''' Entries with those three modes are therefore left out of both CreateCollection and
        ''' MoveCollection.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.iFAX, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.Email, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        '*********************************************************************************
        '	機能：項目コピー
        '	引数：source as DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr 
        '	　　：dest as DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr 
        '	戻値：コピー先の CAbbr
        '	機能：プロパティのコピーを行う（比較的単純なコピー）
        '*********************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            ' A Nothing dest gets a new object; since dest is ByRef, the caller's variable then
            ' holds it.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The refer licence is always rebuilt with level-based use and group "0". Only the
                ' possible level is taken from the source.
                .ReferLicence = New DataObjectV71.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Unlike the licence, the send configuration is written into the sub-objects dest
                ' already holds. In a reused row, any V71 field not listed here keeps its earlier
                ' value.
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
                ' Fax settings are copied into existing sub-objects the same way. Only the
                ' internet-fax resolution flags need a type change; the rest copy directly.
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
                                ' The V42 resolution values are strings, and ChengeBoolean turns
                                ' them into the V71 booleans.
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
                ' The flag goes through GetEditFlag, so the entry's edit state carries across to
                ' the V71 model.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' An empty string gives False, and VB string equality treats Nothing as "", so Nothing
        ''' also gives False. Other values go through CBool: "True" or "1" give True, and "False" or
        ''' "0" give False. Text that is neither a boolean word nor a number raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this converts every entry, including those with iFAX, Email or
        ''' None send modes. It uses the reflective path instead of ConvertItem.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV71.Device.Address.CAbbrCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr
            Dim dest As New DataObjectV71.Device.Address.CAbbr
            ' Defaults are set first, so any property the reflective transfer does not match keeps
            ' its V71 default.
            dest.SetDefault(True)
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Assigned after the transfer, so the mapped flag overrides anything the transfer
            ' wrote into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

    ''' <summary>
    ''' Converts group destinations by explicit field copy on top of V71 defaults, with no send-mode
    ''' filtering.
    ''' </summary>
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV71.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV71.Device.Address.CGroupAbbrCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV71.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV71.Device.Address.CGroupAbbr
            ' Defaults come first, so V71 properties not assigned below keep their default values.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built so the V71 group does not share the V42 list. Members keep their
            ' order and any duplicates.
            dest.AbbrNoList = New DataObjectV71.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model

            ' CAbbr.ConvertItem fixes the licence use and group number, but a group keeps all
            ' three licence values from the source. They are written into the licence object dest
            ' already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

    ''' <summary>
    ''' Converts program keys with the same defaults-then-reflection pattern as CAbbr.Convert,
    ''' leaving property matching to CTransferByReflection.
    ''' </summary>
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection) As DataObjectV71.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV71.Device.Address.CProgramKeyCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As DataObjectV71.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DataObjectV71.Device.Address.CProgramKey
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Set after the transfer so the mapped V71 flag is the one that remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
