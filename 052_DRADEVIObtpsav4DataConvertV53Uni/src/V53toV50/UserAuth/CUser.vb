' Converts user authentication records from the V53 data objects to the V50 ones. CreateCollection
' builds a new V50 list by running ConvertItem on each source entry, while MoveCollection writes
' converted entries over chosen positions of an existing V50 list. ConvertItem does the work for
' one entry: it rebuilds the auth user setting through ConvertAuthUserSetting, copies card auth
' data, rebuilds each counter list through ConvertTypeCounter and ConvertSizeCounter, appends
' refer groups and maps the edit flag through CCommon.GetEditFlag. oAppOption is only passed along
' until it reaches CCommon.ConvertFunctionLimitV53toV50forPrint for the three print-related
' function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.Common

Namespace V53toV50.UserAuth
    ''' <summary>
    ''' Holds only Shared functions, so no state is kept between calls.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' The output keeps source order and has one entry per source entry. ConvertItem gets
        ''' Nothing as dest, so each entry is a new V50 object, and a Nothing source entry adds
        ''' Nothing to the list. An empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                               As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            Dim destList As New DataObjectV50.Device.UserAuth.CUserInfoCollection

            Dim sourceItem As DataObjectv53.Device.UserAuth.CUserInfo
            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Returns how many destination entries were overwritten. It works in two passes. The first
        ''' records the indexes, from intStartIndex on, of destination entries flagged Modified or
        ''' Registered. The second converts qualifying source entries into those entries in place.
        ''' destList is ByRef, but the list object itself is never replaced; only its items are
        ''' changed through ConvertItem.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                  ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal intStartIndex As Integer, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' arrayIndex grows by one element per recorded position and stays Nothing when no
            ' position qualifies; the intArrayNum check below keeps it from being read in that
            ' case.
            Dim arrayIndex As Integer() = Nothing
            Dim intArrayNum As Integer = 0
            Dim intSourceNum As Integer = 0
            With destList
                ' Nothing is written unless intStartIndex is at most the last index. For example,
                ' with 5 entries the start must be 0 to 4, or the function returns 0.
                If intStartIndex < .Count Then
                    Dim intCounter As Integer
                    For intCounter = intStartIndex To .Count - 1
                        ' These are the V50 edit flags of the existing entries. Example: with five
                        ' entries flagged Appended, Modified, Registered, Deleted and Modified,
                        ' and intStartIndex 1, positions 1, 2 and 4 are recorded and intArrayNum
                        ' ends at 3.
                        Select Case .Item(intCounter).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                                'ê›íËÉfÅ[É^åüçıÇ≈Ç»Ç©Ç¡ÇΩÅCÇ‹ÇΩÇÕïœçXñ≥
                                ReDim Preserve arrayIndex(intArrayNum)
                                arrayIndex(intArrayNum) = intCounter
                                intArrayNum = intArrayNum + 1
                        End Select
                    Next

                    If intArrayNum > 0 Then
                        With sourceList
                            Dim sourceItem As DataObjectV53.Device.UserAuth.CUserInfo
                            For Each sourceItem In sourceList
                                Select Case sourceItem.EditFlag
                                    ' Each source entry flagged Add, Edit or Delete takes the next
                                    ' collected position in order. Once every collected position
                                    ' is filled, the loop stops.
                                    ' Entries with other flags are skipped and use up no position.
                                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                         DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                         DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                                        If intSourceNum >= intArrayNum Then Exit For
                                        ' Passing the existing entry as dest makes ConvertItem
                                        ' fill that V50 object rather than create one, so its
                                        ' return value is not needed. Continuing the example,
                                        ' three qualifying source entries go to positions 1, 2 and
                                        ' 4 in that order, and the function returns 3.
                                        ConvertItem(sourceItem, destList.Item(arrayIndex(intSourceNum)), oAppOption)
                                        intSourceNum = intSourceNum + 1
                                End Select
                            Next
                        End With
                    End If
                End If
            End With

            ' This is 0 when intStartIndex is out of range or no destination position qualified.
            ' It is less than intArrayNum when the source runs out of qualifying entries first.
            Return intSourceNum
        End Function
        ''' <summary>
        ''' Returns Nothing for a Nothing source. When dest is given, that same object is filled and
        ''' returned, but parts such as AuthUserSetting and AuthCounter are replaced by new objects
        ''' rather than merged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                               ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                               ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a fresh setting, so any
                ' AuthUserSetting that dest held before is discarded.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other
                        ' DeviceAuthMethod, the V50 UserAuthData fields keep whatever dest already
                        ' had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' This runs after ConvertAuthUserSetting, which does not copy
                            ' CardAuthData, so card data reaches the V50 setting only on this
                            ' path.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object and new lists are made on each call, so counts from a
                    ' reused dest are never mixed with source counts. When source.AuthCounter is
                    ' Nothing, dest.AuthCounter is left as it was.
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intCount As Integer = 0
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies SizeCode
                            ' and Count; the four lists above copy CounterType and Count.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next
                    End With

                    Dim intIndex As Integer
                End If

                ' The refer level is copied here because ConvertAuthUserSetting does not carry
                ' ReferLicence.
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oReferGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups are appended with ReferGroupNo "1" to "20" as strings; no
                    ' group data is read from source.
                    For intIndex = 1 To 20
                        oReferGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferGroup.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(oReferGroup)
                    Next
                End With


                ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned,
                ' because V53 and V50 declare separate EEditFlag types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' dest is ByRef, so when Nothing is passed the caller's variable also receives the new
        ''' object. source and its parts (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit,
        ''' BoxNumberLimit) are read without checks, and the same parts of dest must already exist.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
                .IconID = source.IconID
                .AccountStop = source.AccountStop


                ' For TotalPrint only the limit and its on flag are carried; no IsPrint flag is
                ' copied.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' EnableCopy2, EnablePrint2 and EnablePrintSend2 pass through CCommon with
                    ' oAppOption, so their V50 values can depend on application options.
                    ' EnableScan2 and EnableFaxSend2 are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV53toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV53toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV53toV50forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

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
        ''' Copies CounterType and Count. A Nothing dest is replaced with a new object, and because
        ''' dest is ByRef the caller sees that object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectv50.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies SizeCode and Count in the same way as ConvertTypeCounter, creating dest when it
        ''' is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectv50.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
