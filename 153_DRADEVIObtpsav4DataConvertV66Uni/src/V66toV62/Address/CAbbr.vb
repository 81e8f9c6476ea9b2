' Converts V66 address entries (CAbbr) into V62 ones, either as a new V62 collection or by writing
' into V62 entries that already exist. CreateCollection and MoveCollection both filter items
' through IsEnableSendMode, which drops entries whose send mode is Email, Ifax or SipFax. Both
' then hand each kept item to ConvertItem, which copies fields one by one. MoveCollection reuses
' V62 slots that are already Appended or Registered, filling them in order from V66 entries
' flagged as changed. The Convert overloads take another route: they start from a defaulted V62
' object, let CTransferByReflection fill it, and keep entries of every send mode.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V66toV62.Address
    Public Class CAbbr

#Region "SendModeをチェック"
        ''' <summary>
        ''' 機能：SendModeで存在できれな継承項目を得る　⇒　項目を除いて変換する必要を判定する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV62.Device.Address.CAbbrCollection
            ' A new collection is built on every call, so an empty source gives an empty result.
            Dim destList As New DataObjectV62.Device.Address.CAbbrCollection
            For Each item As DataObjectV66.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is Email, Ifax or SipFax are skipped, so the result can
                ' be shorter than the source.
                If IsEnableSendMode(item) Then
                    ' Passing Nothing makes ConvertItem create a new V62 object for each kept
                    ' entry.
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V62 entries instead of adding new ones, and returns how many were
        ''' filled. For example, dest holds 5 items, intStartIndex is 2, and items 2 and 4 are
        ''' Registered or Appended, so the slots are {2, 4}. Source entries A (Appended, fax), B
        ''' (Modified, Email) and C (Deleted, SMB) then go as follows: A fills slot 2, B is skipped
        ''' by its send mode, C fills slot 4, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As DataObjectV62.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the destList indexes of entries that may be overwritten, in ascending order;
            ' it stays Nothing when none are found.
            Dim intSelectAddBookArr() As Integer = Nothing
            Dim intSelectCount As Integer = 0
            ' The next slot to fill, which is also the count returned.
            Dim intIndex As Integer = 0
            With destList
                ' A start index past the end leaves destList untouched and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots already flagged Appended or Registered in V62 can be reused;
                        ' items with any other flag are passed over.
                        If .Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended _
                          OrElse .Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            ' The array grows by one element per match and keeps the indexes
                            ' already stored.
                            ReDim Preserve intSelectAddBookArr(intSelectCount)
                            intSelectAddBookArr(intSelectCount) = i
                            intSelectCount += 1
                        End If
                    Next
                    ' With no reusable slot, the source list is not read at all.
                    If intSelectCount > 0 Then
                        For Each source As DataObjectV66.Device.Address.CAbbr In sourceList
                            ' Only source entries marked Appended, Deleted or Modified are moved,
                            ' so unchanged ones never take a slot. Deleted entries are converted
                            ' too, and ConvertItem carries their flag across through GetEditFlag.
                            If source.EditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended _
                            OrElse source.EditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            OrElse source.EditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified Then
                                If IsEnableSendMode(source) Then
                                    ' This check comes after the send-mode test, so the loop ends
                                    ' only when one more eligible entry arrives and no slot is
                                    ' left. Eligible entries beyond the slot count are dropped.
                                    If intIndex >= intSelectCount Then Exit For
                                    ' The slot already holds an object, so ConvertItem writes the
                                    ' fields into it rather than creating a new one.
                                    ConvertItem(source, .Item(intSelectAddBookArr(intIndex)))
                                    intIndex += 1
                                End If
                            End If
                        Next
                    End If
                End If
            End With
            ' Can be lower than the number of slots when there are fewer eligible source entries.
            Return intIndex
        End Function

        ''' <summary>
        ''' 機能：SendModeで存在できれな継承項目を得る　⇒　項目を除いて変換する必要を判定する。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV66.Device.Address.CAbbr) As Boolean
            ' Returns False for the three send modes that are filtered out; any other value,
            ' including values not listed here, is kept.
            Select Case source.WhatIsMySendMode
                Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.Email, _
                     DataObjectV66.Device.Common.CEnumDefine.SendModeType.Ifax, _
                     DataObjectV66.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function
#End Region '／SendModeをチェック

#Region "機種間コンバート　V62⇔V66"

        ''' <summary>
        ''' Copies a V66 entry into dest field by field and returns it. When dest is Nothing, a new
        ''' object is created, and because dest is ByRef the caller's variable is set to that object
        ''' too. Fields not assigned below keep whatever dest already held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.Address.CAbbr, ByRef dest As DataObjectV62.Device.Address.CAbbr) As DataObjectV62.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV62.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '2010-0828 V66⇒V62
                '２－－　ReferLicence
                .ReferLicence = New DataObjectV62.Device.Address.Parameter.CReferLicence

                ' ReferLicence is replaced with a new object, and only the level is taken from the
                ' source. The use mode is fixed to Level and the group number to 0, so the
                ' source's values for those two are not carried across.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks only assign members, so each sub-object such as
                ' SendConfiguration or NotificationMode must already exist on dest.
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
                        ' SendMode is copied as is; ConvertItem does no send-mode filtering itself
                        ' and leaves that to its callers.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'E-mail
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTP SERVER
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

                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'FAX
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'IFAX
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SIP FAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'I-FAX ADDRESS
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WEB DAV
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

                        ' The S/MIME setting members are copied one by one, while SmimeData is
                        ' assigned as a whole on the next step.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' Follows the same pattern as the send configuration: only members are assigned,
                ' and the sub-objects already on dest are reused.
                With .FaxConfiguration
                    'Network Fax Mode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'Fax Common Mode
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
                    'Fax Send Mode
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
                    'ifaxMode
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'resolution
                            With .ResolutionCapability
                                ' V66 holds each resolution flag as a string while V62 uses
                                ' Boolean, so ChengeBoolean converts them, and an empty string
                                ' becomes False.
                                .IsResol200_100 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With


                            'paper
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The edit flag is mapped between the two models' enum types by
                ' CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns a resolution string into a Boolean. An empty string or Nothing gives False.
        ''' Otherwise CBool applies: "True" or "False" in any letter case and numeric text both work
        ''' ("0" gives False, "1" gives True), while other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bReturn As Boolean = True
            If strParam = "" Then
                bReturn = False
            Else
                bReturn = CBool(strParam)
            End If
            Return bReturn
        End Function
#End Region '／機種間コンバート　V62⇔V66

#Region " Convert "
        ''' <summary>
        ''' Unlike CreateCollection, this keeps every entry whatever its send mode, converting each
        ''' one with the single-item overload.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV62.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV62.Device.Address.CAbbrCollection

            For Each source As DataObjectV66.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV66.Device.Address.CAbbr) As DataObjectV62.Device.Address.CAbbr

            Dim dest As DataObjectV62.Device.Address.CAbbr
            dest = New DataObjectV62.Device.Address.CAbbr

            ' Defaults are applied before the transfer, so they cannot reset values the transfer
            ' sets.
            dest.SetDefault(True)

            ' This path does not apply ConvertItem's fixed ReferLicence values or its
            ' string-to-Boolean resolution handling.
            CTransferByReflection.Transfer(source, dest)

            ' Set after the transfer, so the mapped V62 flag replaces anything the transfer wrote
            ' there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
#End Region
    End Class
End Namespace
