' Converts V34 CAbbr entries into V511s CAbbr objects, either by building a new collection or by
' overwriting chosen slots of an existing one. CreateCollection and MoveCollection both filter
' each source entry through IsEnableSendMode and hand the kept ones to ConvertItem, which does the
' field mapping. ConvertItem copies the nested send, fax and Internet fax settings field by field
' and resets the reference licence to fixed values. It takes the edit flag and some Boolean
' capability values from the shared CCommon helper imported as Commonヲ34To4. MoveCollection writes
' only into destination slots whose edit flag is Appended or Deleted, filling them in order.
Imports DataObjectOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DataObjectNew51 = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports EditFlagOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
Imports EditFlagNew51 = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
Imports SendModeTypeOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType
Imports Commonヲ34To4 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V34toV511s.Common.CCommon

Namespace V34toV511s.Address
    ''' <summary>
    ''' Holds only Shared members and no fields, so nothing carries over between calls.
    ''' </summary>
    Public Class CAbbr
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "関数"
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        ''' <summary>
        ''' V34のAbbrInfoCollectionをデータコンバートV50のAbbrInfoCollectionにコピーする関数
        ''' </summary>
        ''' <param name="sourceList">作成元のプロパティ配列</param>
        ''' <returns>作成したプロパティ配列</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectOld34.CAbbrCollection) As DataObjectNew51.CAbbrCollection

            ' An empty sourceList gives an empty collection. Entries rejected by IsEnableSendMode
            ' are dropped, so the result can be shorter than the source.
            Dim oAbbrInfoNewCollection As New DataObjectNew51.CAbbrCollection
            For Each oAbbrInfoOld As DataObjectOld34.CAbbr In sourceList
                If (IsEnableSendMode(oAbbrInfoOld)) Then
                    ' Passing Nothing makes ConvertItem create a fresh V511s CAbbr for each kept
                    ' entry.
                    oAbbrInfoNewCollection.Add(ConvertItem(oAbbrInfoOld, Nothing))
                End If
            Next

            Return oAbbrInfoNewCollection
        End Function

        ''' <summary>
        ''' V34のCAbbrInfoCollectionの内容をコンバートV50のCAbbrInfoCollectionにコピーする関数。
        ''' 変換元のCAbbrInfoCollectionの中から一部の項目のみコピー(移動)するようにしている。
        ''' </summary>
        ''' <param name="sourceList">コピー元のプロパティ配列</param>
        ''' <param name="destList">コピー先のプロパティ配列</param>
        ''' <param name="intStartIndex">コピー元のプロパティ開始インデックス</param>
        ''' <returns>処理したプロパティの個数</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectOld34.CAbbrCollection, _
        ByRef destList As DataObjectNew51.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The map holds, in ascending order, the destList indices from intStartIndex onward
            ' that may be overwritten. intMapCount is its length, and intIndex counts the slots
            ' filled.
            Dim intAbbrInfoNewSearchMap() As Integer = Nothing
            Dim intMapCount As Integer = 0
            Dim intIndex As Integer = 0
            ' When intStartIndex is past the last item, nothing is mapped or written and 0 is
            ' returned.
            If (intStartIndex <= destList.Count - 1) Then
                For intCount As Integer = intStartIndex To destList.Count - 1
                    ' VB Select Case does not fall through. The empty Appended and Deleted cases
                    ' just end the Select and reach the mapping code, while every other flag skips
                    ' the item.
                    Select Case destList.Item(intCount).EditFlag
                        Case EditFlagNew51.Appended
                        Case EditFlagNew51.Deleted
                        Case Else
                            '変換対象外のタイプ
                            Continue For
                    End Select

                    ' ReDim Preserve grows the array by one and keeps earlier entries. Example:
                    ' flags [Appended, Modified, Deleted, Appended] with intStartIndex 1 give map
                    ' [2, 3] and intMapCount 2.
                    ReDim Preserve intAbbrInfoNewSearchMap(intMapCount)
                    intAbbrInfoNewSearchMap(intMapCount) = intCount
                    intMapCount += 1
                Next

                ' With no writable slot, the source is not walked at all and 0 is returned.
                If (intMapCount > 0) Then
                    'MapしたAbbrInfoデータがあれば
                    For Each sourceAbbrInfo As DataObjectOld34.CAbbr In sourceList
                        ' Source entries with any other edit flag are skipped and use up no slot.
                        Select Case sourceAbbrInfo.EditFlag
                            '新規、変更の場合
                            Case EditFlagOld34.Appended, _
                            EditFlagOld34.Modified, _
                            EditFlagOld34.Deleted
                                ' Entries that fail IsEnableSendMode are skipped without consuming
                                ' a slot. Example with map [2, 3]: sources A (Appended), B
                                ' (Modified, NotRegistered) and C (Deleted) put A at index 2, skip
                                ' B, and put C at index 3.
                                If (IsEnableSendMode(sourceAbbrInfo)) Then
                                    ' Kept source entries fill mapped slots in order; once every
                                    ' mapped slot is filled, the remaining ones are not written.
                                    ' dest is not Nothing here, so ConvertItem overwrites the
                                    ' existing entry's fields in place.
                                    If intIndex >= intMapCount Then Exit For
                                    ' The slot's own EditFlag is overwritten too, with the value
                                    ' ConvertItem derives from the source flag, so its Appended or
                                    ' Deleted marker does not survive.
                                    ConvertItem(sourceAbbrInfo, destList.Item(intAbbrInfoNewSearchMap(intIndex)))
                                    intIndex += 1
                                End If
                        End Select
                    Next
                End If

            End If
            ' This is the count of slots written, never more than intMapCount; in the example
            ' above it is 2.
            Return intIndex
        End Function

        ''' <summary>
        ''' [宛先タイプ] が旧タイプであれば False を返却します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectOld34.CAbbr) As Boolean
            ' Each listed value is NotRegistered, so this returns False for that one send mode and
            ' True for every other.
            Select Case source.WhatIsMySendMode()
                Case SendModeTypeOld34.NotRegistered, _
                SendModeTypeOld34.NotRegistered, _
                SendModeTypeOld34.NotRegistered, _
                SendModeTypeOld34.NotRegistered, _
                SendModeTypeOld34.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' V34のCAbbrをデータコンバートV50のCAbbrにコピーする関数
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <param name="dest">変換先のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectOld34.CAbbr, ByRef dest As DataObjectNew51.CAbbr) As DataObjectNew51.CAbbr
            ' dest is ByRef, so when a new CAbbr is created here, the caller's variable receives
            ' it as well.
            If dest Is Nothing Then
                dest = New DataObjectNew51.CAbbr
            End If

            ' The nested With blocks assign into sub-objects dest already has (SendConfiguration,
            ' AddressInfo, FaxConfiguration and so on) without creating them. Those, and the
            ' matching source sub-objects, must therefore be non-Nothing.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object, so any values an existing dest
                ' held are discarded. Only the level is taken from the source; the use mode is
                ' fixed to "Level" and the group number to "0".
                .ReferLicence = New DataObjectNew51.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendGroup, the notification settings, the email subject and contents numbers,
                ' and each address mode below are copied field for field under the same names on
                ' both sides.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' This AbbrNo belongs to AddressInfo and is separate from the top-level
                        ' AbbrNo copied at the start.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'SmimeSetting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' The S/MIME fields, including certificate size and data, are assigned one
                        ' by one into dest's existing SmimeSetting, while SmimeData is assigned
                        ' directly.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' Only the model is taken over from the network fax settings; other NetworkFaxMode
                ' fields of dest keep whatever they held.
                With .FaxConfiguration
                    'V50独自の設定
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        ' After both flags are copied, IsEcmOFF stays True only when IsV34ModemOFF
                        ' is also True. Source V34ModemOFF False with EcmOFF True ends as EcmOFF
                        ' False, while True with True keeps both True.
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'V36では、V34ModemがOFF→ECMも自動OFF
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

                        ' Only the timer's enable flag, hour and minute are copied; the time
                        ' values pass through with no range check.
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
                            ' V34 keeps the Internet fax capability and resolutions in fields
                            ' without the Is prefix. Each goes through the common ChengeBoolean
                            ' helper to become the V511s Boolean, whereas paper width and
                            ' compression flags are assigned directly.
                            .IsIfaxCapability = Commonヲ34To4.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability
                                .IsResol200_100 = Commonヲ34To4.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Commonヲ34To4.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Commonヲ34To4.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Commonヲ34To4.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Commonヲ34To4.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' The edit flag is derived from the source flag by the common GetEditFlag helper
                ' rather than copied, and it is set last, after all other fields.
                .EditFlag = Commonヲ34To4.GetEditFlag(source.EditFlag)
            End With
            ' The returned object is the same instance now held in dest, whether it was passed in
            ' or created above.
            Return dest
        End Function
#End Region
    End Class
End Namespace
