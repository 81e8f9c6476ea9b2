' Converts V3.1 abbreviated-dial address entries into V5.11s entries. CreateCollection builds a
' new collection from every source entry whose send mode passes IsEnableSendMode. MoveCollection
' writes changed source entries into existing destination slots marked Modified or Deleted,
' pairing them in order and keeping each slot's own AbbrNo. Both pass single entries through
' ConvertItem, which copies fields one by one, sets fixed reference licence values, adjusts the
' ECM flag and maps the edit flag through CCommon. Nothing is shared between calls, and each
' method works only on the objects passed in.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V31toV511s.Address

    ''' <summary>
    ''' Every member is shared and works only on its arguments; the public entry points are
    ''' CreateCollection, MoveCollection and ConvertItem.
    ''' </summary>
    Public Class CAbbr

#Region "Convert"

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     短縮情報コレクション リストを生成します。
        ''' </summary>
        ''' <param name="sourceList">[IN]変換元情報 リスト</param>
        ''' <returns>短縮情報コレクション リスト(変換後)</returns>
        ''' <remarks></remarks>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

            ' A new collection is returned on each call, so the caller's source list is not
            ' changed; an empty source gives an empty collection.
            Dim objDestCollection As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

            ' Source order is preserved, and entries are added without any check on AbbrNo.
            For Each objSource As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList

                ' Only a NotRegistered send mode makes IsEnableSendMode False, so those are the
                ' only entries skipped. For example, three sources with FAX, NotRegistered and SMB
                ' give a two-item collection.
                If CAbbr.IsEnableSendMode(objSource) = True Then

                    ' Passing Nothing makes ConvertItem allocate the destination, so every added
                    ' item is a new object.
                    objDestCollection.Add(ConvertItem(objSource, Nothing))

                End If

            Next objSource

            Return objDestCollection

        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     短縮情報リストを複企します。
        ''' </summary>
        ''' <param name="sourceList">[IN]変換元情報 リスト</param>
        ''' <param name="destList">[OUT]変換後情報 リスト</param>
        ''' <param name="intStartIndex">[IN]開始Index</param>
        ''' <returns>処理件数(Insert + Update + Delete)</returns>
        ''' <remarks></remarks>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            '***********************************************************************
            '処理用変数：型の宣言
            '***********************************************************************
            Dim i As Integer
            ' Number of source entries already written into collected slots; it is also the return
            ' value.
            Dim iCount As Integer
            ' Grows by one for each qualifying destination slot through ReDim Preserve. It stays
            ' Nothing when no slot qualifies, which the intCount check below guards against.
            Dim intIndex() As Integer = Nothing
            ' Number of destination slots collected in intIndex, which caps how many source
            ' entries can be written.
            Dim intCount As Integer = 0
            Dim intAllCount As Integer = 0

            '***********************************************************************
            'コレクションから編集フラグが挿入・変更・削除のもの対象のIndex番号を取得する
            '***********************************************************************
            With destList

                ' Work is done only when intStartIndex is at or below the last index of destList.
                ' Otherwise nothing is touched and 0 is returned.
                If intStartIndex <= (.Count - 1) Then

                    '-------------------------------------------------------------------
                    'Listの項目数分処理を繰り返す
                    '-------------------------------------------------------------------
                    For i = intStartIndex To (.Count - 1)

                        ' A slot is a target only when its V5.11s edit flag is Modified or
                        ' Deleted; any other flag leaves it untouched.
                        Select Case .Item(i).EditFlag

                            Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Example: with five destination items, intStartIndex 1, and flags
                                ' at indexes 1 to 4 of Modified, another value, Deleted and
                                ' Deleted, intIndex ends as {1, 3, 4} and intCount as 3. Index 0
                                ' is never scanned.
                                ReDim Preserve intIndex(intCount)
                                intIndex(intCount) = CInt(i)
                                intCount += 1

                        End Select

                    Next i

                    '-------------------------------------------------------------------
                    'リストの移し変え  
                    '-------------------------------------------------------------------
                    If intCount > 0 Then

                        ' Pairing is by order: the n-th qualifying source entry is written into
                        ' the n-th collected slot. Qualifying means INSERT, UPDATE or DELETE with
                        ' an enabled send mode. Once every collected slot is filled, the remaining
                        ' qualifying entries are not written.
                        For Each objSource As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList

                            '***********************************************************************
                            '編集フラグ判定
                            '***********************************************************************
                            Select Case objSource.EditFlag

                                ' Source selection uses the V3.1 flags and, unlike the destination
                                ' scan, also accepts Appended entries. An entry with any other
                                ' flag is passed over without using a slot.
                                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' A NotRegistered send mode also skips the entry without using
                                    ' up a slot.
                                    If CAbbr.IsEnableSendMode(objSource) = True Then

                                        '-----------------------------------------------------------------
                                        'アイテムを移し変える
                                        '-----------------------------------------------------------------
                                        If iCount >= intCount Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source value, so
                                        ' the slot's own number is saved here and restored after
                                        ' the copy. Every other field, EditFlag included, takes
                                        ' the source's converted values.
                                        Dim strAbbrNo As String = .Item(intIndex(iCount)).AbbrNo
                                        ' The slot is not Nothing, so ConvertItem fills that
                                        ' existing object rather than allocating a new one.
                                        ConvertItem(objSource, .Item(intIndex(iCount)))
                                        .Item(intIndex(iCount)).AbbrNo = strAbbrNo

                                        iCount += 1

                                    End If

                            End Select

                        Next objSource

                    End If

                End If


            End With

            ' Continuing the example, three qualifying sources fill slots 1, 3 and 4 and 3 is
            ' returned. A fourth would hit the iCount limit and end the loop, while only two would
            ' leave slot 4 as it was and return 2.
            Return iCount

        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     送信モードが対応している場合、Trueを返します。
        ''' </summary>
        ''' <param name="source">[IN]変換元情報</param>
        ''' <returns>対応の場合Trueを返します。</returns>
        ''' <remarks></remarks>
        ''' -------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Boolean

            Dim blnRet As Boolean = False

            ' Only NotRegistered yields False. EMAIL, FTP, SMB, BOX and FAX, and every value not
            ' listed, yield True.
            Select Case source.WhatIsMySendMode

                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    blnRet = False

                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.EMAIL, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.FTP, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.SMB, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.BOX, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.FAX

                    blnRet = True

                Case Else

                    ' Unlisted send modes are accepted, so any further mode in the source enum is
                    ' passed on to conversion rather than dropped.
                    blnRet = True

            End Select

            Return blnRet

        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     短縮情報を変換します。
        ''' </summary>
        ''' <param name="source">[IN]変換元情報</param>
        ''' <param name="dest">[OUT]変換後情報</param>
        ''' <returns>短縮情報(変換後)</returns>
        ''' <remarks></remarks>
        ''' -------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

            '***********************************************************************
            'クラスインスタンスの生成
            '***********************************************************************
            If dest Is Nothing = True Then

                ' Only a Nothing dest is replaced. An existing object is updated in place, and
                ' because dest is ByRef, a new instance also reaches the caller's variable.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

            End If

            With dest

                '***********************************************************************
                '名称Noリストの作成
                '***********************************************************************
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always a new object, discarding any the destination had.
                ' UseReferLicence is fixed to the literal Level and ReferGroupNo to 0, and only
                ' the permitted level comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The remaining nested objects of dest are written in place and not created here,
                ' so they must already be present on dest when it arrives or is constructed.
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
                            ' FTP and SMB passwords are copied as they are, with no transformation
                            ' in this method.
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

                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, separate from the
                        ' entry's top-level AbbrNo that MoveCollection restores.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' S/MIME settings are copied field by field into the existing
                        ' SmimeSetting, while SmimeData is assigned directly.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' The fax section is copied member by member into existing sub-objects in the same
                ' way as the send section.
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
                        ' V34 on forces ECM on. When IsV34ModemOFF is False and the copied
                        ' IsEcmOFF is True, IsEcmOFF is reset to False, so source ECM off with V34
                        ' on gives ECM on. With V34 off, the source ECM value is kept.
                        If .IsV34ModemOFF = False AndAlso _
                           .IsEcmOFF = True Then
                            .IsEcmOFF = False
                        End If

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

                                ' Timer hour and minute are copied unchanged, with no range check
                                ' applied here.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                            End With

                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    With .IfaxMode

                        With .Capability

                            ' Capability and resolution flags go through CCommon.ChengeBoolean
                            ' before landing in the Is-prefixed V5.11s properties. The paper width
                            ' and compression flags below are copied without conversion.
                            .IsIfaxCapability = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability

                                .IsResol200_100 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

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

                ' CCommon.GetEditFlag maps the edit flag from the V3.1 enum to the V5.11s one. In
                ' MoveCollection this replaces the slot's Modified or Deleted flag with the
                ' source's mapped flag.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The object dest refers to after the allocation check is the one returned, so callers
            ' may use either.
            Return dest

        End Function

#End Region

    End Class

End Namespace
