' Converts V42 address-book abbreviation entries into V612 entries, either as new collections or
' by overwriting chosen slots of an existing V612 collection. CreateCollection and MoveCollection
' both filter source entries through IsEnableSendMode and copy them field by field through
' ConvertItem. ConvertItem creates the target when it is given Nothing and otherwise fills the
' target it is passed. The Convert overloads take a different path: they keep every entry, set
' defaults first and copy fields by reflection. Every path ends by mapping EditFlag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V42toV612.Common

Namespace V42toV612.Address
Public Class CAbbr
    ''' <summary>
    ''' Builds a new V612 collection that holds, in source order, only the source entries whose send
    ''' mode is not NotRegistered. Each kept entry gets a newly created target because ConvertItem
    ''' receives Nothing. An empty source gives an empty collection.
    ''' </summary>
    Public Overloads Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection) As _
    DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
        Dim abbrList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                abbrList.Add(ConvertItem(item, Nothing))
            End If
        Next
        Return abbrList
    End Function

    ''' <summary>
    ''' Overwrites existing V612 entries in place instead of adding new ones, and returns how many
    ''' it wrote. It reuses only destination slots from intStartIndex onward that are flagged
    ''' Appended or Modified. It fills them only with source entries flagged Registered, Appended or
    ''' Modified that also have an enabled send mode. Example: destList has 5 entries, intStartIndex
    ''' is 2, and slots 2, 3 and 4 are Appended, another flag and Modified, so tmp becomes {2, 4}.
    ''' With three eligible source entries, the first two overwrite slots 2 and 4, the third is
    ''' dropped, and the method returns 2.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Holds the indexes of reusable destination slots and grows one element at a time. It
        ' stays Nothing when no slot qualifies.
        Dim tmp() As Integer = Nothing
        ' tmp_count1 counts the slots collected in tmp. tmp_count2 counts the entries written and
        ' also serves as the next position to read from tmp.
        Dim tmp_count1 As Integer = 0
        Dim tmp_count2 As Integer = 0

        ' Runs only when intStartIndex is not beyond the last index of destList. Otherwise nothing
        ' is written and 0 is returned.
        If (intStartIndex <= destList.Count - 1) Then
            For i = intStartIndex To destList.Count - 1

                ' Only Appended and Modified slots fall through to be recorded. The empty Case
                ' branches exist so that every other flag reaches Continue For.
                Select Case destList(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' ReDim Preserve keeps the indexes already stored while it adds one more element.
                ReDim Preserve tmp(0 To tmp_count1)
                tmp(tmp_count1) = i
                tmp_count1 = tmp_count1 + 1
            Next


            ' With no reusable slot, the source list is not scanned at all and 0 is returned.
            If tmp_count1 > 0 Then
                For Each item1 As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In sourceList
                    Select Case item1.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Each accepted source entry takes the next slot. Accepted entries
                            ' beyond the slots collected in tmp are not moved.
                            If (IsEnableSendMode(item1)) AndAlso tmp_count2 < tmp_count1 Then
                                ' tmp_count2 walks tmp in order, so slots are filled from the
                                ' lowest collected index upward.
                                ConvertItem(item1, destList(tmp(tmp_count2)))
                                tmp_count2 = tmp_count2 + 1
                            End If
                        ' A source entry with any other flag is skipped and does not use up a
                        ' slot.
                        Case Else
                    End Select

                Next
            End If

        End If
        Return tmp_count2

    End Function


    ''' <summary>
    ''' Returns True unless the entry's send mode is NotRegistered. Both CreateCollection and
    ''' MoveCollection use it to leave such entries out.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies a V42 entry into dest field by field and returns dest. When dest is Nothing, a new
    ''' target is created, and because dest is ByRef the caller's variable also receives it. No
    ''' SetDefault call is made, so any field not listed here keeps whatever value dest already
    ''' held.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
        If IsNothing(dest) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse

            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '27. 20130903
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            'End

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
                            ' The V42 resolution flags are strings, so each one goes through
                            ' ChengeBoolean, which turns an empty string into False.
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

            ' EditFlag is mapped through CCommon.GetEditFlag rather than assigned directly,
            ' because the source and target flag enums are different types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    'private bool変換
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then    '空の場合はFalseにする
            Return False
        Else
            ' Any other text goes through the VB string-to-Boolean conversion. "True" and "False"
            ' in any letter case convert, and numeric strings convert with nonzero meaning True.
            ' Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End If
    End Function


    ''' <summary>
    ''' Converts every entry without filtering by send mode or edit flag, so the result has the same
    ''' count and order as the source, unlike CreateCollection.
    ''' </summary>
    Public Overloads Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection) As _
        DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In sourceList
            destList.Add(Convert(item))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Unlike ConvertItem, this starts from SetDefault(True) values and then copies properties by
    ''' reflection through CTransferByReflection. Any property the transfer does not set keeps its
    ''' default.
    ''' </summary>
    Public Overloads Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As _
    DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
        dest.SetDefault(True)

        'リフレクションで各プロパティへ値を設定
        CTransferByReflection.Transfer(source, CObj(dest))
        ' This is set after the reflection transfer so that the mapped flag is the value that
        ' remains.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
