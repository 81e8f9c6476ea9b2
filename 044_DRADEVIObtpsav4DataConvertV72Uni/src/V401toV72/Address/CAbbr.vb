' Converts V401 abbreviated-address entries (CAbbr) into V72 ones, either as a new collection or
' by overwriting chosen slots of an existing V72 collection. CreateCollection and MoveCollection
' both pass each source entry through IsEnableSendMode and hand those that pass to ConvertItem,
' which assigns each listed field by hand into a V72 object it creates or is given. Convert takes
' another route: it keeps every entry and fills each one from V72 defaults plus a reflection-based
' transfer. Every path ends by mapping the edit flag through Common.CCommon.GetEditFlag, so each
' V72 entry carries the V72 form of the source entry's edit state.
Option Strict On

Namespace V401toV72.Address

    ''' --------------------------------------------------------------------
    ''' <summary>
    '''     Abbrクラス</summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Public Class CAbbr
#Region "Private Method"
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Abbrコレクションの項目をコピーする</summary>
        ''' <param name="sourceList">[IN]コピー元Abbrコレクション</param>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) _
                    As DataObjectV72.Device.Address.CAbbrCollection

            ' A new list is built on each call, and an empty source list gives an empty result.
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection

            For Each source As DataObjectV401.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than the source and its positions need not line up with the source
                ' positions.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new V72 entry, and that new
                    ' entry is what gets added.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Abbrコレクションの項目をコピーする</summary>
        ''' <param name="sourceList">[IN]コピー元Abbrコレクション</param>
        ''' <param name="destList">[OUT]コピー先Abbrコレクション</param>
        ''' <param name="intStartIndex">[IN]開始Index</param>
        ''' <returns>コピーされていないレコードのインデックス値</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection, _
                ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' aryIndex holds the dest positions that may be overwritten, in ascending order;
            ' cntDest is how many there are, and cntSource is how many have been filled so far,
            ' which is also the return value.
            Dim aryIndex As Integer() = Nothing
            Dim cntDest As Integer = 0
            Dim cntSource As Integer = 0

            With destList
                '開始行から最大レコード行まで検索し、未使用の行のインデックスを採番する
                If intStartIndex < .Count Then
                    For intIndex As Integer = intStartIndex To (.Count - 1)
                        ' Only entries flagged Appended or Modified count as reusable slots, and
                        ' each one found grows aryIndex by one element. Example: with five dest
                        ' entries, a start index of 2 and only entries 2 and 4 flagged, aryIndex
                        ' ends as {2, 4} and cntDest as 2.
                        If .Item(intIndex).EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended Or _
                                .Item(intIndex).EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified Then
                            ReDim Preserve aryIndex(cntDest)
                            aryIndex(cntDest) = intIndex
                            cntDest += 1
                        End If
                    Next

                    ' With no reusable slot, the source list is not read at all.
                    If cntDest > 0 Then
                        For Each source As DataObjectV401.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                ' Source entries in any other edit state are passed over without
                                ' using up a slot.
                                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If IsEnableSendMode(source) Then
                                        ' コピー先へ値を格納する
                                        If cntSource >= cntDest Then Exit For
                                        ' The slot's existing object is filled in place by
                                        ' ConvertItem, so any property that ConvertItem does not
                                        ' assign keeps its earlier value, while the slot's edit
                                        ' flag is replaced by the mapped source flag.
                                        ConvertItem(source, .Item(aryIndex(cntSource)))
                                        'コピー先のカウントを加算する
                                        cntSource += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result counts the source entries written, which is never more than the number of
            ' slots found.
            Return cntSource
        End Function
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     送信機能の確認</summary>
        ''' <param name="source">[IN]対象のAbbr</param>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) _
                                                                                As Boolean

            Dim retValue As Boolean = True

            ' The send mode comes from the source entry itself through WhatIsMySendMode; this
            ' method only sorts the answer into a yes or no.
            Dim sendModeType As DataObjectV401.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()

            Select Case sendModeType
                ' Only the NotRegistered value leads to False; every other send mode returns True.
                Case DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    retValue = False

                Case Else
                    retValue = True
            End Select

            Return retValue
        End Function
#End Region

#Region "Interface Method"
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Abbrの項目をコピーする</summary>
        ''' <param name="source">[IN]コピー元のAbbr</param>
        ''' <param name="dest">[IN/OUT]コピー先のAbbr</param>
        ''' <returns>CAbbr</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function ConvertItem( _
                    ByVal source As DataObjectV401.Device.Address.CAbbr, _
                    ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

            ' A Nothing dest gets a new object. Because dest is ByRef, the caller's variable then
            ' refers to that object as well, and the same object is also returned.
            If dest Is Nothing Then dest = New DataObjectV72.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced by a new object rather than filled in place, so nothing
                ' from dest's earlier licence settings survives. Only ReferPossibleLevel is taken
                ' from the source; the use mode and group number are fixed values.
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"     '※Wellの場合は"Level"を適用する
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' The other nested groups, from SendConfiguration on, are not recreated. Their
                ' values are written into dest's existing sub-objects, so any member not listed
                ' here keeps whatever dest already held.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = _
                                source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = _
                            source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = _
                            source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = _
                                source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        With .FtpServerMode
                            .User = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = _
                                source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        With .SmbMode
                            .Host = _
                                source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = _
                                source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = _
                                source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = _
                                source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        With .BoxMode
                            .Name = _
                                source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = _
                                source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        ' Each address type's settings are copied whatever SendMode says, so the
                        ' V72 entry carries the values of every mode, not only the active one.
                        .FaxMode.PhoneNumber = _
                            source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = _
                            source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = _
                            source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        With .IPAddressFaxMode
                            .Host = _
                                source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = _
                                source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' Fax configuration is copied field by field in the same in-place way, down to the
                ' timer's hour and minute.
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
                            ' V401 holds these resolution flags as strings, while V72 expects
                            ' Booleans, so each flag goes through ChengeBoolean.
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
                ' 編集状態フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returning dest lets CreateCollection add the result directly, while MoveCollection
            ' ignores the return value and relies on the in-place update.
            Return dest
        End Function
        ''' <summary>
        ''' Turns a V401 string flag into a Boolean. Nothing and "" both compare equal to "" in
        ''' Visual Basic and give False. Any other text goes through the standard String-to-Boolean
        ''' conversion: "True" or "False" in any letter case is accepted, as is a number such as "0"
        ''' (False) or "1" (True), and any other text raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim ReturnValue As Boolean

            If strParam = "" Then
                ReturnValue = False
            Else
                ReturnValue = CType(strParam, Boolean)
            End If

            Return ReturnValue

        End Function
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたAbbrコレクションの内容を変換し返す</summary>
        ''' <param name="sourceList">[IN]変換したいAbbrコレクション</param>
        ''' <returns>変換したAbbrコレクション</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function Convert( _
                    ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) _
                                                        As DataObjectV72.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, every source entry is converted here, including those whose
            ' send mode is NotRegistered, and the result keeps the source order.
            Dim returnValue As New DataObjectV72.Device.Address.CAbbrCollection()

            For Each source As DataObjectV401.Device.Address.CAbbr In sourceList
                returnValue.Add(Convert(source))
            Next

            Return returnValue
        End Function
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたAbbrの内容を変換し返す</summary>
        ''' <param name="source">[IN]変換したいAbbr</param>
        ''' <returns>変換したAbbr</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function Convert( _
                    ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

            ' 構造体変換用オブジェクトを作成する
            Dim returnValue As New DataObjectV72.Device.Address.CAbbr()

            ' Defaults are applied before the reflection transfer, so any V72 property the
            ' transfer does not set keeps its default. The edit flag is assigned after the
            ' transfer, so the mapped flag is the one returned, whatever the transfer wrote there.
            returnValue.SetDefault(True)
            ' データコピー
            CTransferByReflection.Transfer(source, CType(returnValue, Object))

            ' 編集状態フラグ
            returnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return returnValue
        End Function
#End Region

    End Class
End Namespace
