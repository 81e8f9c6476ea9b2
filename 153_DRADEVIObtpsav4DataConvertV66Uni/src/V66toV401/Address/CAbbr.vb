' Converts V66 address-book entries into V401 entries, either by an explicit field-by-field
' mapping or by a reflection-based transfer. CreateCollection and MoveCollection both go through
' ConvertItem and drop entries whose send mode is NotRegistered. CreateCollection builds a fresh
' collection, while MoveCollection writes into existing Appended or Modified slots of a
' destination collection. The two Convert overloads, for a list or a single entry, take every
' entry without that filter: they start from V401 defaults and copy values through
' CTransferByReflection. Every path finishes each entry by setting its EditFlag through
' CCommon.GetEditFlag, which translates the V66 flag into the V401 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV66
Imports [NEW] = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV401.Common

Namespace V66toV401.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V401 collection in source order. Entries whose send mode is NotRegistered
        ''' are left out, so the result can be shorter than sourceList, and an empty source gives an
        ''' empty collection. Passing Nothing to ConvertItem makes it allocate a fresh entry for
        ''' each kept item.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As OLD.Device.Address.CAbbrCollection) As [NEW].Device.Address.CAbbrCollection
            Dim dest As New [NEW].Device.Address.CAbbrCollection

            For Each source As OLD.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries instead of adding new ones, and returns how many
        ''' were overwritten. Only slots from intStartIndex to the end whose V401 EditFlag is
        ''' Appended or Modified are reused. Source entries are taken in order when their V66 flag
        ''' is Registered, Appended or Modified and their send mode is not NotRegistered. Example:
        ''' destList has 5 items, intStartIndex is 2, and items 2, 3 and 4 are Appended, some other
        ''' flag, and Modified, so addList is {2, 4}. With three eligible sources, the first goes to
        ''' slot 2, the second to slot 4, the third is unused, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As OLD.Device.Address.CAbbrCollection, _
                                              ByRef destList As [NEW].Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim moveCount As Integer
            ' addList holds the destination indexes of reusable slots and grows one element at a
            ' time through ReDim Preserve. moveCount is its length, and intCount is the number of
            ' slots filled so far.
            Dim addList() As Integer
            moveCount = 0
            Dim intCount As Integer = 0
            ' An intStartIndex past the last item, or an empty destList, skips all work, and the
            ' method returns 0 with destList untouched.
            With destList
                '適用チェック
                If intStartIndex <= .Count - 1 Then
                    '削除以外をカウント
                    For i = intStartIndex To .Count - 1
                        ' Slots are chosen by their V401 flag alone; a slot with any other flag is
                        ' never given source data.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve addList(moveCount)
                                addList(moveCount) = i
                                moveCount = moveCount + 1
                        End Select
                    Next
                    ' When no reusable slot was found, the source list is not read and 0 is
                    ' returned.
                    If moveCount > 0 Then
                        For Each source As OLD.Device.Address.CAbbr In sourceList
                            ' A source entry with any V66 flag other than these three is skipped
                            ' before its send mode is even checked.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

                                    If IsEnableSendMode(source) = True Then
                                        ' If there are fewer, the remaining slots keep their old
                                        ' content. ConvertItem also replaces the slot's EditFlag.
                                        ' Once every slot is filled, the remaining items are not
                                        ' moved.
                                        If intCount >= moveCount Then Exit For
                                        ' When the slot holds an object, ConvertItem fills it in
                                        ' place, so any V401 field that ConvertItem does not
                                        ' assign keeps the slot's earlier value.
                                        ConvertItem(source, .Item(addList(intCount)))
                                        intCount = intCount + 1
                                    End If
                            End Select

                        Next
                    End If
                End If
            End With
            ' intCount never exceeds moveCount, the number of reusable slots found.
            Return intCount
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
        ''' send mode. CreateCollection and MoveCollection both rely on it to leave such entries
        ''' out.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As OLD.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' V66->V401(ｱﾄﾞﾚｽ帳)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As OLD.Device.Address.CAbbr, _
                                            ByRef dest As [NEW].Device.Address.CAbbr) As [NEW].Device.Address.CAbbr

            ' Given Nothing, a new V401 entry is created and handed back both through the ByRef
            ' parameter and as the return value. Otherwise the given object is updated in place.
            If dest Is Nothing Then
                dest = New [NEW].Device.Address.CAbbr
            End If

            ' Values are written into dest's existing nested objects, so any V401 property this
            ' mapping does not assign keeps whatever dest already held.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'ロフレベル
                .ReferLicence = New DataObjectV401.Device.Address.Parameter.CReferLicence
                ' The reference licence is rebuilt as a new object rather than copied. Its use
                ' mode is fixed to "Level" and its group number to "0", and only
                ' ReferPossibleLevel comes from the source, so the source's own group number and
                ' use mode are not carried over.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信機能設定
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知設定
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '2009/12/09 リリース条件検討会①No.3対応 Start
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        '2009/12/09 リリース条件検討会①No.3対応 End

                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'ファックス環境
                '  2008.08.22 SLAVE MSPを有効にする
                With .FaxConfiguration
                    '2009/12/09 リリース条件検討会①No.3対応 Start
                    '2009/12/22 リリース条件検討会②No.4対応 Start
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '2009/12/22 リリース条件検討会②No.4対応 End
                    '2009/12/09 リリース条件検討会①No.3対応 End

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '２重化Ｆａｘの場合にエラー発生を発生しない対応。'
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' When the source line is "Line3" or "Line4", the V401 entry keeps
                            ' that Line value but its CommLine member is set to "None". Any other
                            ' line leaves CommLine as dest already had it.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") = True OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True Then

                                '   選択済みLin
                                .CommLine = "None"  ' 2008.12.12 ChangeLineをNoneに書き替えに変更

                            End If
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
                                ' The V66 resolution flags are strings. ChengeBoolean turns an
                                ' empty string into False and converts any other text to a
                                ' Boolean.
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
                ' EditFlag is assigned last, from the V66 flag mapped by CCommon.GetEditFlag, so
                ' no earlier step in this method can leave a different flag behind.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        '2009/02/09 リリース条件検討会③No.5対応 Start
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text gives False; in VB a Nothing string also compares equal to "", so Nothing
            ' gives False too. Any other string goes through VB's string-to-Boolean conversion,
            ' which throws InvalidCastException for text it cannot read as a Boolean.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function
        '2009/02/09 リリース条件検討会③No.5対応 End

        Public Shared Function Convert(ByVal sourceList As OLD.Device.Address.CAbbrCollection) As [NEW].Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this list form converts every entry, including those with a
            ' NotRegistered send mode, through the reflection-based single-entry Convert.
            Dim dest As New [NEW].Device.Address.CAbbrCollection

            For Each source As OLD.Device.Address.CAbbr In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As OLD.Device.Address.CAbbr) As [NEW].Device.Address.CAbbr
            Dim dest As New [NEW].Device.Address.CAbbr
            ' Defaults are applied first, so any V401 property that CTransferByReflection does not
            ' fill keeps its default value.
            dest.SetDefault(True)
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' The EditFlag is set after the transfer, so the mapped V66 flag overrides whatever
            ' the transfer or the defaults put there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class
End Namespace
