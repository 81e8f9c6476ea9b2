' Converts address-book abbreviation entries from the V61 data objects to the V72 data objects,
' either into a new collection or by overwriting slots of an existing V72 collection.
' CreateCollection and MoveCollection both filter entries through IsEnableSendMode and pass each
' remaining entry to ConvertItem. ConvertItem copies the send, fax and Internet-fax settings field
' by field and then maps the edit flag through CCommon.GetEditFlag. The two Convert overloads take
' a different route: they start from a defaulted V72 object, copy through
' CTransferByReflection.Transfer and apply no send-mode filter. All members are Shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V61toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter

Namespace V61toV72.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a fresh V72 collection with one converted entry for each V61 entry whose send
        ''' mode passes IsEnableSendMode, in source order. Edit flags are not consulted here, and an
        ''' empty source yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV61.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim destList As DataObjectV72.Device.Address.CAbbrCollection = New DataObjectV72.Device.Address.CAbbrCollection

            Dim src As DataObjectV61.Device.Address.CAbbr
            For Each src In sourceList

                If IsEnableSendMode(src) Then
                    ' Passing Nothing makes ConvertItem allocate a new V72 object for every added
                    ' entry.
                    destList.Add(ConvertItem(src, Nothing))

                End If


            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V72 entries in place instead of adding new ones, and returns how
        ''' many were overwritten. Only destination slots at or after intStartIndex whose edit flag
        ''' is Appended or Modified are eligible, and they are filled in index order by the
        ''' qualifying V61 entries in source order. Example: five destination entries, intStartIndex
        ''' 2, and flags Appended, some other flag, Modified at indexes 2 to 4 give eligible slots 2
        ''' and 4. If three source entries qualify, the first two overwrite slots 2 and 4, the third
        ''' stops the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV61.Device.Address.CAbbrCollection, ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' Holds the indexes of eligible destination slots and grows by one element at a time
            ' through ReDim Preserve. intCntEF counts those slots and intCnt counts the slots
            ' already overwritten.
            Dim lstWhereEF() As Integer = Nothing
            Dim intCntEF As Integer = 0
            Dim intCnt As Integer = 0
            Dim i As Integer

            Dim src As DataObjectV61.Device.Address.CAbbr

            With destList

                ' The move only runs when intStartIndex is at most the last index of destList.
                If (intStartIndex < .Count) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag

                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve lstWhereEF(intCntEF)
                                lstWhereEF(intCntEF) = i
                                intCntEF = intCntEF + 1

                        End Select
                    Next

                    ' With no eligible slot the source is never read and 0 is returned.
                    If intCntEF > 0 Then
                        For Each src In sourceList
                            Select Case src.EditFlag
                                ' Source entries with any other edit flag are skipped and use up
                                ' no slot.
                                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified

                                    If IsEnableSendMode(src) Then
                                        ' Stops once every eligible slot has been used, so extra
                                        ' qualifying source entries are ignored and lstWhereEF is
                                        ' never indexed past its end.
                                        If intCnt >= intCntEF Then Exit For
                                        ' The existing destination object is passed in, so
                                        ' ConvertItem writes into it instead of creating a new
                                        ' one. Its edit flag is also replaced by the mapped source
                                        ' flag.
                                        ConvertItem(src, .Item(lstWhereEF(intCnt)))
                                        intCnt = intCnt + 1
                                    End If
                            End Select

                        Next
                    End If
                End If

            End With

            ' Can be smaller than the number of eligible slots when fewer source entries qualify;
            ' the remaining slots keep their previous contents.
            Return intCnt
        End Function

        ''' <summary>
        ''' Returns False only when the entry reports the NotRegistered send mode; every other mode
        ''' counts as enabled.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DataObjectV61.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True

        End Function

        ''' <summary>
        ''' Copies a V61 entry into dest, creating dest when it is Nothing, and returns the object
        ''' dest now refers to. Apart from ReferLicence, the nested V72 objects such as
        ''' SendConfiguration and FaxConfiguration are written into as they are found on dest and
        ''' are not created here. A reused dest therefore keeps any fields this method does not set.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV61.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' The licence block is always rebuilt instead of copied. Only the level comes from
                ' the source, while UseReferLicence is fixed to "Level" and the group number to
                ' "0"; CGroupAbbr, by contrast, copies all three fields.
                .ReferLicence = New CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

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


                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo


                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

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


                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability

                            ' The V61 resolution values are strings and the V72 ones are Boolean,
                            ' so each one passes through ChengeBoolean.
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

                ' The V61 edit flag is mapped to its V72 value by CCommon.GetEditFlag after all
                ' other fields are copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Treats an empty or Nothing string as False, since Visual Basic string comparison equates
        ''' Nothing with "". Any other text goes through the Visual Basic string-to-Boolean
        ''' conversion, so "True" and "False" map directly and text that cannot be converted raises
        ''' an InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry in source order through the single-entry overload, with no
        ''' send-mode or edit-flag filtering, unlike CreateCollection and MoveCollection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection

            Dim retList As New DataObjectV72.Device.Address.CAbbrCollection

            For Each addr As DataObjectV61.Device.Address.CAbbr In sourceList
                retList.Add(Convert(addr))
            Next

            Return retList

        End Function

        ''' <summary>
        ''' Produces a new V72 entry. SetDefault(True) runs before the reflection copy, so the
        ''' transfer writes over the defaults. EditFlag is assigned after the transfer, so the entry
        ''' keeps the mapped value.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

            Dim retAddr As New DataObjectV72.Device.Address.CAbbr
            retAddr.SetDefault(True)


            CTransferByReflection.Transfer(source, CObj(retAddr))

            'EditFlag
            retAddr.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return retAddr

        End Function

    End Class

End Namespace
