' Converts address-book abbreviation entries from the V612 data objects into the V512s data
' objects, either into a new collection or by overwriting chosen slots of an existing one.
' CreateCollection and MoveCollection both drop entries whose send mode IsEnableSendMode rejects,
' then pass each remaining entry to ConvertItem. ConvertItem copies the fields one by one and
' fixes a few values that are not taken from the source. The Convert overloads take another route:
' they convert every entry without filtering, starting from SetDefault(True) and copying through
' CTransferByReflection.Transfer. Every path ends by mapping EditFlag through CCommon.GetEditFlag.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V612toV512s.Address
    ''' <summary>
    ''' Abbr変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 指定コレクション中の各要素を変換し、新しいコレクションを作成します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
            ' The result holds only converted entries, so its positions stop matching sourceList
            ' once any entry is skipped. For example, three sources where the second has SendMode
            ' None give a two-item result.
            Dim retVal As New DataObjectV512s.Device.Address.CAbbrCollection
            ''SendModeのないデータは変換対象外とする
            For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Nothing is passed as dest, so ConvertItem builds a new target object, and
                    ' the returned reference is what gets added.
                    retVal.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return retVal

        End Function
        ''' <summary>
        ''' 指定コレクション中の各要素を変換し、既存のコレクションに追加します
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">変換先コレクションの変換開始位置(編集ソースの次の位置)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DataObjectV512s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ''SendModeのないデータは変換対象外とする
            Dim i As Integer
            ' lngCount is both the number of reusable slots found and the next free index into
            ' padding. intConvertCount counts the sources written and never goes above lngCount.
            Dim lngCount As Integer
            Dim padding() As Integer = Nothing
            lngCount = 0
            Dim intConvertCount As Integer = 0

            '''' padding リストを作成する
            If intStartIndex <= (destList.Count - 1) Then
                For i = intStartIndex To destList.Count - 1
                    ' Only slots whose target EditFlag is Appended or Modified are collected as
                    ' reusable, and slots with any other flag keep their contents. Example: with
                    ' five items, intStartIndex 2 and flags Appended, Registered, Modified at
                    ' indexes 2 to 4, padding becomes {2, 4} and lngCount becomes 2.
                    Select Case destList.Item(i).EditFlag
                        ''---- 新規、変更
                        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The array grows by one element for each matching slot, and Preserve
                        ' keeps the indexes already recorded.
                        ReDim Preserve padding(lngCount)
                        padding(lngCount) = i
                        lngCount += 1
                        Continue For
                    End Select
                Next

                ''' 変換＆セット
                If lngCount > 0 Then
                    ' Sources fill slots in their own order: the first eligible source goes to
                    ' padding(0), the next to padding(1), and so on. With more eligible sources
                    ' than slots, the extra ones are not written. With fewer, the remaining slots
                    ' keep their old contents.
                    For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
                        ''利用する
                        Select Case source.EditFlag
                            ' A source is used only when its own EditFlag is Registered or
                            ' Modified. Sources with any other flag are passed over without using
                            ' up a slot.
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The send-mode test and the slot limit are checked together, so a
                                ' rejected source leaves its slot for the next eligible one.
                                ' Continuing the example, intConvertCount reaches 2 after the
                                ' second eligible source, and every later source fails this test.
                                If IsEnableSendMode(source) AndAlso intConvertCount < lngCount Then
                                    ''Abbrデータ変換
                                    ConvertItem(source, destList.Item(padding(intConvertCount)))

                                    ''変換されたデータ数
                                    intConvertCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' Returns the number of destination slots overwritten, which lies between 0 and the
            ' number of reusable slots found.
            Return intConvertCount
        End Function

        ''' <summary>
        ''' v5.12 12個のSendModeが未実装のため、versionup対象外
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
            ' An entry is rejected when WhatIsMySendMode reports NotRegistered or None. Every
            ' other send mode counts as convertible.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV612.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        '''' <summary>
        '''' Abbr情報変換
        '''' </summary>
        '''' <param name="source">変換元</param>
        '''' <param name="dest">変換先</param>
        '''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV512s.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the new object as well as the return value. A non-Nothing dest is updated
            ' in place and keeps any member this method does not set.
            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.Address.CAbbr
            End If
            With dest
                ''AbbrNo
                .AbbrNo = source.AbbrNo
                ''Name
                .Name = source.Name
                ''SearctKey
                .SearchKey = source.SearchKey
                ''IsWellUse
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object instead of being copied.
                ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0", and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New DataObjectV512s.Device.Address.Parameter.CReferLicence
                ''ReferLicenceUseReferLicence
                .ReferLicence.UseReferLicence = "Level"
                ''ReferPossibleLevel
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ''SendConfiguration
                With .SendConfiguration
                    ' SendConfiguration, its nested modes and FaxConfiguration are written into
                    ' sub-objects that dest already holds, so those members must exist on dest.
                    ' Values are copied as they are, with no range or format checks.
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
                    ''AddressInfo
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' The AbbrNo and GroupAbbrNo inside AddressInfo come from the source's
                        ' AddressInfo. They are separate from the entry's own AbbrNo set at the
                        ' top.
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
                        ' After the V.34 flag is copied, ECM is forced on whenever V.34 is on. For
                        ' example, source IsV34ModemOFF False with IsEcmOFF True gives IsEcmOFF
                        ' False in dest. When V.34 is off, the copied ECM value stays.
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '' 現バージョンではユーザー操作が無いためここで連動処理を行う
                        If Not .IsV34ModemOFF AndAlso .IsEcmOFF Then .IsEcmOFF = False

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
                                ' The source keeps each resolution flag as text and the target
                                ' keeps it as a Boolean. ChengeBoolean turns an empty value into
                                ' False and parses anything else.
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
                ' EditFlag is set last and goes through GetEditFlag rather than being copied,
                ' because source and target use separate EEditFlag enumerations.
                .EditFlag = DataConvertV612.UnityToUnity.V612toV512s.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Maps the text of a resolution flag to a Boolean. An empty string and Nothing both give
        ''' False, since VB compares Nothing as equal to the empty string.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text, where nonzero
            ' is True. Any other text raises InvalidCastException, which passes up to the caller
            ' of ConvertItem.
            Return CBool(strParam)
        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this converts every entry whatever its send mode, giving one
        ''' result per source in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
            Dim retVal As New DataObjectV512s.Device.Address.CAbbrCollection
            For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
                retVal.Add(Convert(source))
            Next

            Return retVal

        End Function
        ''' <summary>
        ''' 以下のオブジェクトにのみ対応
        ''' Device.Address.CAbbrCollection
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr
            ' A new object is always created here, so unlike ConvertItem this overload never
            ' writes into an existing target.
            Dim dest As New DataObjectV512s.Device.Address.CAbbr
            ' Defaults are applied first so that members Transfer does not write keep the values
            ' SetDefault gave them.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            ' This runs after Transfer so that the mapped flag replaces whatever Transfer put into
            ' EditFlag.
            dest.EditFlag = DataConvertV612.UnityToUnity.V612toV512s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
