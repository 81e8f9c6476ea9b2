' Converts V55 abbreviated address entries into V322 entries, either as a new collection or by
' overwriting chosen slots of an existing V322 collection. CreateCollection and MoveCollection
' both filter entries through IsEnableSendMode and pass each kept entry to ConvertItem.
' ConvertItem copies fields one by one and fixes a few values, filling a new object when it is
' given Nothing and the caller's object otherwise. The Convert overloads take a different path:
' they start from SetDefault(True), copy matching properties by reflection and apply no send-mode
' filter. Every path sets EditFlag last, from the source flag through GetEditFlag.
Namespace V55toV322.Address
    'Du lieu Abbr
    Public Class CAbbr

        '*********************************************************************************
        'Description    :   Tao moi 1 Collection
        'Argument       :   [In]    sourceList      :   DataObjectV55.Address.CAbbrCollection
        'Return Value   :   Created Collection
        '*********************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            ' A fresh list is built in source order, leaving out entries whose send mode is
            ' NotRegistered, so the result can be shorter than sourceList and is empty for an
            ' empty source.
            Dim destList As New DataObjectV322.Device.Address.CAbbrCollection
            Dim sourceItem As DataObjectV55.Device.Address.CAbbr

            For Each sourceItem In sourceList
                If True = IsEnableSendMode(sourceItem) Then
                    ' Passing Nothing makes ConvertItem create the V322 object that is then added.
                    destList.Add(CAbbr.ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return destList
        End Function

        '*********************************************************************************
        'Description    :   Chuyen toan bo mang
        'Argument       :   [IN]    sourceList  :   DataObjectV55.Device.Address.CAbbrCollection
        '                   [IN/OUT]destList    :   DataObjectV322.Device.Address.CAbbrCollection
        '                   [IN]    intStartIndex:  Current position
        'Return Value   :   Index cua list dich
        '*********************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, _
                                            ByRef destList As DataObjectV322.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            Const METHOD_NAME As String = "MoveCollection()"
            Dim i As Integer
            ' Holds the dest indexes of the qualifying slots; it stays Nothing until the first one
            ' is found and grows by one element per find through ReDim Preserve.
            Dim intDestIndex() As Integer = Nothing
            Dim intEffectCount As Integer = 0
            Dim intCount As Integer = 0

            Dim sourceItem As DataObjectV55.Device.Address.CAbbr

            With destList
                ' Nothing is moved when intStartIndex is past the last index, and 0 is
                ' returned.
                If intStartIndex <= ((.Count) - 1) Then
                    ' Only slots at or after intStartIndex whose flag is Appended or Modified are
                    ' collected, and slots with any other flag are passed over. Example: with five
                    ' dest items, intStartIndex 2, and flags Appended, Registered and Modified at
                    ' indexes 2, 3 and 4, intDestIndex becomes {2, 4} and intEffectCount becomes
                    ' 2.
                    For i = intStartIndex To ((.Count) - 1)
                        Dim editflag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag = .Item(i).EditFlag

                        Select Case editflag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intDestIndex(intEffectCount)
                                intDestIndex(intEffectCount) = i
                                intEffectCount += 1
                        End Select
                    Next

                    ' With no qualifying slot, the source list is never read and 0 is returned.
                    If 0 < intEffectCount Then
                        For Each sourceItem In sourceList
                            ' A source entry counts only when its edit flag is Registered,
                            ' Appended or Modified and its send mode is not NotRegistered; any
                            ' other entry is skipped and does not use up a slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Send PC
                                    If intCount < intEffectCount AndAlso True = IsEnableSendMode(sourceItem) Then
                                        ' The nth sendable source entry goes into the nth
                                        ' qualifying slot. Sendable source entries beyond
                                        ' intEffectCount are not converted.
                                        CAbbr.ConvertItem(sourceItem, .Item(intDestIndex(intCount)))
                                        intCount += 1
                                    End If
                            End Select
                        Next

                    End If
                End If
            End With
            ' The result is the number of slots overwritten, at most intEffectCount. In the
            ' example above, a source with only one sendable entry gives 1 and leaves slot 4
            ' untouched.
            Return intCount
        End Function

        '*********************************************************************************
        'Description    :   Kiem tra ban ghi co the chuyen toi duoc khong
        'Argument       :   [In]    source      :   DataObjectV55.Device.Address.CAbbr
        'Return Value   :   True if enable     ;   False if disable
        '*********************************************************************************
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
            ' Only SendModeType.NotRegistered counts as not sendable; every other value returned
            ' by WhatIsMySendMode gives True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select
        End Function

        '*********************************************************************************
        'Description    :   Chuyen tung ban ghi (V55 --> unityV200 for  softV01)
        'Argument       :   [In]     source : DataObjectV55.CAbbr
        '               :   [In/Out] dest   : DataObjectV322.CAbbr
        'Return Value   :   Converted item
        '*********************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, _
                                     ByRef dest As DataObjectV322.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            Const METHOD_NAME As String = "ConvertItem()"

            ' When dest is given, its existing object is overwritten in place, which is how
            ' MoveCollection reuses a slot. The same object is also the return value.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than filled: UseReferLicence is always "Level"
                ' and ReferGroupNo is always "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New DataObjectV322.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The send settings are copied field by field into the sub-objects that dest
                ' already holds under SendConfiguration. Every destination kind (email, FTP, SMB,
                ' box, fax, iFax, SIP fax, IP fax, WebDAV) is copied, whatever SendMode says.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' ----------------------------------------------------
                    ' Email Info
                    ' ----------------------------------------------------
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' ----------------------------------------------------
                    ' Target AddressType
                    ' ----------------------------------------------------
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' ----------------------------------------------------
                    ' Address Info
                    ' ----------------------------------------------------
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' DESTINATION EMAIL
                        '-- Email
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' DESTINATION FTP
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

                        ' DESTINATION SMB
                        '-- SMB Setting
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' DESTINATION MAIL BOX
                        '-- MailBox
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' DESTINATION FAX
                        '-- Fax Setting
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' DESTINATION Ifax
                        '-- Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' DESTINATION SIP FAX
                        '-- Fax Setting
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' DESTINATION IP ADDRESS-FAX
                        '-- Fax Setting
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' DESTINATION WebDAV 
                        '-- WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' Address Type V01
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        ' Gorup Abbr No
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SMime 
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' ----------------------------------------------------
                ' Fax Configuration (RCA)
                ' ----------------------------------------------------
                With .FaxConfiguration
                    ' FAX NETWORK (RCA)
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FAX COMMON PARAMETERS (RCA, IFAX (Common))
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        ' Comm Line
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' Line is copied first, so the source value stays for every line other
                            ' than Line3 and Line4.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Equals is called on Line, so it may not be
                            ' Nothing. When the test holds, CommLine becomes "None", which turns
                            ' Auto on and sets Line to "None". Otherwise Auto and Line stay as
                            ' copied above.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                                OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
                                .CommLine = "None"
                            End If
                        End With

                        ' PARAMETER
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

                    ' FAX SEND PARAMETER (RCA)
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' Timer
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

                    ' IFAX PARAMETER (Ifax Setting)
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ' Resolustion
                            With .ResolutionCapability
                                ' The V55 resolution flags are strings and the V322 ones are
                                ' Booleans, so each goes through ChengeBoolean: an empty string
                                ' gives False and "True" gives True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' Paper
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            ' Compresstion
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' EditFlag is set after all other fields, from the source flag through
                ' GetEditFlag, so the result carries the translated flag and not whatever dest
                ' held before.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        '*********************************************************************************
        'Description    :   Chuyen doi String --> Bool
        'Argument       :   [In]    strParam    :   String
        'Return Value   :   Boolean
        '*********************************************************************************
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string is turned into False before CBool runs, because CBool cannot read an
            ' empty string. Any other string that CBool cannot read raises an exception, which
            ' passes out of ConvertItem.
            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)
        End Function

        '*********************************************************************************
        'Description    :   Chuyen doi toan bo (V55 --> unityV200 for  softV01)
        'Argument       :   [In]  sourceList : DataObjectV55.CAbbrCollection
        'Return Value   :   DataObjectV322.CAbbrCollection
        '*********************************************************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            Const METHOD_NAME As String = "Convert()"
            Dim sourceItem As DataObjectV55.Device.Address.CAbbr
            ' Unlike CreateCollection, this converts every source entry, including those whose
            ' send mode is NotRegistered, and uses the reflection path instead of ConvertItem; the
            ' count and order of the result match the source.
            Dim destList As New DataObjectV322.Device.Address.CAbbrCollection

            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        '*********************************************************************************
        'Description    :   Chuyen tung ban ghi 
        'Argument       :   [In]    source      :   DataObjectV55.CAbbr
        'Return Value   :   DataObjectV322.CAbbr
        '*********************************************************************************
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            ' SetDefault(True) runs first, so any property that the reflection copy does not set
            ' keeps its V322 default.
            Dim dest As New DataObjectV322.Device.Address.CAbbr
            'Default value
            dest.SetDefault(True)
            'Copy all default property, then overwrite

            '---------------------------------------------------
            'Transfer all default properties
            '---------------------------------------------------
            Dim destObj As [Object]

            destObj = dest
            CTransferByReflection.Transfer(source, destObj)

            ' EditFlag is assigned after the transfer, so the translated flag wins over any value
            ' the reflection copy left.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest


        End Function

    End Class

End Namespace
