' Converts V611 address entries (CAbbr) into V72 entries in two ways. CreateCollection and
' MoveCollection first filter entries through IsEnableSendMode, then map fields explicitly with
' ConvertItem. ConvertItem either fills a new object or overwrites an existing destination slot,
' and MoveCollection reuses slots already marked Modified or Appended in the destination list. The
' Convert overloads instead copy every entry by reflection onto a defaulted object, with no
' send-mode filter. Both paths set EditFlag through CCommon.GetEditFlag, and ChengeBoolean turns
' the V611 string resolution flags into Booleans.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address


Namespace V611toV72.Address

    ''' <summary>
    ''' Convert for CAbbr
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' conversion for CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">sourceList</param>
        ''' <returns>CAbbrCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Starts empty, so an empty sourceList gives an empty collection. Entries rejected by
            ' IsEnableSendMode leave no gap, so a destination position need not match its source
            ' position.
            Dim dest As New DataObjectV72.Device.Address.CAbbrCollection

            For Each source As DataObjectV611.Device.Address.CAbbr In sourceList

                '上位クラスからLDCAPからの一括設定を呼ばれた時に
                'アドレス配下のパラメータが不正値になっていた場合にスキップするようにする為
                '1.送信方法(エミュと通常モード)によるチェックを行う
                'ディレクトリサーチは通常モードのみとする
                '2.デフォルト値を設定する
                '3.送信先を設定する
                If (IsEnableSendMode(source) = True) Then
                    ' Passing Nothing makes ConvertItem allocate a new V72 object. Because the
                    ' argument is a literal, the new object reaches the collection only through
                    ' the return value, not through the ByRef parameter.
                    dest.Add(ConvertItem(source, Nothing))
                End If

            Next

            Return dest

        End Function

        ''' <summary>
        ''' CAbbrCollectionへのコピー
        ''' </summary>
        ''' <returns>コピーした数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Indices of destination slots that may be overwritten, collected in ascending order;
            ' it stays Nothing when no slot qualifies.
            Dim aryint As Integer() = Nothing
            ' Number of slots collected so far, which is also the next free position in aryint.
            Dim intCount As Integer = 0
            ' Number of slots already overwritten; this is also the method's result.
            Dim intNumber As Integer = 0

            With destList
                ' When intStartIndex is at or past the end of destList, nothing is scanned,
                ' destList is left as it is and 0 is returned. Example: with 8 entries and
                ' intStartIndex 3, indices 3 through 7 are examined; if only 4 and 7 are Modified
                ' or Appended, aryint becomes {4, 7} and intCount becomes 2.
                If intStartIndex < .Count Then
                    Dim intLoop As Integer
                    '上書きか追加が必要な番号を取得
                    For intLoop = intStartIndex To .Count - 1
                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Grows the array by one element for each match and keeps the
                                ' earlier indices, so after the loop aryint holds exactly intCount
                                ' entries.
                                ReDim Preserve aryint(intCount)
                                aryint(intCount) = intLoop
                                intCount += 1
                        End Select
                    Next
                    ' With no reusable slot, sourceList is not read at all and the method returns
                    ' 0.
                    If intCount > 0 Then
                        '1個以上コピーが必要
                        '一般番号用
                        For Each source As DataObjectV611.Device.Address.CAbbr In sourceList
                            ' Source entries whose flag is not Appended, Registered or Modified
                            ' are skipped and use up no slot.
                            Select Case source.EditFlag
                                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified
                                    '上位クラスからLDCAPからの一括設定を呼ばれた時に
                                    'アドレス配下のパラメータが不正値になっていた場合にスキップするようにする為
                                    '1.送信方法(エミュと通常モード)によるチェックを行う
                                    'ディレクトリサーチは通常モードのみとする
                                    '2.デフォルト値を設定する
                                    '3.送信先を設定する
                                    If (IsEnableSendMode(source) = True) Then
                                        ' Each qualifying source fills the next collected slot in
                                        ' order. In the example, the first goes to index 4 and the
                                        ' second to 7. Once all intCount slots are filled, the
                                        ' remaining qualifying sources are not moved.
                                        ' The slot is not Nothing, so ConvertItem updates that
                                        ' existing object instead of creating one.
                                        If intNumber >= intCount Then Exit For
                                        ' Overwrites the mapped fields of the existing V72 object
                                        ' in place. That includes its EditFlag, which ConvertItem
                                        ' sets from the source entry's flag.
                                        ConvertItem(source, destList(aryint(intNumber)))
                                        intNumber += 1
                                    End If

                            End Select
                        Next

                    End If


                End If
            End With

            ' Returns how many destination slots were overwritten, from 0 up to intCount.
            ' Collected slots left unfilled keep their previous contents.
            Return intNumber

        End Function

        ''' <summary>
        ''' 送信方法による変換対象のチェック
        ''' </summary>
        ''' <param name="source">CAbbr</param>
        ''' <returns>変換対象ならTrue</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV611.Device.Address.CAbbr) As Boolean

            ' Only the NotRegistered send mode rejects an entry; any other value counts as
            ' convertible.
            Select Case source.WhatIsMySendMode
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                    '対象外
                    Return False
            End Select

            Return True

        End Function

        ''' <summary>
        ''' Convert For CAbbr
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.Address.CAbbr, _
                                            ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

            ' Lets one routine serve both callers: CreateCollection passes Nothing to get a new
            ' object, and MoveCollection passes an existing slot to overwrite. Because dest is
            ' ByRef, a caller's variable that held Nothing receives the new instance.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr
            End If

            ' Copies member by member. Every nested object reached below must exist on both source
            ' and dest, because a Nothing one raises NullReferenceException. Unlike Convert, this
            ' routine does not call SetDefault, so members not assigned here keep whatever the
            ' object already held.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name

                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse

                '本体透過制御機能
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' Replaces ReferLicence instead of copying it. UseReferLicence is fixed to Level
                ' and ReferGroupNo to 0, and only ReferPossibleLevel comes from the source, so a
                ' V611 group number is not carried over.
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信先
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

                    End With 'With .AddressInfo

                End With

                'ファクス設定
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

                        End With 'With .Timer
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V611 resolution flags are strings while V72 holds Booleans;
                                ' ChengeBoolean turns an empty string into False and parses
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

                        End With 'With Capability

                    End With 'With .IfaxMode

                End With

                ' Set last from the source flag through GetEditFlag, so an overwritten slot in
                ' MoveCollection takes on the source entry's edit state instead of keeping its
                ' own.
                .EditFlag = DataConvertV72.UnityToUnity.V611toV72.Common.CCommon.GetEditFlag(source.EditFlag)

                Return dest

            End With

        End Function

        '"true"と"True"が比較すると一致しないため、文字列判定に変更
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both give False without
            ' reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool on a string ignores case, so "true" and "TRUE" both give True. Numeric
                ' text is also accepted, with "0" giving False, and any other text raises
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Convert For CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollection</param>
        ''' <returns>CAbbrCollection</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, converts every source entry with no send-mode filter, each
            ' through the reflection-based overload below, so output order and count match
            ' sourceList.
            Dim dest As New DataObjectV72.Device.Address.CAbbrCollection

            For Each source As DataObjectV611.Device.Address.CAbbr In sourceList
                dest.Add(Convert(source))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Convert For CAbbr
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV611.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            Dim dest As New DataObjectV72.Device.Address.CAbbr
            ' Applies defaults first so that the reflection copy overwrites them, and members it
            ' does not transfer keep their defaults. EditFlag is assigned after the copy, so the
            ' mapped flag replaces whatever Transfer wrote there.
            dest.SetDefault(True)

            '全部送る
            CTransferByReflection.Transfer(source, CType(dest, Object))

            '内容物を変換
            dest.EditFlag = DataConvertV72.UnityToUnity.V611toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
