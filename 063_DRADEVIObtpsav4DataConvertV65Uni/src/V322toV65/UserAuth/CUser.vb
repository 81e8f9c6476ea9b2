' Converts user-authentication records from the V322 data objects into V65 data objects.
' CreateCollection builds a new V65 list from a V322 list, while MoveCollection writes changed
' V322 users over existing V65 entries, pairing them in order. Both go through ConvertItem for
' each user, and ConvertItem calls ConvertAuthUserSetting for the settings and ConvertTypeCounter
' and ConvertSizeCounter for each counter entry. The options object is passed down only to choose
' the "All" or "BlackOnly" values of the second function-limit parameters.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports datacommon = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace V322toV65.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Converts every source item into a new destination object, because Nothing is passed as
        ''' the destination. An empty source gives an empty list. A Nothing item in the source adds
        ''' Nothing to the list, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection _
                                            , ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            ) As DataObjectV65.Device.UserAuth.CUserInfoCollection
            Dim destList = New DataObjectV65.Device.UserAuth.CUserInfoCollection
            For Each oItemSource As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(oItemSource, Nothing, oAppOption))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Overwrites destination entries in place and returns how many it wrote. For example, if
        ''' the destination flags from intStartIndex 2 are Modified at index 2, unchanged at 3 and
        ''' Appended at 4, the slots are [2, 4]. With three changed source items, the first goes to
        ''' index 2, the second to index 4, and the third is dropped, so the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection _
                                            , ByRef destList As DataObjectV65.Device.UserAuth.CUserInfoCollection _
                                            , ByVal intStartIndex As Integer _
                                            , ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            ) As Integer

            Dim i As Integer
            ' The slot array grows by one element per matching entry through ReDim Preserve. It
            ' stays Nothing when nothing matches, which is why step ② first checks
            ' intDestIndexCounter > 0.
            Dim intDestIndexList() As Integer = Nothing
            Dim intDestIndexCounter As Integer = 0
            Dim intSourceIndexCounter As Integer = 0

            With destList
                '-----------------------------------------------------------
                '   ①　移し先の配列に変更データがあるかチェックする
                '-----------------------------------------------------------
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' The Modified and Appended cases have empty bodies, so they drop out of
                        ' the Select and record the index. Every other flag skips the entry
                        ' through Continue For.
                        Select Case destList(i).EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intDestIndexList(intDestIndexCounter)
                        intDestIndexList(intDestIndexCounter) = i
                        intDestIndexCounter += 1
                    Next

                    '-----------------------------------------------------------
                    '   ②　変更データがあればKeyをキーにして変換処理
                    '-----------------------------------------------------------
                    If intDestIndexCounter > 0 Then
                        For Each oItemSource As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                            Select Case oItemSource.EditFlag
                                ' Deleted source items also take a destination slot and are
                                ' converted like the others. Unchanged source items are skipped
                                ' and take no slot.
                                Case datacommon.EEditFlag.Appended, datacommon.EEditFlag.Modified, datacommon.EEditFlag.Deleted
                                    '   ②－（イ）　変換元データに変更があれば、移し先をキーにして移し先データをチェックする
                                    If intSourceIndexCounter >= intDestIndexCounter Then Exit For
                                    ' The result is discarded because ConvertItem fills and
                                    ' returns the same destination object that is passed to it.
                                    Call ConvertItem(oItemSource, destList(intDestIndexList(intSourceIndexCounter)), oAppOption)
                                    intSourceIndexCounter += 1
                            End Select
                        Next
                    End If

                End If
            End With
            Return intSourceIndexCounter
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo _
                                 , ByVal dest As DataObjectV65.Device.UserAuth.CUserInfo _
                                 , ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                 ) As DataObjectV65.Device.UserAuth.CUserInfo


            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.CUserInfo
            End If

            With dest
                If source.AuthUserSetting IsNot Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so
                    ' the destination's settings are replaced rather than merged.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' For biometric authentication none of these fields are copied, so the
                        ' destination keeps its previous UserAuthData values and CardAuthData.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must run after the settings are replaced above; otherwise the
                            ' copied card data would be lost along with the old settings object.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With


                End If

                If source.AuthCounter IsNot Nothing Then
                    ' The counter block is rebuilt from scratch, so no counter entries from the
                    ' old destination are kept.
                    .AuthCounter = New DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        Dim intCount As Integer
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' COPY
                        intCount = 0
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is copied entry by entry up to Count - 1, so an empty source
                        ' list leaves an empty destination list.
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            Call .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            Call .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
                        Next

                        ' PRINT
                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            Call .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
                        Next
                        ' SCAN
                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            Call .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next
                        ' SizeCounter
                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            Call .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next
                    End With
                End If


                ' The refer level flag and value are copied directly from the source settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Do…Loop Until tests after the body, so the loop adds exactly 20 groups
                    ' numbered "1" through "20". These are appended to the list that is already
                    ' there.
                    Dim iCount As Integer = 1

                    Do


                        Dim oItem As CUserReferLicenceGroup
                        oItem = New CUserReferLicenceGroup
                        oItem.ReferGroupNo = iCount.ToString

                        .ReferGroupList.Add(oItem)

                        iCount += 1
                    Loop Until iCount > 20
                End With

                ' The V322 flag goes through GetEditFlag before it is stored, because the
                ' destination field has the V65 flag type.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Copies the settings field by field. Because dest is ByRef, a caller that passes a
        ''' Nothing variable gets back the new object in that variable as well as in the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting _
                                                     , ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting _
                                                     , ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                     ) As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName

                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' SynchronizedTrack comes from the copied track name: for example, "Sales" gives
                ' "On", and Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                ' Function Limit

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Deviece側の設定によって decice2 parameter設定を行う 　
                    If (source.FunctionLimit.IsEnablePrint) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnablePrintSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableScan) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        .EnableScan2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableCopy) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If

                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableFaxSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If

                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With


                ' Total Print
                With .TotalPrint
                    ' The total, black-and-white and color print limits are copied value for
                    ' value, with no change to their ranges.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' BW Print

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' Color Send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both pairs of box-count limit fields are copied, IsLimitOn and Limit as well as
                ' LimitOn and LimitValue.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue


                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies only CounterType and Count. A new counter is created when dest is Nothing, and
        ''' ByRef passes that object back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter _
                                         , ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter _
                                         ) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            ' 機能の追加によりDtoのXML要素が追加された。移行元にない場合は移行元の初期状態を設定する。
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies only SizeCode and Count into the given counter, or into a new one that is also
        ''' passed back through the ByRef parameter when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter _
                                         , ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter _
                                         ) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            ' 機能の追加によりDtoのXML要素が追加された。移行元にない場合は移行元の初期状態を設定する。
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
