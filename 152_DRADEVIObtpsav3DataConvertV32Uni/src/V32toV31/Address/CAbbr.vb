' Converts V32 abbreviated address entries into V31 ones. CreateCollection and MoveCollection copy
' field by field through ConvertItem and leave out entries whose send mode IsEnableSendMode
' rejects. Convert takes every entry and fills a defaulted object through CTransferByReflection
' instead. MoveCollection writes into existing destination entries in place and keeps each entry's
' own AbbrNo. All methods are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV31.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new V31 collection, in source order, from the entries that pass IsEnableSendMode,
    ''' each converted into a fresh object; edit flags play no part here. Example: three source
    ''' entries, the second with send mode _25_Copy, give a two-entry collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) _
                        As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection()

        For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) = True Then
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                   ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim index As Integer
        ' Holds the indices of destination entries that may be overwritten, grown one element at a
        ' time with ReDim Preserve. existCount is its length, and convCount is both the next slot
        ' to fill and the return value.
        Dim existIndexList As Integer()
        existIndexList = Nothing

        Dim existCount As Integer = 0
        Dim convCount As Integer = 0

        ' Nothing is filled and 0 is returned unless intStartIndex is at most the last index of
        ' destList.
        If intStartIndex < destList.Count Then
            For index = intStartIndex To destList.Count - 1
                ' Only entries flagged NotRegistered or Registered become slots; every other entry
                ' is left as it is.
                Select Case destList(index).EditFlag
                    Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                        bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                        ReDim Preserve existIndexList(existCount)
                        existIndexList(existCount) = index
                        existCount += 1
                    Case Else

                End Select
            Next

            If existCount > 0 Then
                ' Source entries flagged Registered, Modified or NotRegistered that also pass
                ' IsEnableSendMode take the slots in order. Example: destination entries 0 to 3
                ' flagged NotRegistered, something else, Registered and something else, with
                ' intStartIndex 0, give slots {0, 2}. Three qualifying source entries, the first
                ' with send mode _20_File, then skip the first, fill slots 0 and 2, and return 2.
                For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered,
                            bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified,
                            bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            If IsEnableSendMode(source) = True Then
                                ' The slot check comes after the send mode test, so filtered
                                ' entries never end the loop; it stops once all slots are used.
                                If convCount >= existCount Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source number. The slot's
                                ' own number is saved here and restored afterwards, so the
                                ' destination keeps its AbbrNo while every other copied field
                                ' comes from the source.
                                Dim strAbbrNo As String = destList(existIndexList(convCount)).AbbrNo
                                ' The existing destination object is converted in place, and its
                                ' ReferLicence is replaced by a new one.
                                ConvertItem(source, destList(existIndexList(convCount)))
                                destList(existIndexList(convCount)).AbbrNo = strAbbrNo
                                convCount += 1

                            End If
                    End Select
                Next

            End If

        End If

        Return convCount

    End Function

    ''' <summary>
    ''' Returns False for the send modes _19_FileBox, _20_File, _25_Copy and _31_RemoteScan, and
    ''' True for any other value WhatIsMySendMode gives.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean
        Dim result As Boolean = True
        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType._19_FileBox,
                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType._20_File,
                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType._25_Copy,
                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType._31_RemoteScan
                result = False
                Return result
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Copies the entry field by field into dest, creating it when Nothing. Because dest is ByRef,
    ''' a new object also replaces the caller's variable. source and each nested object read below
    ''' are used without checks, so none may be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
                               ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) _
                 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always rebuilt with UseReferLicence "Level" and ReferGroupNo "0",
            ' and only ReferPossibleLevel is taken from the source. Any earlier ReferLicence on
            ' dest is discarded.
            .ReferLicence = New DataObjectV31.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The nested configuration objects below are written in place, not created here, so
            ' dest must already hold each of them.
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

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
                            ' The V32 resolution values are strings and go through ChengeBoolean,
                            ' so an empty value becomes False and "True" becomes True.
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

            ' The edit flag goes through the V32toV31 GetEditFlag call instead of being assigned
            ' directly.
            .EditFlag = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    'V32から移送
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' An empty string gives False without calling CBool, and so does Nothing, which VB
        ' compares equal to "". Any other text goes to CBool, which accepts "True" or "False" in
        ' any case, or a number where non-zero is True; other text throws InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function

    ''' <summary>
    ''' Unlike CreateCollection, converts every entry, in source order, without the send mode
    ''' filter, using the single-entry Convert for each one.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection()

        For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' SetDefault(True) runs first so the transfer works on an initialised object. EditFlag is
    ''' assigned after the transfer, so the flag from GetEditFlag is the one kept, whatever the
    ''' transfer left in it.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
        Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


        Return dest

    End Function

End Class
End Namespace
