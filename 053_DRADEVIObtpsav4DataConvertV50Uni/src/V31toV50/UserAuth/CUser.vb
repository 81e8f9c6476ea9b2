' Converts user-authentication records from the DataObjectV31 types into the DataObjectV50 types.
' CreateCollection builds a new destination list, one entry per source item, while MoveCollection
' pairs flagged source items with flagged entries already in a destination list and overwrites
' them in place. Both paths go through ConvertItem, which converts the nested settings with
' ConvertAuthUserSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter. All
' members are Shared and hold no state; the only thing passed down the chain is oAppOption, whose
' BulkFunctionConvertTrueIsColor flag decides between colour and black-only function limits.
Option Explicit On
Option Strict On
Namespace V31toV50.UserAuth

    ''' <summary>æØè´„ÉäÑ</summary>
    Public Class CUser

#Region "œÑêüç╝ë╗Ñ●Ñ½"

        ''' <summary>
        ''' œÑêüç╝ë╗Ñ●Ñ½
        ''' </summary>
        ''' <param name="sourceList">æƒÉÁù╣³°â╚</param>
        ''' <returns>Õ┌ù╞ùÅÅãÉºÉË╞ÈÙÊù╣³°â╚</returns>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            ' The destination collection is always new, so nothing already held by the caller is
            ' touched.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
            Dim item3 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo

            ' Each source item yields exactly one added entry, in source order, built on a fresh
            ' object because ConvertItem gets Nothing as dest. A source item that is Nothing adds
            ' Nothing to the list.
            For Each item3 In sourceList '•╚ê‗
                destList.Add(ConvertItem(item3, Nothing, oAppOption))
            Next


            CreateCollection = destList

        End Function 'CreateCollection

        ''' <summary>
        ''' ì»î┘≈¯ïAî═
        ''' </summary>
        ''' <param name="sourceList">æƒÉÁù╣³°â╚</param>
        ''' <param name="oAppOption">›∙âôùáOPTION</param>
        ''' <returns>Õ┌ñŞÏ╚÷Êãêö</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            ' Holds the destination indices chosen as overwrite targets; ReDim Preserve below
            ' grows it by one slot per match, so it stays Nothing when there is none.
            Dim listRePrintindex() As Integer = Nothing ' ÃÐ╣¯╚¿╣·
            Dim count As Integer = 0 ' ÃÐ╣¯╚¿╣·σÑÆ¸
            ' i2 is both the next target slot to fill and the number of conversions done, which
            ' becomes the return value.
            Dim i2 As Integer = 0

            With destList
                ' Entries are collected only when intStartIndex is at or below .Count - 1. A start
                ' index past the last entry leaves count at zero, so nothing is converted and the
                ' function returns 0.
                If intStartIndex <= .Count - 1 Then
                    ' Only destination entries whose EditFlag is Appended or Modified become
                    ' targets; every other flag hits Continue For and is skipped.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' Õ°═Ù
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ÃØÄÂ
                            Case Else
                                Continue For
                        End Select
                        ' For example, with intStartIndex 0 and destination flags Appended,
                        ' Modified and some other flag, the array becomes {0, 1} and count ends at
                        ' 2.
                        ReDim Preserve listRePrintindex(count)
                        listRePrintindex(count) = i ' ÃÐ╣¯╚¿╣·ߥͼ
                        count += 1
                    Next i
                End If

                If count > 0 Then
                    ' Source items are paired with targets by position: the nth source item
                    ' flagged Rapid, Unchanged or Update overwrites the nth collected destination
                    ' entry. Such source items past the last collected entry are left out.
                    For Each item3 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                        ' Source items are matched only when their v3 EditFlag is Registered or
                        ' Modified; all others are skipped and take no target slot.
                        Select Case item3.EditFlag
                            ' ╦óÑ╣®¸ Ê«╬¬Ã»®¹
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Leaves the loop as soon as every collected target has been
                                ' filled, so extra matching source items are ignored.
                                If i2 >= count Then Exit For
                                ' ConvertItem receives the existing destination entry and writes
                                ' into it, so its return value is not needed. Example: targets {0,
                                ' 1} and source flags Registered, other, Modified, Registered fill
                                ' entry 0 from the first item and entry 1 from the third, then the
                                ' fourth exits, returning 2.
                                ConvertItem(item3, .Item(listRePrintindex(i2)), oAppOption)
                                i2 += 1
                            Case Else
                                Continue For
                        End Select

                    Next
                End If

            End With ' destList

            ' The count of entries overwritten; it is 0 when no targets or no matching source
            ' items were found.
            MoveCollection = i2

        End Function 'MoveCollection

        ''' <summary>
        ''' ïAî═ConvertItem
        ''' </summary>
        ''' <param name="source">Que è∆ù▌≤╣³</param>
        ''' <param name="dest">ùáû¯≈¯ﬂL²╣³</param>
        ''' <param name="oAppOption">ù†ù╗âôùáOPTION</param>
        ''' <returns>ùáû¯≈­Ñ©êö</returns>
        Public Shared Function ConvertItem( _
                        ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, _
                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                            As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo

            ' With no source, nothing is converted and any dest passed in is left unchanged.
            If source Is Nothing Then
                ConvertItem = Nothing
                Exit Function
            End If ' source Is Nothing

            ' CreateCollection always reaches this branch, while MoveCollection passes an existing
            ' entry and so skips it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            End If ' dest Is Nothing

            With dest
                ' }e}÷ìÖÉ╗²³—p¾-À▌ùLÉ▌Æ·Ç╠
                If Not source.AuthUserSetting Is Nothing Then
                    ' The converted setting is a new object that replaces the one dest held, so in
                    ' MoveCollection the entry's earlier setting values are discarded. When the
                    ' source has no setting, dest keeps its own.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If ' Not source.AuthUserSetting Is Nothing

                ' ì÷ù═ÉÅÆΦ¼ïÈÅò--ÆΦÉXê▌Æ·ù█¼¼ € À▌ùLÉ▌Æ·Ç╠
                If Not source.UserAuthData Is Nothing Then
                    ' Writes go into the UserAuthData object dest already holds; no new one is
                    ' created here.
                    With .UserAuthData

                        ' BIDÎ╦
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            ' When the method equals "BiometricAuth", none of these fields are
                            ' copied, so dest keeps whatever authentication data it already had.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Reads source.AuthUserSetting and writes dest.AuthUserSetting, so
                            ' both must be set; the destination here is normally the setting just
                            ' built above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' TotalInformation
                If Not source.AuthCounter Is Nothing Then
                    ' The whole counter object is replaced, so the lists below start empty and are
                    ' rebuilt from the source.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Total Counter
                        Dim j As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each element is converted onto a new object because Nothing is passed as
                        ' dest; order is kept, and an empty source list gives an empty destination
                        ' list.
                        For j = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.TotalCounterList(j), Nothing) _
                            )
                        Next

                        ' Copy Counter
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Copy counters are rebuilt in the same way as the total counters.
                        For j = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing) _
                            )
                        Next

                        ' Print Counter
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Print counters are rebuilt in the same way.
                        For j = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.PrintCounterList(j), Nothing) _
                            )
                        Next

                        ' ScanFax Counter
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' ScanFax counters are rebuilt in the same way.
                        For j = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(j), Nothing) _
                            )
                        Next

                        ' Total Size Counter
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use ConvertSizeCounter, copying SizeCode and Count instead
                        ' of CounterType and Count.
                        For j = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), Nothing) _
                            )
                        Next
                    End With
                End If

                ' ‚m—pâ {“Üñ¥Üïä÷ù╗²ÅÙ’ˆ
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This block runs whatever the null checks above found, and it reads
                    ' source.AuthUserSetting directly.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' ‚m—pâ {“ÅÕgê▌Æ·
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    Dim referGroup As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' Twenty groups numbered "1" to "20" are created here and are not taken from
                    ' the source. They are appended to ReferGroupList, which is not cleared first,
                    ' so any entries dest already held stay ahead of them.
                    For i = 1 To 20
                        referGroup = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroup)
                    Next i
                End With

                ' The v3 flag is mapped to the v5 enum by the shared GetEditFlag helper, so
                ' MoveCollection sees the converted entry with the mapped flag.
                .EditFlag = _
                    DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV50.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = _
                    source.IsExecuteCounterClear
            End With 'dest

            ' When a dest was given, this is the same object the caller passed in, now updated.
            ConvertItem = dest

        End Function 'ConvertItem

        ''' <summary>
        ''' AuthUserSettingÉÅãñÄÂ¢¯VÉêÄÂí»
        ''' </summary>
        ''' <param name="source">Que è∆ù▌≤╣³</param>
        ''' <param name="dest">ùáû¯≈¯ﬂL²╣³</param>
        ''' <returns>ùáû¯≈¯ﬂL²╣³</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                            As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller variable holding Nothing receives the new instance as
            ' well as the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            End If 'dest Is Nothing

            With dest
                ' The scalar fields are copied directly, with no conversion or checks.
                .AuthNo = source.AuthNo ' ù▌ÉëÄÂí»Ü╝▒±
                .UserType = source.UserType ' Ñ”Äş®¹▓«
                .Address = source.Address ' Ç╠Æ·
                .UserName = source.UserName ' ó²³—
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password ' Í▌
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID ' ■·ü╝ê¨♣╬É╚√Á IDÚç
                .TrackName = source.TrackName ' ■·ü╝ê¨♣╬É╚√Á ê¨♣╬
                ' SynchronizedTrack is derived rather than copied: a TrackName of "A" gives "On",
                ' while Nothing or "" gives "Off".
                If Not System.String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' »¿å¹²┴¿╣é{Ïv
                With .FunctionLimit
                    ' The flags are written into the FunctionLimit object dest already holds.
                    ' IsEnableBox is copied, but unlike the other five it gets no string
                    ' counterpart below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint ' ìL¡×
                    .IsEnableScan = source.FunctionLimit.IsEnableScan ' ═Óù¸
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend ' ìL¡×¾èö▓
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy ' é▄½Ò
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend ' FAX¾èö▓
                    .IsEnableBox = source.FunctionLimit.IsEnableBox


                    ' Each of the five string limits follows the same rule: a True flag gives
                    ' "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise,
                    ' and a False flag gives "Off". oAppOption is read only when the flag is True.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' ìLî¤Úd
                With .TotalPrint
                    ' This and the following limit groups are copied field by field into
                    ' sub-objects dest already holds, with values passed through unchanged.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' hìLÉ╗®¸
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' âFìLÉ╗®¸
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' âFÆµÉ╗®¸
                With .ColorSend
                    ' Only IsSend exists on the colour-send group, so that is all that is copied.
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Box
                With .BoxNumberLimit
                    ' All four box-limit fields are copied as they are, with no check that the
                    ' paired flags and values agree.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With 'dest

            ' Returns the same object that dest now refers to.
            ConvertAuthUserSetting = dest

        End Function 'ConvertAuthUserSetting

        ''' <summary>
        ''' TypeCounterÉöÉXÉåÉLï·ù╗
        ''' </summary>
        ''' <param name="source">ât¡╝▒Ñ╣³</param>
        ''' <param name="dest">ùáû¯L²╣³</param>
        ''' <returns>ùáû¯Ñ©êö</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                            As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' A new counter is created only when none is given; ConvertItem always passes Nothing,
            ' so every call there yields a fresh object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If 'dest Is Nothing

            With dest
                ' CounterType and Count are copied unchanged, which preserves counts exactly.
                .CounterType = source.CounterType
                .Count = source.Count
            End With 'dest

            ConvertTypeCounter = dest

        End Function 'ConvertTypeCounter

        ''' <summary>
        ''' SizeCounterÉöÉXÉåÉLï·ù╗
        ''' </summary>
        ''' <param name="source">ât¡╝▒Ñ╣³</param>
        ''' <param name="dest">ùáû¯L²╣³</param>
        ''' <returns>ùáû¯Ñ©êö</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                            As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter, creating a new size counter when
            ' dest is Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            End If 'dest Is Nothing

            With dest
                ' SizeCode and Count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With 'dest

            ConvertSizeCounter = dest

        End Function 'ConvertSizeCounter

#End Region

    End Class
End Namespace
