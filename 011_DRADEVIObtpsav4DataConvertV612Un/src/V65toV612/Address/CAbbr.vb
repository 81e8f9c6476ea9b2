' Converts CAbbr address entries from the V65 data-object model to the V612 model, either one
' entry at a time or as whole collections. ConvertItem is the field-by-field copier that
' CreateCollection and MoveCollection both use, and both of them skip entries whose send mode is
' NotRegistered by checking IsEnableSendMode. CreateCollection builds a fresh list, while
' MoveCollection writes converted entries into existing Registered slots of a destination list
' from a start index onward. The two Convert overloads take a separate route: they default a new
' object, fill it through CTransferByReflection and then map EditFlag, with no send-mode
' filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V65toV612.Address
Public Class CAbbr
    ''' <summary>
    ''' Builds a new list in source order holding only entries that pass IsEnableSendMode, each
    ''' created fresh by ConvertItem because Nothing is passed as dest. An empty source gives an
    ''' empty list, and so does a source in which every entry is NotRegistered.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
            If CAbbr.IsEnableSendMode(source) Then
                destList.Add(CAbbr.ConvertItem(source, Nothing))
            End If
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Reuses slots in destList instead of appending to it. It first records the indexes, from
    ''' intStartIndex up, whose EditFlag is Registered, then overwrites those slots in order with
    ''' converted source entries. A source entry counts only if its EditFlag is Appended, Registered
    ''' or Deleted and its send mode passes IsEnableSendMode, and the return value is the number of
    ''' slots written. For example, with Count 5, start 2 and Registered at indexes 2 and 4, the
    ''' slots are {2, 4}; three qualifying source entries fill 2 and 4, the third is dropped, and 2
    ''' is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Holds the destination indexes to overwrite and grows one element at a time. It stays
        ' Nothing when no slot matches, which is why the source loop runs only when
        ' intDataArrayCount is above 0.
        Dim intDataArray() As Integer = Nothing
        Dim intDataArrayCount As Integer = 0

        'Destの差分情報を退避(StartIndexが指している位置以降から)
        Dim i As Integer
        ' j is both the position in intDataArray of the next slot to fill and, at the end, the
        ' count of entries written.
        Dim j As Integer = 0

        With destList
            ' When intStartIndex is beyond Count - 1, nothing is collected and 0 is returned.
            ' For example, Count 5 with start 5 writes nothing.
            If intStartIndex <= (.Count - 1) Then
                For i = intStartIndex To (.Count - 1)
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' ReDim Preserve keeps the earlier indexes while growing the array by
                            ' exactly one element, so its length equals intDataArrayCount after
                            ' the increment.
                            ReDim Preserve intDataArray(intDataArrayCount)
                            intDataArray(intDataArrayCount) = i
                            intDataArrayCount += 1
                    End Select
                Next

                If intDataArrayCount > 0 Then
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The j bound stops writes once every recorded slot has been
                                ' filled, so later qualifying source entries are skipped rather
                                ' than appended.
                                If CAbbr.IsEnableSendMode(source) AndAlso j < intDataArrayCount Then
                                    ' When the slot holds an object, it is passed as dest, so
                                    ' ConvertItem writes into that existing entry instead of
                                    ' creating a new one, and destList keeps its Count.
                                    CAbbr.ConvertItem(source, .Item(intDataArray(j)))
                                    j += 1
                                End If
                            Case Else
                                'NOP
                        End Select
                    Next
                End If
            End If
        End With

        Return (j)
    End Function

    ''' <summary>
    ''' Returns False only for the NotRegistered send mode and True for every other value; it is the
    ''' filter that both collection builders apply.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) As Boolean
        Select Case (source.WhatIsMySendMode)
            Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return (False)
            Case Else
                Return (True)
        End Select
    End Function


    ''' <summary>
    ''' Copies a V65 entry into dest field by field and returns that same object; when dest is
    ''' Nothing, a new V612 entry is created and also handed back through the ByRef parameter.
    ''' Nested groups such as SendConfiguration, FaxConfiguration and their children are written
    ''' into rather than replaced, so they must already exist on dest, and only ReferLicence is
    ''' rebuilt. Fields of dest that are not assigned here keep whatever values they held before the
    ''' call.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
        End If

        With dest
            '上位項目
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced with a new object, so any earlier values on dest are
            ' discarded. Only ReferPossibleLevel comes from source; UseReferLicence is fixed to
            ' "Level" and ReferGroupNo to "0" whatever the source holds.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            '下位項目
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                '通知設定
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
                '宛先設定
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'SendFaxMode
                    'SendScanMode
                    'SendCertMode
                    '宛先は固定値(※DataObjectにて、維持する)
                    'SendFileServiceMode
                    'SendMailBoxMode
                    'SendExternalMemoryMode
                    'SendMicrosoftOfficeMode
                    'SendRemoteScanMode
                    'SendDpwsScanMode
                    'SendwsScanMode
                    '存在するものは反映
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

                    '宛先設定の逐次項目なし
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    '宛先設定の逐次項目なし
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    '宛先設定の逐次項目なし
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
                    ' These AbbrNo and GroupAbbrNo values are the ones nested under AddressInfo,
                    ' separate from the top-level AbbrNo copied earlier.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With


            ''ファックス設定
            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                '共通モード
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
                '送信設定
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
                            ' The V65 resolution flags are strings and the V612 ones are Boolean,
                            ' so each goes through ChengeBoolean, which turns an empty value into
                            ' False.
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
            ' EditFlag is not copied as it stands but is mapped from the V65 enum to the V612 enum
            ' by CCommon.GetEditFlag.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V65toV612.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return (dest)
    End Function

    ''' <summary>
    ''' Converts a string flag to Boolean. An empty string yields False, and so does Nothing,
    ''' because VB string equality treats Nothing as empty; anything else goes through CBool. For
    ''' example, "True" or "1" gives True, "0" gives False, and text that CBool cannot parse raises
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return (False)
        End If
        Return CBool(strParam)

    End Function

    ''' <summary>
    ''' Converts every entry in source order. Unlike CreateCollection, it applies no send-mode
    ''' filter, so NotRegistered entries are kept.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
            destList.Add(CAbbr.Convert(source))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' The order matters here: SetDefault runs first so that transferred values land on top of the
    ''' defaults, and EditFlag is assigned last so that the mapped flag replaces whatever the
    ''' transfer set.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr

        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V65toV612.Common.CCommon.GetEditFlag(source.EditFlag)
        Return (dest)
    End Function

End Class
End Namespace
