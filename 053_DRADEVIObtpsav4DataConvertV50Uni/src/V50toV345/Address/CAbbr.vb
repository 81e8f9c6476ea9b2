' Converts V50 address-book abbreviation entries into V345 entries, either by building a new V345
' collection or by writing into edited slots of an existing one. CreateCollection and
' MoveCollection both pass each source entry through IsEnableSendMode and hand the kept entries to
' ConvertItem, which copies the send, fax and reference settings field by field. Convert is a
' second route that converts every entry without that filter, seeding defaults and moving values
' through CTransferByReflection. Every path ends by deriving the V345 edit flag from the V50 one
' with CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common

Namespace V50toV345.Address
    '''<summary>CAbbr(V50toV345 Unity)</summary>
    '''<remarks>V50DataからV345Dataに変換</remarks>
    Public Class CAbbr
        '''<summary>V345データ生成</summary>
        '''<param name="sourceList">V50データリスト</param>
        '''<returns>V345データリスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) _
            As DataObjectV345.Device.Address.CAbbrCollection
            ' Builds a new list and leaves any existing V345 data alone. Entries rejected by
            ' IsEnableSendMode are dropped, so the result can be shorter than sourceList, and an
            ' empty source yields an empty list.
            Dim destList As New DataObjectV345.Device.Address.CAbbrCollection
            For Each sourceItem As DataObjectV50.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V345 object for each kept
                    ' entry.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return destList
        End Function

        '''<summary>V345データ変換</summary>
        '''<param name="sourceList">V50データ</param>
        '''<param name="destList">V345データ</param>
        '''<param name="intStartIndex">開始位置</param>
        '''<returns>変換終了位置</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, _
                                                ByRef destList As DataObjectV345.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' intArray collects the destList positions, from intStartIndex on, whose edit flag is
            ' Appended or Modified. intCount is its current length.
            Dim intArray() As Integer = Nothing
            Dim intCount As Integer = 0

            ' intListIndex counts how many V50 entries have been written into the collected
            ' positions, and it is also the return value.
            Dim intListIndex As Integer = 0
            With destList
                ' When intStartIndex is past the last item, nothing is scanned or written and 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then
                    For intIndex As Integer = intStartIndex To .Count - 1
                        ' In this first pass only the dest item's own flag decides whether its
                        ' slot may be reused; the source data is not consulted yet.
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                                '新規データ
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                'データ置き換え
                            Case Else
                                ' Any other edit flag keeps the slot out of intArray, so that item
                                ' is never overwritten.
                                Continue For
                        End Select
                        ' ReDim Preserve resizes the array to intCount + 1 elements and keeps the
                        ' earlier indexes before the new one is stored.
                        ReDim Preserve intArray(intCount)
                        intArray(intCount) = intIndex
                        intCount += 1
                    Next

                    '更新されたデータがあれば、
                    'V50データに存在する場合はV345に移行
                    If intCount > 0 Then
                        ' Eligible V50 entries are matched to the collected slots strictly in
                        ' order: the first kept source entry goes to intArray(0), the next to
                        ' intArray(1), and so on. For example, with slots {1, 3, 4} and four
                        ' eligible source entries, the first three overwrite items 1, 3 and 4, the
                        ' fourth is ignored, and 3 is returned.
                        For Each abbrV50 As DataObjectV50.Device.Address.CAbbr In sourceList
                            ' Only source entries flagged Modified or Appended are candidates;
                            ' other flags fall through the Select without effect.
                            Select Case abbrV50.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                                    'パネルからの更新(V50 EDIT_FROMPANEL)
                                    'デスクトップからの更新(V50 EDIT_FROMDESKTOP)
                                    '新規データ(V50 EDIT_NEW)
                                    If intListIndex < intCount AndAlso IsEnableSendMode(abbrV50) Then
                                        'V345データへの加工
                                        ConvertItem(abbrV50, .Item(intArray(intListIndex)))

                                        ' The slot pointer advances only after a write, so skipped
                                        ' source entries do not use up a slot. Once it reaches
                                        ' intCount, the remaining source entries are ignored.
                                        intListIndex += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The returned count equals the number of dest items overwritten, which is at most
            ' intCount.
            Return intListIndex
        End Function


        '''<summary>V3.4V で送信可能なモードか判定する</summary>
        '''<param name="source">変換対象送信アドレス情報</param>
        '''<returns> True:送信可  False:送信不可  </returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean
            ' An entry whose send mode reports None is rejected; any other mode reaches the final
            ' Return True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case Else
                    '他の場合は変換する
            End Select

            Return True
        End Function
#Region "ConvertItem"
        '''<summary>V345データ変換</summary>
        '''<param name="source">V50データ</param>
        '''<param name="dest">V345データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, ByRef dest As DataObjectV345.Device.Address.CAbbr) _
            As DataObjectV345.Device.Address.CAbbr
            ' When the caller passes Nothing, a new V345 object is created and, because dest is
            ' ByRef, handed back through the argument as well as the return value. Otherwise the
            ' caller's object is updated in place and returned.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced by a new object instead of being updated, so any values
                ' it held before are discarded. Only ReferPossibleLevel comes from the source,
                ' while UseReferLicence and ReferGroupNo are set to fixed strings.
                .ReferLicence = New DataObjectV345.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' These nested With blocks write into sub-objects already held by dest and do not
                ' create them, so they must exist on dest before the copy runs.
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
                    ' The settings of every address mode (FTP, SMB, box, fax, IP-fax, WebDAV) are
                    ' copied whatever value SendMode holds.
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
                        ' The S/MIME settings are copied member by member into dest's existing
                        ' SmimeSetting, while SmimeData is assigned as a whole.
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
                                ' The V50 resolution flags are strings; ChengeBoolean turns each
                                ' into a Boolean, so an empty value becomes False.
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

                ' The V50 and V345 edit flags are separate enum types, so the value is mapped
                ' through CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Turns a string flag into a Boolean. An empty string gives False, and so does Nothing,
        ''' because VB compares Nothing as equal to "". Anything else goes through CBool, which
        ''' accepts True or False in any letter case and numeric text (zero is False, nonzero is
        ''' True); other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)

        End Function

        '''<summary>V345データ生成</summary>
        '''<param name="sourceList">V50データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) _
            As DataObjectV345.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every source entry, including those whose
            ' send mode is None, so the output has exactly one item per source item, in the same
            ' order.
            Dim destList As New DataObjectV345.Device.Address.CAbbrCollection
            For Each sourceItem As DataObjectV50.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        '''<summary>V345データ生成</summary>
        '''<param name="source">V50データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) _
            As DataObjectV345.Device.Address.CAbbr

            ' Unlike ConvertItem, this path starts from SetDefault(True) and passes source and the
            ' new object to CTransferByReflection.Transfer. The edit flag is assigned after the
            ' transfer, so the mapped flag overrides anything the transfer set there.
            Dim dest As New DataObjectV345.Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
#End Region
    End Class
End Namespace
