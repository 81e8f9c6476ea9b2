' Converts V66 CAbbr address entries into V60 CAbbr entries by two routes: explicit field-by-field
' copying in ConvertItem, or a reflection copy in Convert. CreateCollection and MoveCollection
' both pass each source through IsEnableSendMode, which drops Fax, Ifax and SipFax entries, and
' then hand the rest to ConvertItem. CreateCollection builds new V60 objects, while MoveCollection
' overwrites existing V60 entries flagged Appended or Modified. The two Convert overloads copy
' every entry with no send-mode filter, using SetDefault and CTransferByReflection. ConvertItem
' and Convert both finish by mapping EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V66toV60.Address
    Public Class CAbbr
        ''' <summary>
        ''' コレクション形式へ変換する
        ''' </summary>
        ''' <param name="sourceList">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection

            For Each target As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
                ' Fax, Ifax and SipFax entries are dropped here, so the result can be shorter than
                ' sourceList. For example, a source of 5 entries, 2 of them Fax, gives a
                ' collection of the other 3 in their original order; an empty source gives an
                ' empty collection.
                If IsEnableSendMode(target) Then
                    ' Passing Nothing makes ConvertItem construct a new V60 object, so each added
                    ' item is a fresh instance.
                    destList.Add(ConvertItem(target, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Writes converted sources into existing V60 slots instead of adding items. The candidate
        ''' slots are the destList items from intStartIndex onward whose EditFlag is Appended or
        ''' Modified, filled in ascending index order. A source qualifies when its EditFlag is
        ''' Registered, Appended or Deleted and it passes IsEnableSendMode; qualifying sources are
        ''' taken in source order. Example: Count 5, intStartIndex 1, slots 1 to 4 flagged Modified,
        ''' something else, Appended, Modified give ary = {1, 3, 4}. With four qualifying sources,
        ''' the first three land in slots 1, 3 and 4 and the method returns 3.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection _
                                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer

            ' Holds the destList indices of the candidate slots in ascending order. It stays
            ' Nothing when no slot qualifies, which the intNum > 0 check guards against.
            Dim ary() As Integer = Nothing
            ' intNum counts the candidate slots found. intIndex is both the position in ary of the
            ' next slot to fill and, at the end, the number of items written.
            Dim intNum As Integer = 0
            Dim intIndex As Integer = 0

            ' The items of destList are edited in place; the collection reference itself is never
            ' reassigned. An empty destList, or an intStartIndex at or past Count, skips all work
            ' and returns 0.
            With destList
                '受け渡し先エレメント数以上のインデックスは不正なので対象外
                If intStartIndex <= .Count - 1 Then

                    '更新対象のインデックス獲得
                    For i As Integer = intStartIndex To .Count - 1
                        ' Slots before intStartIndex are never touched, whatever their flag.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the earlier indices while making room for
                                ' one more at position intNum.
                                ReDim Preserve ary(intNum)
                                ary(intNum) = i
                                intNum += 1
                        End Select
                    Next

                    ' With no candidate slot, sourceList is not read at all.
                    If intNum > 0 Then
                        '変更対象が存在する
                        For Each src As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList

                            '更新フラグの確認
                            Select Case src.EditFlag
                                ' Source items with any other EditFlag are skipped without using
                                ' up a slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' Once every slot is filled, the remaining items are not
                                    ' moved.
                                    If IsEnableSendMode(src) Then
                                        '変化が発生する順序で更新対象を設定（ElementTypeによる順序変化は考慮しない）
                                        If intIndex >= intNum Then Exit For
                                        ' When the slot holds an object, ConvertItem writes into
                                        ' it instead of creating a new one. This includes
                                        ' EditFlag, so the slot's Appended or Modified flag is
                                        ' replaced by the mapped source flag.
                                        ConvertItem(src, .Item(ary(intIndex)))
                                        intIndex += 1
                                    End If
                            End Select
                        Next
                    End If

                End If
            End With

            ' Counts sources written, not slots scanned.
            Return intIndex
        End Function

        ''' <summary>
        ''' Returns False only for the Fax, Ifax and SipFax modes reported by WhatIsMySendMode.
        ''' Every other mode, including any not listed in the Select, returns True and passes the
        ''' filter.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.Fax _
                                , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.Ifax _
                                , DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' アイテム形式で変換する
        ''' </summary>
        ''' <param name="source">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr"/></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr _
                                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr
            ' Because dest is ByRef, a Nothing argument is replaced by a new object that the
            ' caller's variable also receives. A non-Nothing dest is updated in place and
            ' returned. No send-mode filtering happens here; only the collection methods apply it.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced by a new object, not copied. UseReferLicence is fixed
                ' to "Level" and ReferGroupNo to "0", so whatever the source held for those two is
                ' not carried over; only ReferPossibleLevel comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, none of the nested objects below is created here. Values
                ' are written into the sub-objects dest already holds, and each source sub-object
                ' is dereferenced directly, so a Nothing anywhere along these paths raises a
                ' NullReferenceException.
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The SmimeSetting values are assigned field by field into the
                        ' SmimeSetting object dest already has, so that object is kept rather than
                        ' replaced by the source's.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        ' イメージFAXは旧モデルと同じく変換なし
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
                                ' Each resolution value goes through ChengeBoolean, which takes it
                                ' as a String. A blank value therefore becomes False instead of
                                ' failing the conversion.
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

                ' Set last through CCommon.GetEditFlag because the V66 and V60 EEditFlag enums are
                ' different types, so the flag cannot be assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Boolean変換
        ''' </summary>
        ''' <param name="strParam">変換元文字列</param>
        ''' <returns>true/false</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's = treats a Nothing string as equal to "", so both a blank and a Nothing value
            ' return False.
            If strParam = "" Then
                Return False
            Else
                ' CType on a String accepts "True" or "False" in any letter case, and numeric
                ' text, where nonzero is True and "0" is False. Any other text throws an
                ' InvalidCastException, which propagates out through ConvertItem.
                Return CType(strParam, Boolean)
            End If
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied here. Every source item, Fax
            ' entries included, yields exactly one result item in the same order.
            For Each target As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
                destList.Add(Convert(target))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr

            ' Defaults are set before the reflection copy, so the values Transfer writes land on
            ' top of them and anything it leaves unset keeps its default.
            dest.SetDefault(True)
            ' This path has none of ConvertItem's fixed values, such as the "Level" and "0"
            ' ReferLicence settings.
            CTransferByReflection.Transfer(source, CObj(dest))

            ' Assigned after Transfer so the mapped V60 flag replaces whatever the reflection copy
            ' left in EditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
