' Converts address-book entries from the V34 data objects into V5211 ones. CreateCollection builds
' a new V5211 collection from a V34 one. MoveCollection instead writes changed V34 entries over
' slots that already exist in a V5211 collection. Both methods first test each source entry with
' IsEnableSendMode, so neither carries over entries whose send mode is not registered, SIP fax or
' IP-address fax. Both then pass each accepted entry to ConvertItem, which copies every mapped
' field into a new or given V5211 entry.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V34tov5211.Common

Namespace V34tov5211.Address
    ''' <summary>
    ''' [9072]アドレス帳のデータコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "コレクションの生成"
        ''' <summary>
        ''' コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">コピー元のAbbrCollection</param>
        ''' <returns>コピー先のAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
            ' A new collection is always returned, so a source with no entries, or with none that
            ' pass IsEnableSendMode, yields an empty collection rather than Nothing.
            Dim abbr As New DataObjectV5211.Device.Address.CAbbrCollection

            ' Source order is kept among the accepted entries; e.g. entries A, B, C where only B
            ' has send mode SipFax give a collection holding converted A followed by converted C.
            For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing as dest makes ConvertItem create a fresh V5211 entry for
                    ' each accepted source entry.
                    abbr.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return abbr
        End Function

        ''' <summary>
        ''' 変更点のコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' MoveCollection works in two passes. First it records, from intStartIndex onwards,
            ' the positions of destList entries flagged Modified or Appended. Then it walks
            ' sourceList from its start and writes each eligible source entry into the next
            ' recorded position, returning how many positions were filled.
            Dim i As Integer
            Dim intassistIndex() As Integer = Nothing '前倒しコピーの場合の移動先インデックス
            Dim intassistCount As Integer = 0 '前倒し回数

            ' Counts the slots filled so far; it is also the index of the next unused position in
            ' intassistIndex, so it never exceeds intassistCount.
            Dim intCopyCount As Integer = 0

            With destList
                ' Nothing is done, and 0 is returned, unless intStartIndex is at or below the last
                ' index of destList.
                If intStartIndex <= .Count - 1 Then
                    ' Entries before intStartIndex are never touched, and entries with any other
                    ' EditFlag are left exactly as they are.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one element per match, so after the loop it
                                ' holds intassistCount ascending indexes; e.g. with start 2 and
                                ' only entries 2 and 4 flagged, it holds {2, 4}.
                                ReDim Preserve intassistIndex(intassistCount)
                                intassistIndex(intassistCount) = i
                                intassistCount = intassistCount + 1
                        End Select
                    Next

                    ' When no destination slot qualified, sourceList is not read at all and 0 is
                    ' returned.
                    If intassistCount > 0 Then
                        ' sourceList is scanned from its first entry whatever intStartIndex is,
                        ' and the loop runs to the end even after every slot is filled.
                        For Each src As DataObjectV34.Device.Address.CAbbr In sourceList
                            Select Case src.EditFlag
                                ' Source entries flagged Registered also qualify here, although
                                ' Registered destination entries were not taken as slots.
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Worked example with slots {2, 4} and source entries
                                    ' Registered A, Appended B with SIP fax, Modified C, Appended
                                    ' D: A goes to slot 2, B fails IsEnableSendMode, C goes to
                                    ' slot 4, D is skipped because both slots are used, and 2 is
                                    ' returned.
                                    If IsEnableSendMode(src) AndAlso intCopyCount < intassistCount Then
                                        ' The slot's existing object is passed as dest, so
                                        ' ConvertItem overwrites its fields in place, EditFlag
                                        ' included, instead of creating a new entry.
                                        ConvertItem(src, .Item(intassistIndex(intCopyCount)))
                                        intCopyCount = intCopyCount + 1
                                    End If
                            End Select

                        Next
                    End If
                End If
            End With
            ' The result is at most the number of qualifying destination slots, and less when
            ' sourceList has fewer eligible entries than that.
            Return intCopyCount
        End Function
#End Region

#Region "送信設定が有効であるかを判定する"
        ''' <summary>
        ''' 送信設定が有効であるかを判定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(source As DataObjectV34.Device.Address.CAbbr) As Boolean
            'MFP1側の送信設定を取得する
            Select Case source.WhatIsMySendMode()
                ' Only these three send-mode values make an entry ineligible; any value that
                ' WhatIsMySendMode returns outside this list counts as enabled.
                Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.SendModeType.SipFax, DataObjectV34.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function
#End Region

#Region "シングルアイテムの生成"
        ''' <summary>
        ''' シングルアイテムの生成
        ''' </summary>
        ''' <param name="source">コピー元のCAbbrItem</param>
        ''' <param name="dest">コピー先のCAbbrItem</param>
        ''' <returns>コピー先のCAbbrItem</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
            ' Because dest is ByRef, a caller that passes a Nothing variable receives the new
            ' entry both in that variable and as the return value; a non-Nothing dest is reused,
            ' and only the fields assigned below change.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.Address.CAbbr

            ' Every nested object is dereferenced without a Nothing check, so all sub-objects of
            ' both source and dest down to the innermost With blocks must already exist, or a
            ' NullReferenceException is raised part way through the copy.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    'SendConfiguration-NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ''SendConfiguration-NotificationMode-EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'SendConfiguration-EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'SendConfiguration-AddressInfo
                    With .AddressInfo
                        ' The selected send mode is copied alongside every per-mode block below,
                        ' so the settings of modes other than the selected one are carried over as
                        ' well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'SendConfiguration-AddressInfo-EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'SendConfiguration-AddressInfo-FtpServerMode
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo 'DCR_S2 ADD
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy 'DCR_S2 ADD
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        'SendConfiguration-AddressInfo-SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'SendConfiguration-AddressInfo-BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'SendConfiguration-AddressInfo-FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'SendConfiguration-AddressInfo-IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SendConfiguration-AddressInfo-SipFaxMode
                        With .SipFaxMode
                            ' SIP fax and IP-address fax details are still copied, although
                            ' IsEnableSendMode keeps entries with those send modes out of both
                            ' collection methods; so these fields reach the output only through
                            ' direct calls to ConvertItem or from entries whose selected mode is
                            ' another one.
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'SendConfiguration-AddressInfo-IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'SendConfiguration-AddressInfo-WebDavMode
                        With .WebDavMode 'DCR EL 20081026 ADD
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' These AbbrNo and GroupAbbrNo values belong to AddressInfo and are copied
                        ' separately from the entry's own AbbrNo assigned at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    End With
                End With

                'FaxConfiguration
                With .FaxConfiguration

                    'FaxConfiguration-NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxConfiguration-Common
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'FaxConfiguration-Common-CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'FaxConfiguration-Common-InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'FaxConfiguration-FaxSend
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'FaxConfiguration-FaxSend-Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            'FaxConfiguration-FaxSend-Timer-TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'FaxConfiguration-IfaxMode
                    With .IfaxMode
                        'FaxConfiguration-IfaxMode-Capability
                        With .Capability
                            ' Unlike the fields around them, the Ifax capability and resolution
                            ' values are passed through CCommon.ChengeBoolean rather than assigned
                            ' directly, and they land in V5211 properties whose names carry an Is
                            ' prefix.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            'FaxConfiguration-IfaxMode-Capability-ResolutionCapability
                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'FaxConfiguration-IfaxMode-Capability-PaperCapability
                            With .PaperCapability
                                ' The paper-width and compression flags are assigned directly,
                                ' because their V34 properties already use the same Is names as
                                ' the V5211 side.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'FaxConfiguration-IfaxMode-Capability-Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                'EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            ' The EditFlag, mapped through CCommon.GetEditFlag as the last step, is set before
            ' returning. The returned object is the same instance as dest, so MoveCollection can
            ' ignore the return value while CreateCollection adds it to the new collection.
            Return dest
        End Function
#End Region

    End Class

End Namespace
