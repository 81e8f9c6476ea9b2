' Converts address entries (CAbbr) from the V61 data objects into V66 ones, along two routes.
' CreateCollection and MoveCollection drop entries whose send mode is NotRegistered, using
' IsEnableSendMode, and pass the rest to ConvertItem, which copies each setting field by field.
' CreateCollection builds fresh entries, while MoveCollection overwrites existing destination
' entries flagged Modified or Appended. The two Convert overloads copy every entry with no
' filtering: they start from SetDefault(True) and let CTransferByReflection move the matching
' properties. Both routes finish by translating the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V61toV66.Common

Namespace V61toV66.Address

    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V66 collection holding a converted copy of each source entry whose send
        ''' mode is not NotRegistered, in source order; an empty source list gives an empty
        ''' collection. Passing Nothing as dest makes ConvertItem allocate a new entry, and that new
        ''' entry is what gets added.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            Dim retList As New DataObjectV66.Device.Address.CAbbrCollection()
            For Each source As DataObjectV61.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    retList.Add( _
                        ConvertItem(source, Nothing) _
                        )
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Writes converted source entries over existing destination entries instead of adding new
        ''' ones, and returns how many it wrote. It first collects, from intStartIndex onward, the
        ''' positions of destination entries flagged Modified or Appended. It then walks the source
        ''' list and pours each qualifying entry into the next collected position in order. Example:
        ''' dest flags from index 1 are Modified, other, Appended, Deleted, so the slots are 1 and
        ''' 3. Sources Appended(NotRegistered), Modified, Deleted, Appended put the Modified into 1
        ''' and the Deleted into 3, then stop and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection, ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim count As Integer = 0
            ' Positions in destList that may be overwritten, kept in ascending order; it stays
            ' Nothing when no entry qualifies, and the count check below guards against that.
            Dim intEditIndex() As Integer = Nothing
            Dim retCount As Integer = 0

            With destList
                ' A start index past the last entry, which includes any index on an empty list,
                ' skips both passes and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only Modified and Appended entries become slots; their empty Case
                        ' branches fall through to the recording code below, and every other flag,
                        ' Deleted included, is skipped.
                        Select Case destList.Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        ' Grows the array by one element per hit and keeps the positions already
                        ' stored.
                        ReDim Preserve intEditIndex(count)
                        intEditIndex(count) = i              '該当データを保持。

                        count += 1                                      '有効データ数
                    Next i

                    ' With no slots nothing is written, and the source list is not even read.
                    If count > 0 Then   '有効データを更新するデータがある場合
                        For Each source As DataObjectV61.Device.Address.CAbbr In sourceList
                            ' Deleted sources are moved too, even though Deleted destinations
                            ' never count as slots; a source with any other flag falls to Case
                            ' Else and uses no slot.
                            Select Case source.EditFlag
                                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended

                                    ' retCount only advances for converted sources, so a source
                                    ' with a skipped send mode does not use up a slot. Once every
                                    ' slot is filled, the remaining items are not moved.
                                    If IsEnableSendMode(source) Then                'モードが有効な場合
                                        ' The check comes before the conversion, so at most count
                                        ' entries are written and intEditIndex is never read past
                                        ' its end.
                                        If retCount >= count Then Exit For
                                        ' dest is not Nothing here, so ConvertItem updates the
                                        ' existing destination entry in place instead of
                                        ' allocating a new one.
                                        CAbbr.ConvertItem( _
                                            source, _
                                            destList.Item(intEditIndex(retCount)) _
                                        )
                                        retCount += 1
                                    End If

                                Case Else
                                    Continue For
                            End Select
                        Next

                    End If
                End If
            End With

            Return retCount
        End Function

        ''' <summary>
        ''' Returns False only when the V61 send mode is NotRegistered, and True for any other
        ''' value; all three listed alternatives name that same value.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV61.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered          '対象外データはFalse
                    Return False

                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        '''  1宛先分をコピーする。
        ''' </summary>
        ''' <param name="source">コピー元1宛先</param>
        ''' <param name="dest">コピー先1宛先</param>
        ''' <returns>コピー先データ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.Address.CAbbr _
                                    , ByRef dest As DataObjectV66.Device.Address.CAbbr _
                     ) As DataObjectV66.Device.Address.CAbbr
            ' When dest is Nothing, a new V66 entry is created and, because dest is ByRef, handed
            ' back to the caller's variable as well as returned. Otherwise the given entry is
            ' overwritten field by field, and its nested SendConfiguration and FaxConfiguration
            ' objects are written into as they stand.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr()
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '----------------------ReferLicence-------------------
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"                  '"0"固定
                '----------------------SendConfiguration----------------------
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '--------NotificationMode----------
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '--------NotificationMode-EmailMode----------
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    '----EmailInfo----------
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '----本体AddressInfo情報----------
                    With .AddressInfo
                        ' Each per-mode block below is copied whatever SendMode holds, so settings
                        ' for modes the entry does not use are carried over as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        '--------AddressInfo-EmailMode----------
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '--------AddressInfo-FtpServerMode----------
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
                        '--------AddressInfo-SmbMode----------
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '--------AddressInfo-BoxMode----------
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        '--------AddressInfo-FaxMode----------
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '--------AddressInfo-IfaxMode----------
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '--------AddressInfo-SipFaxMode----------
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '--------AddressInfo-IPAddressFaxMode----------
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '--------AddressInfo-WebDavMode----------
                        With .WebDavMode

                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, copied separately
                        ' from the entry-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '-------SmimeSetting----------------
                        With .SmimeSetting
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        End With

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With
                '======================FaxConfiguration====================
                With .FaxConfiguration
                    '------------NetworkFaxMode-----------
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '------------FaxCommonMode-----------
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        '--------FaxCommonMode-CommLine----------
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '--------FaxCommonMode-InOutSide----------
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '------------FaxSendMode-----------
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        '--------FaxSendMode-Timer----------
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            '--------FaxSendMode-Timer-TimeAccessValue----------
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    '------------IfaxMode-----------
                    With .IfaxMode
                        '--------IfaxMode-Capability----------
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '--------IfaxMode-Capability-ResolutionCapability----------
                            With .ResolutionCapability
                                ' The V61 resolution flags are strings while the V66 ones are
                                ' Boolean, and ChengeBoolean bridges them: for example, "" gives
                                ' False and "True" gives True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '--------IfaxMode-Capability-PaperCapability----------
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '--------IfaxMode-Capability-Compression----------
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With

                End With

                ' Set after all other fields and translated through CCommon.GetEditFlag, because
                ' the V61 and V66 edit flags are separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Empty text, and Nothing, which VB compares equal to "", gives False. Any other text goes
        ''' through CBool, so "True", "False" or a numeric string such as "0" convert, and text
        ''' CBool cannot parse raises an InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

        '-------------------------------------------------------------------------------
        ' 機能：複数件変換用関数
        '　引数：sourceList  元リスト
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) _
                           As DataObjectV66.Device.Address.CAbbrCollection
            ' Converts every source entry in order with no send-mode filtering, unlike
            ' CreateCollection.
            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection

            For Each source As DataObjectV61.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        '-------------------------------------------------------------------------------
        ' 機能：データ変換関数
        '　引数：source データオブジェクト(読込時)
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CAbbr) _
                            As DataObjectV66.Device.Address.CAbbr

            ' SetDefault(True) runs before the transfer, so properties the reflection copy does
            ' not write keep whatever SetDefault assigned.
            Dim dest As New DataObjectV66.Device.Address.CAbbr()
            dest.SetDefault(True)
            Dim obj As Object = dest
            CTransferByReflection.Transfer(source, obj)

            ' Assigned after the transfer, so the translated flag replaces anything the reflection
            ' copy wrote to EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class

End Namespace
