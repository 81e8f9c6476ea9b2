' Converts V401 CAbbr entries into V53 CAbbr entries, either into a new collection or into chosen
' slots of an existing V53 collection. CreateCollection and MoveCollection both pass sources
' through IsEnableSendMode and give each remaining source to ConvertItem. ConvertItem copies
' fields one at a time into a new or supplied destination and maps the edit flag. MoveCollection
' first collects the eligible slot indices from the destination, then fills them in source order
' while keeping each slot's own AbbrNo. The Convert overloads work differently: they apply
' defaults, copy by reflection and convert every item without the send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V401toV53.Address
''' <summary>
''' All members are Shared and no state is kept between calls, so each call depends only on its
''' arguments.
''' </summary>
Public Class CAbbr

#Region "Function"
    ''' <summary>
    ''' Builds a new V53 collection from every source whose send mode is not NotRegistered, keeping
    ''' source order. An empty source list gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

        Dim resultList As New DataObjectV53.Device.Address.CAbbrCollection

        For Each source As DataObjectV401.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem create the destination object, so each added
                ' entry is a new instance.
                resultList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return resultList
    End Function

    ''' <summary>
    ''' Overwrites eligible entries of destList, from intStartIndex on, with converted sources and
    ''' returns how many entries were written. Entries before intStartIndex and entries whose flag
    ''' does not qualify are left as they are.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim add_num As Integer
        ' Starts as Nothing. ReDim Preserve creates the array on the first match and then grows it
        ' by one element for each later match, so add_index ends with exactly add_num entries.
        Dim add_index() As Integer = Nothing
        add_num = 0
        ' Counts the sources written so far. It also selects the next slot in add_index and is the
        ' return value.
        Dim src_index As Integer = 0

        With destList
            ' Nothing is done unless intStartIndex is at most .Count - 1. For a list of 5 items, a
            ' start of 5 or more finds no slots.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        ' Select Case tests for equality. The second value is the combined
                        ' Deleted-and-Modified flag, so an entry flagged only Deleted or only
                        ' Modified does not count as a slot.
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             CType(DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted Or DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
                        Case Else
                            Continue For
                    End Select

                    ' Records the slot's destination index. Slots stay in ascending index order,
                    ' and that order is the order in which sources fill them.
                    ReDim Preserve add_index(add_num)
                    add_index(add_num) = i
                    add_num += 1
                Next

                ' When no slot qualifies, the source list is never read and the function returns
                ' 0.
                If add_num > 0 Then
                    Dim source As DataObjectV401.Device.Address.CAbbr
                    For Each source In sourceList
                        Select Case source.EditFlag
                            ' Only Registered, Appended or Modified sources are candidates.
                            ' Sources with any other flag are skipped and take no slot.
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(source) Then
                                    ' The slot item is passed as dest, so ConvertItem overwrites
                                    ' its fields, including EditFlag, instead of creating a new
                                    ' entry. Sources fill slots in order, and qualifying
                                    ' sources beyond the number of slots are not written.
                                    If src_index >= add_num Then Exit For
                                    ' ConvertItem sets AbbrNo from the source, so the slot's
                                    ' number is saved here and restored afterwards. The entry
                                    ' keeps its position number and only its contents change.
                                    Dim strAbbrNo As String = .Item(add_index(src_index)).AbbrNo
                                    ' The slot item is not Nothing, so ConvertItem writes into it
                                    ' and creates no new object.
                                    ConvertItem(source, .Item(add_index(src_index)))
                                    .Item(add_index(src_index)).AbbrNo = strAbbrNo
                                    src_index += 1
                                End If
                        End Select
                    Next
                End If

            End If
        End With

        ' Example: with 5 entries, intStartIndex 1, and entries 1 and 3 flagged Appended,
        ' add_index is {1,3}. Three qualifying sources write into entries 1 and 3, the third
        ' source hits the slot limit, and 2 is returned.
        Return src_index
    End Function

    ''' <summary>
    ''' Returns False only when the source reports NotRegistered as its send mode. Every other mode
    ''' counts as enabled.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Copies a V401 entry into dest field by field and returns it. When dest is Nothing a new
    ''' object is created, and because dest is ByRef the caller's variable then points to that
    ''' object. The nested objects of dest, such as SendConfiguration, FaxConfiguration and their
    ''' sub-objects, are written through rather than replaced, so they must already exist on dest.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr, _
                                                 ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced with a new object whose UseReferLicence is fixed to
            ' "Level" and whose ReferGroupNo is fixed to "0". Only ReferPossibleLevel comes from
            ' the source, so any group number in the source is discarded.
            .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            ' Covers the send group, the notification e-mail, the mail subject and contents
            ' numbers, the target type, and the per-transport address details.
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                '<--- 2014/01/16 i-FAXメール本文文字コード設定機能対応
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '---> 2014/01/16

                .TargetAddressType = source.SendConfiguration.TargetAddressType
                '<--- 2008/02/19 E-mail Noの判定を削除
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    '--->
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
                    '--->
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    '--->
                    'Add  V1.7.02 SIPFAX 2008/03/13
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    '--->
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    '--->
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    'Add 2009/01/27 V1.7.10 WebDav対応
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    ' SmimeSetting is written member by member into dest's existing object, and
                    ' SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With


            ' 2007.01.23 add start
            With .FaxConfiguration()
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
                    'Modify 2008/04/10 V1.7.04 TypeMismatch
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
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB 'Added 2020/1/22
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD 'Added 2020/1/22
                End With
                'Add 2008/02/12 V1.7.03 Compression and resolution modification
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The V401 resolution values are strings while the V53 ones are
                            ' Boolean, so each value goes through ChengeBoolean, which treats an
                            ' empty value as False.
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


            ' 2007.01.23 add start  END
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' Returns the same instance that dest now refers to, so the caller can use either the
        ' return value or the ByRef argument.
        Return dest
    End Function

    ''' <summary>
    ''' An empty string gives False. Because VB compares Nothing as equal to an empty string,
    ''' Nothing also gives False. Any other value goes through the VB string-to-Boolean conversion:
    ''' "True" or "False" in any letter case, or a number where nonzero means True. Text that cannot
    ''' be converted throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CType(strParam, Boolean)
    End Function

#End Region

#Region "従来互換API (V1.7時に作成)"
    ''' <summary>
    ''' Converts every source in order through the reflection-based overload. Unlike
    ''' CreateCollection, entries whose send mode is NotRegistered are not filtered out.
    ''' </summary>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
        Dim result As New DataObjectV53.Device.Address.CAbbrCollection
        Dim source As DataObjectV401.Device.Address.CAbbr

        For Each source In sourceList
            result.Add(Convert(source))
        Next
        Return result
    End Function

    Public Overloads Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
        Dim dest As New DataObjectV53.Device.Address.CAbbr
        ' Defaults are applied first, so any destination member that the reflection transfer does
        ' not set keeps its default value.
        dest.SetDefault(True)

        Dim destObject As Object = dest
        CTransferByReflection.Transfer(source, destObject)
        ' EditFlag is set after the transfer, so the mapped flag replaces whatever value the
        ' transfer copied.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
#End Region

End Class
End Namespace
