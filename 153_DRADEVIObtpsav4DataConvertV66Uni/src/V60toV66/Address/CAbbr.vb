' Converts address-book abbreviation entries from the V60 data objects to the V66 ones.
' ConvertItem does the field-by-field copy, either filling a given V66 object or creating one.
' CreateCollection uses it to build a new list, and MoveCollection uses it to write converted
' source entries into the Modified or Appended slots of an existing V66 list, starting from a
' given index. Both of these drop source entries whose send mode IsEnableSendMode rejects. Convert
' and its list overload take a separate path: they start from a defaulted V66 object, hand the
' copy to CTransferByReflection.Transfer, and apply the mapped edit flag last.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V60toV66.Common

Namespace V60toV66.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a fresh V66 collection, and each accepted source entry becomes a new object
        ''' because ConvertItem gets Nothing as its target. Entries rejected by IsEnableSendMode are
        ''' left out, so the result can be shorter than sourceList and positions need not line up.
        ''' An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection
            Dim destList As Device.Address.CAbbrCollection = New Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(source)) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Updates destList in place rather than building a new list, and returns how many items
        ''' were overwritten. Only items at or after intStartIndex whose EditFlag is Modified or
        ''' Appended are targets. Source entries are taken in order when their EditFlag is
        ''' Registered, Appended or Modified and their send mode is accepted. Items outside these
        ''' sets keep their current contents.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection, _
                                              ByRef destList As Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer ' v4.0
            Dim i As Integer
            Dim arrIndex() As Integer = Nothing
            Dim intArrIndex As Integer = 0
            Dim intRet As Integer = 0

            ' v4.0
            'SourceListから移動すべきアイテムを選ぶ
            With destList
                ' v2.30 Indexが伝わっていない時のエラーを回避
                If intStartIndex > .Count - 1 Then Return 0
                ' A start index past the last item has already returned 0, so this loop runs at
                ' least once. For an empty destList, any start index of 0 or more returns 0.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The index array grows by one per match and stays Nothing when
                            ' nothing matches, which is why intArrIndex, not the array, decides
                            ' whether the second pass runs.
                            ReDim Preserve arrIndex(intArrIndex)
                            arrIndex(intArrIndex) = i
                            intArrIndex += 1
                    End Select
                Next
                ' Without any target slot, the source list is not read at all and the method
                ' returns 0.
                If intArrIndex > 0 Then
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                If (IsEnableSendMode(source)) Then
                                    ' The n-th accepted source entry goes into the n-th collected
                                    ' slot. With slots {4, 7, 9}, the first accepted entry fills
                                    ' item 4. Passing the existing item makes ConvertItem write
                                    ' into that object, so its return value is not needed. Once
                                    ' every slot is filled, the remaining items are not moved.
                                    If intRet >= intArrIndex Then Exit For
                                    ConvertItem(source, .Item(arrIndex(intRet)))
                                    ' intRet is both the position of the next slot and the
                                    ' returned count: with slots {4, 7, 9} and only two accepted
                                    ' source entries, items 4 and 7 change and 2 is returned.
                                    intRet += 1
                                End If
                        End Select
                    Next
                End If
            End With
            ' v4.0

            Return intRet
        End Function

        ''' <summary>
        ''' Rejects entries whose send mode is Email or NotRegistered and accepts every other mode.
        ''' CreateCollection and MoveCollection use it to choose which source entries are converted,
        ''' while Convert does not call it.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.SendModeType.Email, _
                     DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function
        ''' <summary>
        ''' Copies the V60 entry into dest, creating a new V66 object first when dest is Nothing.
        ''' Because dest is ByRef, a caller passing a Nothing variable gets the new object back in
        ''' that variable as well as through the return value. Only the listed fields are copied, so
        ''' anything else on an existing dest keeps its value. The nested objects under
        ''' SendConfiguration and FaxConfiguration are written into, not replaced, so they must
        ''' already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr, _
                                           ByRef dest As Device.Address.CAbbr _
           ) As Device.Address.CAbbr
            If dest Is Nothing Then dest = New Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '2008.09.05 iCmodel不具合修正
                'v2.30
                '取り敢えず、2.2から変わっていない箇所のみ対応

                '===========
                '2.2の規則を適用
                .ReferLicence = New Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced with a new object on each call, so values from an
                ' existing dest are dropped. UseReferLicence and ReferGroupNo get fixed values
                ' whatever the source holds, and only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                '------------------------------------
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel  '2.30

                .ReferLicence.ReferGroupNo = "0"
                '===========


                'Maxの規則を適用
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
                    ' v4.0 1.8.15
                    With .AddressInfo
                        ' SendMode is copied alongside the settings for every destination kind
                        ' below, so all mode blocks are carried over regardless of which one
                        ' SendMode selects.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode  'v2.30
                        With .EmailMode  '1
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            'CR-20
                            'v2.2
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
                        '    'v2.20 From Here 2008/09/30 Manual=>V2.2に統合
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        '    'v2.20 To Here

                        '    'v2.20 From Here
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '    'v2.20 To Here
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '    'v2.20 From Here 2008/09/30 Manual=>V2.2に統合
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'v4.0 1.8.15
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

                        ''v3.0
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        ''end 3.0

                    End With 'v4.0
                    ' v4.0
                End With

                'ここから2.2までの路線
                With .FaxConfiguration
                    ' Model is the only member taken from NetworkFaxMode. The rest of this branch
                    ' copies the common, send and Ifax settings.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model   'v2.30
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF  'v2.30
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF  'v2.30
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend  'v2.30
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend  'v2.30
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode  'v2.30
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
                    '========================
                    'v2.30 下に追加
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability  'v2.30
                            With .ResolutionCapability
                                ' The V60 resolution flags are strings while the V66 ones are
                                ' Boolean, so each one goes through ChengeBoolean: an empty string
                                ' becomes False and, for example, "True" becomes True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)  'v2.30
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)  'v2.30
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)  'v2.30
                            End With

                            With .PaperCapability
                                ' The paper and compression flags are already Boolean on both
                                ' sides and are assigned directly, with no string conversion.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1   'v2.30
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2   'v2.30
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3   'v2.30
                            End With
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr    'v2.30
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig    'v2.30
                            End With
                        End With
                    End With
                End With
                ' EditFlag is mapped through CCommon.GetEditFlag because the V60 and V66 enums are
                ' different types. It is set after all data fields.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ' 2.13.6 
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty is tested first so that a missing value maps to False instead of reaching
            ' CBool. Any other text goes to CBool, so "True" or "False" convert directly, and text
            ' CBool cannot read raises an exception to the caller.
            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every source entry without the send-mode filter used by CreateCollection, so
        ''' the result has one entry per source entry, in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection
            Dim destList As Device.Address.CAbbrCollection = New Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Takes a different route from ConvertItem: dest is defaulted with SetDefault(True) first,
        ''' then CTransferByReflection.Transfer copies from source. EditFlag is assigned after the
        ''' transfer, so the mapped value from GetEditFlag is what the caller sees.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr) As Device.Address.CAbbr
            Dim dest As Device.Address.CAbbr = New Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
