' Converts v3.1 CAbbr address entries into v5.0 ones, either by building a fresh v5.0 collection
' or by overwriting existing v5.0 entries in place. Both paths skip entries whose send mode is
' None, as decided by IsEnableSendMode, and both copy fields through ConvertItem, which maps the
' nested send, fax and Internet fax settings field by field. CreateCollection adds one new item
' per sendable source entry. MoveCollection first finds the v5.0 slots marked Appended or Modified
' and then fills them in order from qualifying source entries. ConvertItem also sets fixed
' reference-licence values and maps the edit flag.
Imports v3O30Dev = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v3O31Dev = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports v4O50Dev = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports v4O50Com = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV50.Common

Namespace V31toV50.Address
    Public Class CAbbr

        ''' <summary>
        ''' 短縮情報コレクションのオブジェクト生成
        ''' </summary>
        ''' <param name="sourceList">短縮情報コレクション</param>
        ''' <returns>弊インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3O31Dev.Address.CAbbrCollection) As v4O50Dev.Address.CAbbrCollection

            ' Every call returns a new collection, and an empty sourceList yields an empty one.
            ' Source entries are filtered here only by send mode, never by EditFlag.
            Dim dest As New v4O50Dev.Address.CAbbrCollection()
            For Each source As v3O31Dev.Address.CAbbr In sourceList
                '/* 送信モード条件
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new v5.0 item, so each added
                    ' element is a fresh object rather than a reused one.
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return dest
        End Function

        ''' <summary>
        ''' an_argument指定数分コレクション情報を移動する。
        ''' </summary>
        ''' <param name="sourceList">短縮情報コレクション</param>
        ''' <param name="destList">短縮情報コレクション</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>情報を移動した数を返す</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v3O31Dev.Address.CAbbrCollection, ByRef destList As v4O50Dev.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' intCounter counts the source entries written into target slots and is the return
            ' value. It also indexes targetIndex to pick the next slot to fill.
            Dim intLoop As Integer = 0
            Dim intCounter As Integer = 0

            ' targetIndex holds the positions in destList that may be overwritten and grows by one
            ' element per match. It stays Nothing when no slot qualifies, a case the targetCount
            ' check guards.
            Dim targetIndex As Integer() = Nothing
            Dim targetCount As Integer = 0
            '/* 追加更新の対象となるデータを取得
            With destList
                ' The scan runs only when intStartIndex is at most Count - 1. With Count 5, a
                ' start of 3 scans indices 3 and 4, while a start of 5 or more scans nothing and 0
                ' is returned.
                If (intStartIndex <= (.Count - 1)) Then
                    For intLoop = intStartIndex To (.Count - 1)
                        ' Only destination entries already flagged Appended or Modified are
                        ' treated as slots to refill; entries with any other flag keep their
                        ' current contents.
                        Select Case .Item(intLoop).EditFlag
                            Case v4O50Dev.Common.CEnumDefine.EEditFlag.Appended, v4O50Dev.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve extends the array to targetCount + 1 elements
                                ' while keeping the earlier indices; for example, with matches at
                                ' 2 and 4 the array becomes {2} and then {2, 4}.
                                ReDim Preserve targetIndex(targetCount)
                                targetIndex(targetCount) = intLoop
                                targetCount = targetCount + 1
                            Case Else
                                '/* 上記以外は何もしない
                        End Select
                    Next
                    '/* 追加更新対象データがある場合、その数分をコピー
                    If (targetCount > 0) Then
                        ' The source walk always starts at its first element, whatever
                        ' intStartIndex is, because intStartIndex only limits which destination
                        ' slots are considered. For example, with a start of 2, suppose
                        ' destination flags at 2 and 4 qualify, giving targetIndex {2, 4}. If
                        ' three source entries qualify, the first goes into slot 2, the second
                        ' into slot 4, the third is skipped, and 2 is returned.
                        For Each temp As v3O31Dev.Address.CAbbr In sourceList
                            Select Case temp.EditFlag
                                ' Registered source entries are accepted here too, although
                                ' Registered is not one of the destination flags that open a slot.
                                Case v3O31Dev.Common.CEnumDefine.EEditFlag.Appended, _
                                    v3O31Dev.Common.CEnumDefine.EEditFlag.Modified, _
                                    v3O31Dev.Common.CEnumDefine.EEditFlag.Registered
                                    If IsEnableSendMode(temp) AndAlso (intCounter < targetCount) Then
                                        ' Qualifying source entries beyond targetCount are not
                                        ' copied, since no target slot is left for them.
                                        ConvertItem(temp, .Item(targetIndex(intCounter)))
                                        intCounter = intCounter + 1
                                    End If
                                Case Else
                                    '/* 上記以外は何もしない
                            End Select
                        Next
                    End If
                End If
            End With

            ' A return of 0 means either that no slot was found or that no source entry qualified.
            ' destList is updated in place and is never reassigned, despite being ByRef.
            Return intCounter
        End Function

        ''' <summary>
        ''' 送信モードを取得
        ''' </summary>
        ''' <param name="source">短縮情報</param>
        ''' <returns>送信可能かどうか</returns>
        Private Shared Function IsEnableSendMode(ByVal source As v3O31Dev.Address.CAbbr) As Boolean
            Dim ret As Boolean

            ' Only a WhatIsMySendMode of None yields False, and every other send mode counts as
            ' sendable, so an entry without a send mode is dropped by both collection methods.
            Select Case source.WhatIsMySendMode
                Case v3O31Dev.Common.CEnumDefine.SendModeType.None, _
                     v3O31Dev.Common.CEnumDefine.SendModeType.None, _
                     v3O31Dev.Common.CEnumDefine.SendModeType.None
                    ' OK 送信モードチェック追加
                    ret = False
                Case Else
                    ret = True
            End Select
            Return ret
        End Function

        ''' <summary>
        ''' 短縮情報の項目をコピー
        ''' </summary>
        ''' <param name="source">短縮情報</param>
        ''' <param name="dest">短縮情報</param>
        ''' <returns>弊インスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As v3O31Dev.Address.CAbbr, ByRef dest As v4O50Dev.Address.CAbbr) As v4O50Dev.Address.CAbbr

            ' When dest is Nothing, a new v5.0 item is created and, because dest is ByRef,
            ' assigned back to the caller's variable; otherwise the existing item's fields are
            ' overwritten in place.
            If dest Is Nothing Then dest = New v4O50Dev.Address.CAbbr()
            With dest
                ' Top-level identity and flag values are copied one to one, while the nested
                ' objects under dest below are written into rather than created, apart from
                ' ReferLicence.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'ADD START V4-1
                '追加機能で追加された短縮情報の内容を記載する。
                .ReferLicence = New v4O50Dev.Address.Parameter.CReferLicence
                ' ReferLicence is replaced by a new object on every call and given the fixed usage
                ' value Level and group number 0, with only the permitted level taken from source,
                ' so any earlier licence settings on an existing dest are discarded.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                'ADD END V4-1

                With .SendConfiguration
                    ' SendConfiguration is not created here, so dest must already carry it and its
                    ' nested mode objects, and each value is copied from the matching source path.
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
                        'ADD START V3-1
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'ADD END V3-1

                        'OK ADD START V4-1
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'OK ADD END V4-1

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' The S/MIME address and certificate fields are copied one by one into
                        ' dest's existing SmimeSetting, while SmimeData is copied as a single
                        ' value.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        'ADD START V3-1
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        'ADD END V3-1
                    End With
                End With

                With .FaxConfiguration
                    ' The fax configuration copies the network fax model, the common line and
                    ' transmission options, and the timer hour and minute values unchanged.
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

                            ' The Internet fax capability and resolution values pass through
                            ' CCommon.ChengeBoolean to produce the v5.0 Boolean Is* properties,
                            ' whereas the paper width and compression flags below are copied
                            ' directly.
                            .IsIfaxCapability = v4O50Com.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability
                                .IsResol200_100 = v4O50Com.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = v4O50Com.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = v4O50Com.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = v4O50Com.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = v4O50Com.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

'MOD Start 2014/07/17
                .EditFlag = v4O50Com.CCommon.GetEditFlag(source.EditFlag)
'MOD End 2014/07/17

            End With

            ' The edit flag is set through CCommon.GetEditFlag just before this, so a dest
            ' refilled by MoveCollection ends up with the source's mapped flag instead of its own,
            ' and the same instance is returned.
            Return dest
        End Function

    End Class
End Namespace
