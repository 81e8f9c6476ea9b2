' Converts V50 address book entries into V40 entries in three ways. CreateCollection builds a new
' V40 list from only those V50 entries whose send mode is not None, mapping each field explicitly
' through ConvertItem. MoveCollection writes eligible V50 entries into the Deleted rows of an
' existing V40 list, reusing ConvertItem on those row objects while keeping each row's own AbbrNo.
' Convert maps every entry with no send-mode filter, starting from a defaulted V40 object and
' copying by reflection. Every path ends by translating EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter

Namespace V50toV40.Address
    ''' <summary>
    ''' Holds only Shared functions and no fields, so no state is kept between calls and they can be
    ''' made in any order.
    ''' </summary>
    Public Class CAbbr

#Region "VB.Netから移植した処理"
        ''' <summary>
        ''' NECH2060　ソースリストから宛先リストを作成するファンクション
        ''' </summary>
        ''' <param name="sourceList">ソースリスト</param>
        ''' <returns>作成された宛先リスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            Dim destcollection As New DataObjectV40.Device.Address.CAbbrCollection
            Dim tempItem As DataObjectV50.Device.Address.CAbbr
            For Each tempItem In sourceList
                ' Entries whose send mode is None are dropped, so the result can be shorter than
                ' sourceList. Passing Nothing as dest makes ConvertItem create a fresh V40 object
                ' for each kept entry.
                If IsEnableSendMode(tempItem) Then
                    destcollection.Add(ConvertItem(tempItem, Nothing))
                End If
            Next
            Return destcollection
        End Function
        ''' <summary>
        ''' NECH2069移植　編集リストから宛先リストにコピーするファンクション
        ''' </summary>
        ''' <param name="sourceList">ソースリスト</param>
        ''' <param name="destList">宛先リスト</param>
        ''' <param name="intStartIndex">コピーする最初の行のインデックス</param>
        ''' <returns>コピーした行数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, _
                                                 ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, _
                                                 ByVal intStartIndex As Integer) As Integer
            '可変要素にて使用 処理中にコピーすべきインデックスを記憶する配列
            Dim intMustBeCopyIndex() As Integer = Nothing
            '計算用
            Dim intCalIndex As Integer = 0

            '----------------------------------------------------

            Dim index As Integer
            Dim i As Integer = 0

            ' Only rows from intStartIndex onward are refilled, and nothing is done unless
            ' intStartIndex is at most the last index. The return value is the number of source rows
            ' written, and 0 when nothing was written.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' Only rows flagged Deleted become slots; rows with any other flag are left
                    ' alone, so live rows in destList are not overwritten by this method.
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '削除されている場合はコピー対象のインデックスとして記憶する
                            ReDim Preserve intMustBeCopyIndex(intCalIndex)
                            intMustBeCopyIndex(intCalIndex) = i
                            intCalIndex += 1
                    End Select
                Next

                '移行先リストに対象がない場合は処理を抜ける
                If intCalIndex <= 0 Then
                    Return 0
                End If


                '宛先リスト
                For Each tempAddress As DataObjectV50.Device.Address.CAbbr In sourceList
                    ' Only source rows flagged Appended, Modified or Registered are candidates;
                    ' rows with any other flag are skipped without using a slot.
                    Select Case tempAddress.EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' index starts at 0 (the Integer default) and points at the next slot
                            ' to fill. A candidate must also have a send mode other than None.
                            If IsEnableSendMode(tempAddress) AndAlso index < intCalIndex Then
                                ' The existing row object in destList is overwritten in place,
                                ' slot by slot. With deleted rows at 2 and 5, the first eligible
                                ' source row fills row 2 and the second fills row 5. Each eligible
                                ' source row uses up one slot, and eligible rows beyond the slots
                                ' found are not written.
                                Dim strAbbrNo As String = destList.Item(intMustBeCopyIndex(index)).AbbrNo
                                ConvertItem(tempAddress, destList.Item(intMustBeCopyIndex(index)))
                                destList.Item(intMustBeCopyIndex(index)).AbbrNo = strAbbrNo
                                index += 1
                            End If
                    End Select

                Next

                ' index equals the number of rows written. For slots {1, 4} and three eligible
                ' source rows it returns 2; with one eligible row it returns 1 and row 4 keeps its
                ' old contents.
                Return index
            End If

            ' Reached when intStartIndex is past the last row, which includes an empty destList
            ' with a non-negative start.
            Return 0
        End Function
        ''' <summary>
        ''' 宛先リストにコピーで送信モードが有効であるか
        ''' </summary>
        ''' <param name="source">ソースオブジェクト</param>
        ''' <returns>True=有効 False=無効</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean

            ' Only SendModeType.None makes an entry ineligible; every other WhatIsMySendMode value
            ' falls through to True.
            Select Case source.WhatIsMySendMode

                Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, DataObjectV50.Device.Common.CEnumDefine.SendModeType.None

                    Return False


            End Select

            Return True
        End Function
#End Region

        ''' <summary>
        ''' アドレス帳の各オブジェクトを変換するファンクション
        ''' </summary>
        ''' <param name="source">ソースオブジェクト</param>
        ''' <param name="dest">宛先オブジェクト</param>
        ''' <returns>宛先オブジェクト</returns>
        ''' <remarks>(UnityToUnityVer5.0.doc参照)</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

            ' When dest is Nothing, a new V40 object is created and, because dest is ByRef, handed
            ' back to the caller's variable. Otherwise the given object is filled in place and
            ' returned, which is how MoveCollection rewrites existing rows.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than filled, so entries
                ' converted here always get UseReferLicence "Level" and ReferGroupNo "0". Only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested blocks below write field by field into sub-objects of dest. Every
                ' source sub-object read here and every matching dest sub-object must be non-null,
                ' or a NullReferenceException is raised.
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

                    'V4.0対応修正 2010/09/11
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

                        '-------------------------------
                        'V5.02対応 2017/12/06
                        '-------------------------------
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

                        ' These AbbrNo and GroupAbbrNo belong to AddressInfo. They are separate
                        ' from the entry-level AbbrNo set at the top of the block, which is the
                        ' one MoveCollection restores.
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
                    'FaxConfiguration.NetworkFaxモードModel
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode

                        'V4.0対応修正 2011/08/23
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
                                ' V50 holds the resolution flags as strings and V40 holds
                                ' Booleans. ChengeBoolean turns an empty string into False, so an
                                ' unset V50 flag switches the V40 resolution off.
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

                ' EditFlag is set last from the V50 flag. A row reused by MoveCollection therefore
                ' takes the mapped flag of its source row in place of the Deleted flag it was
                ' chosen for.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' In Visual Basic, Nothing compares equal to "", so both null and empty give False. Other
        ''' text goes to CBool: "True" or "False" in any case and numeric text such as "1" or "0"
        ''' convert, while any other text raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then Return False
            Return CBool(strParam)

        End Function
        ''' <summary>
        ''' アドレス帳リストをV40V42に変換するファンクション
        ''' </summary>
        ''' <param name="sourceList">アドレス帳リスト</param>
        ''' <returns>変換されたアドレス帳リスト</returns>
        ''' <remarks>(UnityToUnityVer5.0.doc参照)</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every entry is converted whatever its send mode, so the
            ' result keeps the count and order of sourceList.
            Dim destCollection As New DataObjectV40.Device.Address.CAbbrCollection
            For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
                destCollection.Add(Convert(source))
            Next

            Return destCollection
        End Function

        ''' <summary>
        ''' アドレス帳の各オブジェクトをV40V42に変換するファンクション
        ''' </summary>
        ''' <param name="source">ソースオブジェクト</param>
        ''' <returns>変換されたオブジェクト</returns>
        ''' <remarks>(UnityToUnityVer5.0.doc参照)</remarks>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            Dim dest As New DataObjectV40.Device.Address.CAbbr
            ' Defaults are applied first, so any V40 property that the reflection transfer does
            ' not write keeps the value SetDefault(True) gave it.
            dest.SetDefault(True)
            Dim transferTarget As Object = dest
            CTransferByReflection.Transfer(source, transferTarget)
            ' EditFlag is overwritten after the transfer with the CCommon.GetEditFlag mapping, so
            ' this field does not depend on what reflection copied.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
