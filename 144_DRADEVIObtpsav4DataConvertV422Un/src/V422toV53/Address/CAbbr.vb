' Converts V422 address-book abbreviation entries (CAbbr) into V53 objects, either field by field
' or through reflection. CreateCollection drops entries whose send mode IsEnableSendMode rejects
' and passes each remaining one through ConvertItem with a fresh destination. MoveCollection does
' not build a new list: it overwrites existing destination entries flagged Appended or Deleted,
' scanning from intStartIndex, and keeps each overwritten entry's own AbbrNo. The Convert
' overloads copy every entry without the send-mode filter, starting from SetDefault(True) and
' CTransferByReflection.Transfer. Both paths map the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Common

Namespace V422toV53.Address
    ''' <summary>
    ''' CAbbrオブジェクトをコンバートするクラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollectionを生成
        ''' </summary>
        ''' <returns>コンバート後のオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            ' A new collection is always returned, so an empty sourceList gives an empty
            ' collection rather than Nothing.
            Dim destList As New DataObjectV53.Device.Address.CAbbrCollection

            ' Output keeps source order minus filtered entries. For example, three sources where
            ' the middle one is not sendable give a two-item list holding the first and third.
            For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
                '送信制限では出力しない型を除外対象とする
                If Not IsEnableSendMode(source) Then
                    Continue For
                End If
                ' Passing Nothing makes ConvertItem allocate a new V53 CAbbr, which it returns and
                ' which is added here.
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' コレクションの移行を行う
        ''' </summary>
        ''' <param name="sourceList">移行元コレクション</param>
        ''' <param name="destList">移行先コレクション</param>
        ''' <param name="intStartIndex">移行時に検索の開始するindex</param>
        ''' <returns>検出数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' intIndex counts the slots actually written and is the return value. IntCount counts
            ' the candidate slots collected in the scan below.
            Dim intIndex = 0
            Dim IntCount = 0
            ' The array stays Nothing until the first candidate is found, and it grows by one
            ' element per candidate.
            Dim arySearchIndex() As Integer = Nothing

            '検索し一覧を作成
            If intStartIndex < destList.Count Then
                ' Reached only when intStartIndex < destList.Count, so at least one position
                ' remains. For example, with Count 5, start 4 scans position 4, while start
                ' 5 scans nothing and the function returns 0.
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Appended or Deleted become candidate slots.
                    ' Entries with any other flag are never touched.
                    Select Case destList(i).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve with upper bound IntCount makes the array IntCount+1
                            ' long and keeps earlier entries. For example, if positions 3 and 5
                            ' qualify, the array ends as {3, 5} and IntCount is 2.
                            ReDim Preserve arySearchIndex(IntCount)
                            arySearchIndex(IntCount) = i
                            IntCount += 1
                    End Select
                Next
            End If

            ' With no candidate slots the source list is not read at all, and the function returns
            ' 0.
            If IntCount > 0 Then
                ' 比較を行う
                For Each sourceItem As DataObjectV422.Device.Address.CAbbr In sourceList
                    ' Source items with any edit flag other than the listed ones are skipped and
                    ' do not use up a slot.
                    Select Case sourceItem.EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' This is the same filter CreateCollection uses, so an item that
                            ' CreateCollection would drop also does not use up a slot here.
                            If IsEnableSendMode(sourceItem) Then
                                Dim sourceAddress As DataObjectV422.Device.Address.CAbbr _
                                                                 = CType(sourceItem, DataObjectV422.Device.Address.CAbbr)

                                ' Qualifying source items fill the collected slots in order: the
                                ' first goes into arySearchIndex(0), the next into
                                ' arySearchIndex(1), and so on. The slot object is updated in
                                ' place, and its EditFlag becomes the one mapped from the source.
                                ' Items beyond the collected slots are not written.
                                If intIndex >= IntCount Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source's value, so the
                                ' slot's own number is saved first and restored afterwards. For
                                ' example, if the slot holds "7" and the source holds "2", the
                                ' slot still ends with "7".
                                Dim strAbbrNo As String = destList(arySearchIndex(intIndex)).AbbrNo
                                ' The slot is an existing object, so ConvertItem fills it in place
                                ' instead of allocating. Fields that ConvertItem does not assign
                                ' keep the slot's earlier values.
                                ConvertItem(sourceAddress, destList(arySearchIndex(intIndex)))
                                destList(arySearchIndex(intIndex)).AbbrNo = strAbbrNo

                                intIndex += 1
                            End If

                    End Select
                Next

            End If
            ' The result is the smaller of the candidate-slot count and the number of qualifying
            ' source items. For example, 3 slots and 5 qualifying sources return 3.
            Return intIndex

        End Function

        ''' <summary>送信制限に関するCAbbrの検出</summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV422.Device.Address.CAbbr) As Boolean
            ' The decision rests only on the send mode the source item reports about itself.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.none, _
                     DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                ' Every send mode not listed above, including values added later to the enum,
                ' counts as sendable.
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' 個々のアイテムのコピー
        ''' </summary>
        ''' <param name="source">移行元オブジェクト</param>
        ''' <param name="dest">移行先オブジェクト</param>
        ''' <returns>移行先オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            ' Callers pass Nothing to get a new object. When an existing object is passed instead,
            ' it is modified and returned.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'ExceptionLevel(新規で追加)
                '作成者が"0"固定を指示
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
                ' These members are set to fixed values rather than copied. Only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' No sub-object is created from here down, so dest must already hold
                ' SendConfiguration and every nested object used below. A missing one would raise
                ' a NullReferenceException.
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

                        ' This AbbrNo inside AddressInfo is separate from the top-level AbbrNo.
                        ' MoveCollection restores only the top-level one, so this one always takes
                        ' the source's value.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting is reached through the AddressInfo With block, so these
                        ' lines write to the object dest already holds rather than a new one.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData


                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FAX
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
                                ' The V422 resolution flags are strings and the V53 ones are
                                ' Booleans, so each flag goes through ChengeBoolean rather than
                                ' being assigned directly.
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

                ' The two versions use distinct EditFlag enums, so the value is mapped through
                ' CCommon rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' An empty string gives False. Because VB string comparison treats Nothing as "", Nothing
        ''' gives False too. Any other text goes to CBool: "True"/"False" in any case or numeric
        ''' text work ("0" gives False, "1" gives True), and anything else throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' CAbbrCollectionのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this keeps every source item, including those whose send
            ' mode IsEnableSendMode would reject.
            Dim destList As New DataObjectV53.Device.Address.CAbbrCollection

            For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' CAbbrのコンバート
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so any destination member that the
            ' transfer does not write keeps its default value.
            Dim dest = New DataObjectV53.Device.Address.CAbbr
            dest.SetDefault(True)

            ' CObj only widens the reference to Object. Transfer therefore works on the same dest
            ' instance that is returned below.
            CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is set after the transfer, so the mapped value replaces whatever the
            ' transfer left in that member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
