' Converts V34 CAbbr entries into V612 CAbbr objects, either by building a fresh V612 collection
' or by overwriting edited slots of an existing one. CreateCollection and MoveCollection both send
' each source entry through IsEnableSendMode, which drops entries whose send mode is FTP, SMB or
' BOX. Each remaining entry then goes to ConvertItem. ConvertItem copies the entry field by field
' into a new or supplied V612 object and sets its EditFlag from the source as its last step, so
' slots overwritten by MoveCollection end up with the source entry's edit state. No state is kept
' between calls.
Imports V34Define = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports V612Define = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V34toV612.Address

    ''' <summary>
    ''' Stateless converter whose four methods are all Shared and work only on the objects passed
    ''' in.
    ''' </summary>
    Public Class CAbbr

#Region "Public Method"
        ''' <summary>
        ''' コレクションを作成します
        ''' <para>作成基準は、送信機能が利用可能である事</para>
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            ' Each call builds a new collection. An empty sourceList yields an empty collection,
            ' and kept entries stay in source order.
            Dim dest As New DataObjectV612.Device.Address.CAbbrCollection
            For Each item As DataObjectV34.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is FTP, SMB or BOX are left out, so the result can be
                ' shorter than sourceList.
                If IsEnableSendMode(item) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V612 object, and that
                    ' object is what gets added.
                    dest.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' 移通コレクションへ機能が対応する編集構造体を移送する
        ''' </summary>
        ''' <param name="sourceList">List元</param>
        ''' <param name="destList">List先</param>
        ''' <param name="intStartIndex">移送開始位置</param>
        ''' <returns>移送対象数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, _
                                            intStartIndex As Integer) As Integer
            Dim intLoopIndex As Integer
            Dim intCount As Integer
            ' aryAddIndex holds the destList positions that may receive data, in ascending order.
            ' It starts as Nothing and grows by one element per match through ReDim Preserve.
            Dim aryAddIndex As Integer() = Nothing
            intCount = 0
            ' i counts the source entries actually written and is the return value. It also
            ' indexes aryAddIndex, so the n-th qualifying source entry goes to the n-th eligible
            ' slot.
            Dim i As Integer = 0

            With destList
                ' When intStartIndex is not below destList.Count, no slot is collected and 0
                ' is returned.
                If intStartIndex < .Count Then
                    For intLoopIndex = intStartIndex To .Count - 1
                        ' Only slots flagged Appended or Modified in the V612 enum are eligible; a
                        ' slot with any other flag is skipped through Continue For.
                        Select Case destList(intLoopIndex).EditFlag
                            Case V612Define.EEditFlag.Appended, V612Define.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve aryAddIndex(intCount)
                        aryAddIndex(intCount) = intLoopIndex
                        intCount += 1

                    Next

                    ' With no eligible slot the source is never scanned and 0 is returned.
                    If intCount > 0 Then
                        '移送・編集
                        For Each item As DataObjectV34.Device.Address.CAbbr In sourceList

                            ' Source entries flagged Appended, Modified or Deleted qualify;
                            ' entries with any other flag are never copied.
                            Select Case item.EditFlag
                                Case V34Define.EEditFlag.Appended, V34Define.EEditFlag.Modified, V34Define.EEditFlag.Deleted
                                    ' i < intCount stops writing once every eligible slot is used,
                                    ' and later qualifying entries are ignored. Example: slots 2
                                    ' and 4 are eligible (intCount 2), and the source holds A
                                    ' Modified, B Deleted with FTP send mode, C Appended and D
                                    ' Modified. A goes to slot 2, B fails IsEnableSendMode, C goes
                                    ' to slot 4, D is skipped because i is already 2, and 2 is
                                    ' returned.
                                    If IsEnableSendMode(item) AndAlso i < intCount Then
                                        ' The object already in the slot is passed, so ConvertItem
                                        ' overwrites it in place instead of creating a new one,
                                        ' and the slot's EditFlag becomes the mapped source flag.
                                        Call ConvertItem(item, destList(aryAddIndex(i)))
                                        i += 1
                                    End If
                            End Select

                        Next

                    End If
                End If
            End With

            ' The count of overwritten slots, never more than the number of eligible slots found.
            Return i
        End Function

        ''' <summary>
        ''' 送信機能が利用可能であるかを判定する
        ''' </summary>
        ''' <param name="source">対象元</param>
        ''' <returns>利用可能な場合はTrue</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
            ' Only the FTP, SMB and BOX send modes count as unusable; every other value
            ' WhatIsMySendMode returns counts as usable.
            Select Case source.WhatIsMySendMode()
                Case V34Define.SendModeType.FTP, V34Define.SendModeType.SMB, V34Define.SendModeType.BOX
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 移送する
        ''' </summary>
        ''' <param name="source">対象元</param>
        ''' <param name="dest">対象先<para>存在しない場合はNothingを設定する</para></param>
        ''' <returns>移送先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            ' dest is ByRef, so when the caller passes Nothing the new object is also stored back
            ' in the caller's variable; the return value is that same object.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.Address.CAbbr
            End If
            With dest

                ' Top-level identity fields are copied as they are, without checks.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '参照資格の変換
                'V3.4以降では選択していることを前提に作成
                .ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                ' From here on the code writes into sub-objects dest already holds
                ' (SendConfiguration, NotificationMode, EmailInfo, AddressInfo and those below)
                ' instead of creating them, so they must not be Nothing on dest.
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
                        ' The settings for every address mode are copied whatever SendMode is, so
                        ' data for unused modes is carried over too.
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

                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, copied separately from
                        ' the entry's top-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting is filled field by field in dest's existing object,
                        ' including certificate size and data.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    End With
                End With

                ' FaxConfiguration
                With .FaxConfiguration
                    ' NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ' TimeAccessValue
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
                            ' Capability and resolution values go through
                            ' Common.CCommon.ChengeBoolean into Is-prefixed properties, while the
                            ' paper and compression flags below are copied directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            ' ResolutionCapability
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            ' PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            ' Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With

                End With

                ' The edit flag is mapped through Common.CCommon.GetEditFlag as the last step;
                ' MoveCollection relies on this to give overwritten slots the source entry's edit
                ' state.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
