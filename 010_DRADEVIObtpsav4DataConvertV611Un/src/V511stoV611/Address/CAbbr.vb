' Converts Abbr entries from the V511s device data model into the V611 one, either into a fresh
' collection or by overwriting slots of an existing collection. CreateCollection and
' MoveCollection both filter items through IsEnableSendMode and copy each one field by field with
' ConvertItem. ConvertItem also rewrites the refer-licence settings and reconciles two fax flags.
' MoveCollection reuses only destination entries already flagged Modified or Appended, fills them
' in order with eligible source items, and reports how many it filled. The two Convert overloads
' take a separate path: they start from defaults, copy by reflection, and apply no send-mode
' filter.
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports [Object] = DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace V511stoV611.Address

    ''' <summary>
    ''' Abbrオブジェクトのデータ変換を行います。
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Abbrオブジェクトコレクションのデータ変換を行います。
        ''' </summary>
        ''' <param name="sourceList">Abbrオブジェクトコレクション</param>
        ''' <returns>Abbrオブジェクトコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As Device.Address.CAbbrCollection) As [Object].Address.CAbbrCollection

            ' Starts empty, so an empty sourceList, or one whose items are all filtered out,
            ' yields an empty collection rather than Nothing.
            Dim dest As New [Object].Address.CAbbrCollection

            For Each item As Device.Address.CAbbr In sourceList

                ' Items whose send mode is Ifax, Smb or Webdav are dropped here. Every other item
                ' is converted into a new destination object, because Nothing is passed as dest.
                If True = IsEnableSendMode(item) Then
                    dest.Add(ConvertItem(item, Nothing))
                End If

            Next

            CreateCollection = dest

        End Function

        ''' <summary>
        ''' Abbrオブジェクトコレクションのデータ変換を行います。
        ''' </summary>
        ''' <param name="sourceList">Abbrオブジェクトコレクション</param>
        ''' <returns>Abbrオブジェクトコレクション</returns>
        Public Shared Function MoveCollection(ByVal sourceList As Device.Address.CAbbrCollection _
                                              , ByRef destList As [Object].Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            ' i walks the destination, j counts the reusable destination slots found, and k counts
            ' the source items actually written into them; k becomes the return value.
            Dim i, j As Integer
            Dim work() As Integer = Nothing

            j = 0
            Dim k As Integer = 0

            With destList

                ' The conversion runs only when intStartIndex is at most Count - 1. Otherwise
                ' nothing is changed and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    For i = intStartIndex To .Count - 1

                        ' Only entries flagged Modified or Appended are kept as targets;
                        ' Registered, Deleted or any other flag skips the entry through Continue
                        ' For.
                        Select Case .Item(i).EditFlag
                            Case [Object].Common.CEnumDefine.EEditFlag.Modified, _
                                 [Object].Common.CEnumDefine.EEditFlag.Appended
                                '操作なし
                            Case Else
                                Continue For
                        End Select

                        ' work grows by one element for each kept index, so after the loop work(0)
                        ' to work(j - 1) hold the target indexes in ascending order. Example: with
                        ' Count 5, intStartIndex 2 and flags Modified, Registered, Appended at
                        ' indexes 2, 3, 4, the result is work = {2, 4} and j = 2.
                        ReDim Preserve work(j)

                        work(j) = i
                        j = j + 1
                    Next

                    ' With no reusable slots, the source list is not read at all and 0 is
                    ' returned.
                    If j > 0 Then
                        ' Second pass: source items are matched to slots in enumeration order, so
                        ' the k-th eligible item goes to index work(k).
                        For Each sourceItem As Device.Address.CAbbr In sourceList

                            Select Case sourceItem.EditFlag
                                ' Deleted source items never take a slot, and neither do items
                                ' with any flag other than the three listed below.
                                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '操作なし

                                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Eligible source items beyond the number of gathered slots
                                    ' are not moved.
                                    If True = IsEnableSendMode(sourceItem) AndAlso k < j Then
                                        ' dest is not Nothing here, so ConvertItem writes into the
                                        ' existing destination object in place and its return
                                        ' value is not needed. The slot's EditFlag is replaced by
                                        ' the flag derived from the source item. Continuing the
                                        ' example, three eligible source items would fill indexes
                                        ' 2 and 4, the third would be left out, and 2 would be
                                        ' returned.
                                        ConvertItem(sourceItem, .Item(work(k)))
                                        k = k + 1
                                    End If

                                Case Else
                                    '操作なし
                            End Select

                        Next
                    End If
                End If
            End With

            ' The result is the number of destination slots overwritten. It is at most j, and it
            ' is smaller when fewer eligible source items exist.
            MoveCollection = k

        End Function

        ''' <summary>
        ''' データ変換が可能かをチェックする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        Private Shared Function IsEnableSendMode(ByVal source As Device.Address.CAbbr) As Boolean

            ' Any send mode other than these three, including values not named here, counts as
            ' convertible.
            Select Case source.WhatIsMySendMode
                Case Device.Common.CEnumDefine.SendModeType.Ifax, _
                     Device.Common.CEnumDefine.SendModeType.Smb, _
                     Device.Common.CEnumDefine.SendModeType.Webdav
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Abbrオブジェクトのデータ変換を行います。
        ''' </summary>
        ''' <param name="source">Abbrオブジェクト(コンバート元)</param>
        ''' <param name="dest">Abbrオブジェクト(コンバート先)</param>
        ''' <returns>Abbrオブジェクト(コンバート先)</returns>
        Public Shared Function ConvertItem(ByVal source As Device.Address.CAbbr, ByRef dest As [Object].Address.CAbbr) As [Object].Address.CAbbr

            ' Passing Nothing creates the destination, while passing an object overwrites its
            ' fields in place, which MoveCollection relies on. Because dest is ByRef, the caller's
            ' variable also receives the new object.
            If dest Is Nothing Then
                dest = New [Object].Address.CAbbr
            End If

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than written into, so none of
                ' the destination's earlier refer-licence values survive; only ReferPossibleLevel
                ' comes from the source.
                .ReferLicence = New [Object].Address.Parameter.CReferLicence()
                With .ReferLicence
                    '登録したAbbrNoのグループのレベルで固定で設定する
                    .UseReferLicence = "Level"
                    .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                    .ReferGroupNo = "0"
                End With

                ' SendConfiguration, FaxConfiguration and their nested parts are not created here,
                ' so they must already exist on dest or the member accesses below fail with a
                ' NullReferenceException. Each source path that is read must likewise be non-null.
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
                        ' Settings for every send mode are copied whichever SendMode is chosen, so
                        ' the unused mode blocks carry over too.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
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

                'Fax用内部項目
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'CheckBox表示データの変換
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' The two off flags are not kept together. When ECM off and V34 modem off
                        ' both arrive True, V34 modem off is cleared, leaving IsEcmOFF True and
                        ' IsV34ModemOFF False. This check reads the values just assigned, so it
                        ' must stay after both assignments.
                        If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            .IsV34ModemOFF = False
                        End If

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'CheckBox表示データの変換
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

                                ' The source holds these resolution flags as strings;
                                ' ChengeBoolean maps an empty string to False and converts
                                ' anything else.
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

                ' Set last, so the edit state is the value mapped from the source flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ConvertItem = dest

        End Function

        ''' <summary>
        ''' Boolean値の設定
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also compares equal to "", so a missing value
            ' becomes False as well.
            If strParam = "" Then
                Return False
            Else
                ' Text such as "True" or "False" in any case, or a numeric string, converts. Any
                ' other text raises an InvalidCastException, which is not caught here.
                Return CType(strParam, Boolean)
            End If

        End Function


        ''' <summary>
        ''' データ変換を行います。
        ''' </summary>
        ''' <param name="sourceList">データソース</param>
        ''' <returns>データ変換後ソース</returns>
        Public Shared Function Convert(ByVal sourceList As Device.Address.CAbbrCollection) As [Object].Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied, so every source item is
            ' converted, including Ifax, Smb and Webdav ones.
            Dim destList As New [Object].Address.CAbbrCollection()

            For Each source As Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' データ変換を行います。
        ''' </summary>
        ''' <param name="source">データソース</param>
        ''' <returns>データ変換後ソース</returns>
        Public Shared Function Convert(ByVal source As Device.Address.CAbbr) As [Object].Address.CAbbr

            Dim dest As New [Object].Address.CAbbr()
            ' Defaults are applied first, so whatever Transfer copies afterwards overrides them
            ' rather than the reverse.
            dest.SetDefault(True)

            Call CTransferByReflection.Transfer(source, dest)
            ' Assigned after Transfer, so the mapped flag replaces any EditFlag value the
            ' reflection copy may have set.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
