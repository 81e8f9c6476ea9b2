' Converts V53 user-authentication records into their V42 counterparts. CreateCollection builds a
' fresh collection, and MoveCollection overwrites existing V42 entries in place. Both routes go
' through ConvertItem, which rebuilds the per-user setting with ConvertAuthUserSetting, copies
' card authentication data, rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag. The application option is passed down every call but
' is read only inside ConvertAuthUserSetting, where it decides how "BlackOnly" function
' permissions become V42 booleans. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V53toV42.UserAuth
    Public Class CUser

        ''' <summary>
        ''' 引数のリストより型変換されたリスト
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <returns>型変換されたリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
            ' Each source entry is converted with a Nothing destination, so every result item is a
            ' newly created V42 object. Entries keep their source order, and an empty source gives
            ' an empty collection. A Nothing source entry makes ConvertItem return Nothing, and
            ' that Nothing is what gets passed to Add.
            Dim oResult As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
            Dim oSourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

            For Each oSourceItem In sourceList
                oResult.Add(ConvertItem(oSourceItem, Nothing, oAppOption))
            Next oSourceItem
            CreateCollection = oResult
        End Function

        ''' <summary>
        ''' 型変換(追加、更新、削除)
        ''' </summary>
        ''' <param name="sourceList">型変換元</param>
        ''' <param name="destList">型変換先</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">アプリケーション・オプション</param>
        ''' <returns>型変換件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                              As Integer
            Dim intTempDestLast As Integer
            ' Positions in destList that may be overwritten. The array grows by one element per
            ' hit and stays Nothing when none are found.
            Dim intDestIndexTable() As Integer = Nothing
            Dim intCreateCount As Integer = 0
            Dim intReplaceCount As Integer = 0
            Dim oSourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            With destList

                ' 更新、削除の場合
                If intStartIndex < .Count Then
                    ' First pass: record, in ascending order, every destination position from
                    ' intStartIndex onward whose entry is flagged Modified or Deleted. Entries
                    ' with any other flag are never reused.
                    For intTempDestLast = intStartIndex To .Count - 1
                        Select Case .Item(intTempDestLast).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified _
                                , DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intDestIndexTable(intReplaceCount)
                                intDestIndexTable(intReplaceCount) = intTempDestLast
                                intReplaceCount += 1
                            Case Else
                                ' No Process
                        End Select
                    Next intTempDestLast

                    ' 作成処理
                    If intReplaceCount > 0 Then
                        ' Second pass: source items flagged Appended, Registered or Modified are
                        ' written into the recorded slots in order, always starting from the first
                        ' source item. Example: destList has five entries, intStartIndex is 2, and
                        ' the flags at positions 2 to 4 are Modified, another flag, and Deleted,
                        ' so the table is {2, 4}. Source items A (Appended), B (another flag), C
                        ' (Modified) and D (Registered) then put A into slot 2 and C into slot 4,
                        ' D hits the limit, the loop ends, and 2 is returned.
                        For Each oSourceItem In sourceList
                            Select Case oSourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The limit is checked only when a qualifying source item
                                    ' appears, so surplus source items are dropped rather than
                                    ' appended to destList.
                                    If intCreateCount >= intReplaceCount Then Exit For
                                    ' The existing destination object is updated in place and
                                    ' keeps its position in destList, so ConvertItem's return
                                    ' value is not needed here.
                                    ConvertItem(oSourceItem, .Item(intDestIndexTable(intCreateCount)), oAppOption)
                                    intCreateCount += 1
                            End Select
                        Next oSourceItem
                    End If
                End If
            End With
            ' The count returned is the number of destination entries overwritten, never more than
            ' the number of Modified or Deleted slots found.
            MoveCollection = intCreateCount
        End Function

        ''' <summary>
        ''' 補完処理
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <param name="oAppOption">アプリケーション・オプション</param>
        ''' <returns>補完された変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo _
                                           , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo _
                                           , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and leaves dest untouched, even when dest was
            ' supplied.
            If source Is Nothing Then Return Nothing

            ' With a supplied dest, that same object is filled and returned, which is what lets
            ' MoveCollection ignore the return value.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting, so any
                ' AuthUserSetting that dest already held is replaced rather than merged. The later
                ' ReferLicence writes and the CardAuthData copy all go into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                Dim oUserAuthData As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserAuthData

                ' UserAuthData
                If Not source.UserAuthData Is Nothing Then
                    ' Card fields are written into the UserAuthData object the destination already
                    ' holds, not into a new one. When DeviceAuthMethod is anything other than
                    ' "CardAuth", that object keeps its previous values.
                    oUserAuthData = .UserAuthData
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        oUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        oUserAuthData.AuthNo = source.UserAuthData.AuthNo
                        oUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                        oUserAuthData.AuthData = source.UserAuthData.AuthData
                        oUserAuthData.CardType = source.UserAuthData.CardType

                        ' CardAuthData is copied here because ConvertAuthUserSetting, which built
                        ' the setting above, does not copy it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                    oUserAuthData = Nothing
                End If

                Dim oDestCounter As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthCounter

                ' AuthCounter
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any the destination had, so counters are never
                    ' merged with earlier values. Without a source AuthCounter, the destination's
                    ' counter is left as it was.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthCounter
                    oDestCounter = .AuthCounter
                    oDestCounter.AuthNo = source.AuthCounter.AuthNo
                    oDestCounter.UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0


                    ' Each of the five counter lists is recreated and filled entry by entry in
                    ' source order. An empty source list leaves an empty destination list.
                    oDestCounter.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        oDestCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    oDestCounter.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        oDestCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    oDestCounter.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        oDestCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    oDestCounter.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        oDestCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    oDestCounter.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        oDestCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                    oDestCounter = Nothing
                End If

                ' AuthUserSetting.ReferLicence.ReferLevelSetting
                Dim oReferLevel As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserReferLevelSetting
                ' Only the level switch and the level value are copied from the source. The target
                ' objects belong to the setting created at the top of this method.
                oReferLevel = .AuthUserSetting.ReferLicence.ReferLevelSetting
                oReferLevel.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                oReferLevel.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                oReferLevel = Nothing

                ' AuthUserSetting.ReferLicence.ReferGroupSettingList.ReferGroupList
                Dim oReferGroup As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserReferGroupSetting
                Dim oReferGroupList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                Dim intGroupNo As Integer

                ' The group list is not copied from the source. Instead, twenty entries numbered
                ' "1" to "20" as text are appended to the new setting's ReferGroupList, each
                ' carrying only its number.
                oReferGroup = .AuthUserSetting.ReferLicence.ReferGroupSetting

                For intGroupNo = 1 To 20
                    oReferGroupList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oReferGroupList.ReferGroupNo = intGroupNo.ToString
                    oReferGroup.ReferGroupList.Add(oReferGroupList)
                Next
                oReferGroup = Nothing

                ' The V53 edit flag is translated by the shared V53-to-V42 helper rather than
                ' copied directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V53toV42.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' 型変換(CAuthUserSetting)
        ''' </summary>
        ''' <param name="source">変換元(CAuthUserSetting)</param>
        ''' <param name="dest">変換先(CAuthUserSetting)</param>
        ''' <param name="oAppOption">アプリケーション・オプション</param>
        ''' <returns>変換先(CAuthUserSetting)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, when it is Nothing the new object is also written back to the
            ' caller's variable. Unlike ConvertItem, this method reads source without a Nothing
            ' check. The nested objects of dest (TotalPrint, BwPrint and the rest) are filled in
            ' place, so they must already exist.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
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
                .IconID = source.IconID
                .AccountStop = source.AccountStop

                Dim oTotalPrint As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTotalPrint
                ' The limit objects are written through their existing instances on dest; the
                ' local variables only shorten the paths.
                oTotalPrint = .TotalPrint
                oTotalPrint.Limit = source.TotalPrint.Limit
                oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                oTotalPrint = Nothing

                Dim oBwPrint As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CBwPrint
                oBwPrint = .BwPrint
                oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                oBwPrint.IsPrint = source.BwPrint.IsPrint
                oBwPrint.Limit = source.BwPrint.Limit
                oBwPrint = Nothing

                Dim oColorPrint As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CColorPrint
                oColorPrint = .ColorPrint
                oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                oColorPrint.IsPrint = source.ColorPrint.IsPrint
                oColorPrint.Limit = source.ColorPrint.Limit
                oColorPrint = Nothing

                Dim oColorSend As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserColorSend
                oColorSend = .ColorSend
                oColorSend.IsSend = source.ColorSend.IsSend
                oColorSend = Nothing

                Dim oFunctionLimit As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CFunctionLimit
                Dim oSourceFunctionLimit As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
                oFunctionLimit = .FunctionLimit
                ' These direct copies set the initial permissions. The five for print, scan,
                ' print-send, copy and fax-send are overwritten below from the string-valued
                ' fields. Box, manual address input, USB scan, authentication device, mobile
                ' print, USB read and web browser keep the copied values.
                oFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
                oFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
                oFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                oFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
                oFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                oFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox

                oFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                oFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                oFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                oFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                oFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                oFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                oSourceFunctionLimit = source.FunctionLimit
                ' Each string permission maps to a V42 boolean. "All" gives True, "BlackOnly"
                ' gives the value of the option BulkFunctionConvertBluckOnlyIsTrue, and any other
                ' value, including Nothing, gives False. Example: EnableCopy2 = "BlackOnly" with
                ' the option False makes IsEnableCopy False even when the source IsEnableCopy was
                ' True.
                If oSourceFunctionLimit.EnablePrint2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If
                ElseIf oSourceFunctionLimit.EnablePrint2 = "All" Then
                    dest.FunctionLimit.IsEnablePrint = True
                Else
                    dest.FunctionLimit.IsEnablePrint = False
                End If
                If oSourceFunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else

                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If
                ElseIf oSourceFunctionLimit.EnablePrintSend2 = "All" Then

                    dest.FunctionLimit.IsEnablePrintSend = True
                Else
                    dest.FunctionLimit.IsEnablePrintSend = False
                End If
                If oSourceFunctionLimit.EnableCopy2 = "BlackOnly" Then

                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else

                        dest.FunctionLimit.IsEnableCopy = False
                    End If
                ElseIf oSourceFunctionLimit.EnableCopy2 = "All" Then

                    dest.FunctionLimit.IsEnableCopy = True
                Else
                    dest.FunctionLimit.IsEnableCopy = False
                End If
                If oSourceFunctionLimit.EnableScan2 = "BlackOnly" Then

                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else

                        dest.FunctionLimit.IsEnableScan = False
                    End If

                ElseIf oSourceFunctionLimit.EnableScan2 = "All" Then
                    dest.FunctionLimit.IsEnableScan = True
                Else
                    dest.FunctionLimit.IsEnableScan = False
                End If
                If oSourceFunctionLimit.EnableFaxSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                ElseIf oSourceFunctionLimit.EnableFaxSend2 = "All" Then
                    dest.FunctionLimit.IsEnableFaxSend = True
                Else
                    dest.FunctionLimit.IsEnableFaxSend = False
                End If

                ' After the permission mapping, colour send, colour print and black-and-white
                ' print are forced to True, replacing the values copied from the source earlier in
                ' this method.
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True

                oSourceFunctionLimit = Nothing
                oFunctionLimit = Nothing

                Dim oBoxNumberLimit As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserBoxLimit
                ' All four box-limit fields, the flag and limit pair as well as LimitOn and
                ' LimitValue, are copied unchanged.
                oBoxNumberLimit = .BoxNumberLimit
                oBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                oBoxNumberLimit.Limit = source.BoxNumberLimit.Limit
                oBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                oBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
                oBoxNumberLimit = Nothing
            End With
            ConvertAuthUserSetting = dest
        End Function

        ''' <summary>
        ''' 型変換(CTypeCounter)
        ''' </summary>
        ''' <param name="source">変換元(CTypeCounter)</param>
        ''' <param name="dest">変換先(CTypeCounter)</param>
        ''' <returns>変換先(CTypeCounter)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' Because dest is ByRef, a Nothing dest is replaced by a new counter that the caller's
            ' variable also receives. Only the counter type and count are copied, and source is
            ' read without a Nothing check.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            ConvertTypeCounter = dest
        End Function

        ''' <summary>
        ''' 型変換(CSizeCounter)
        ''' </summary>
        ''' <param name="source">変換元(CSizeCounter)</param>
        ''' <param name="dest">変換先(CSizeCounter)</param>
        ''' <returns>変換先(CSizeCounter)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and the count.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            ConvertSizeCounter = dest
        End Function
    End Class
End Namespace
