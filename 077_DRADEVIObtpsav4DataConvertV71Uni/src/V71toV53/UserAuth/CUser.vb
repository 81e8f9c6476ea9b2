' Converts V71 user authentication entries into V53 ones, either by building a new V53 collection
' or by writing into chosen slots of an existing one. Both collection methods send every entry
' through ConvertItem. ConvertItem hands the settings block to ConvertAuthUserSetting and each
' counter to ConvertTypeCounter or ConvertSizeCounter. It creates the destination only when none
' is passed, so the same code serves both the create path and the overwrite path. The application
' options object is passed down unchanged and is used only for the three print-related function
' limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V71toV53.UserAuth
    ''' <summary>
    ''' Copies user authentication entries from the V71 data objects into the V53 data objects,
    ''' either into new entries or into existing destination entries.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Converts each source entry, in order, into a newly created V53 entry with no filtering,
        ''' so the result has one entry per source entry. A Nothing source entry adds Nothing,
        ''' because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim returnList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                returnList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return returnList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer

            'コピー先でEditFlagが有効なIndexMap作成。変換結果を格納するインデックス
            Dim i As Integer
            Dim intTargetIndexMap() As Integer = Nothing
            Dim intTargetCount As Integer = 0
            Dim intIndex As Integer = 0

            With destList
                ' Runs only when intStartIndex is at most Count - 1; otherwise nothing is converted
                ' and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Example: take intStartIndex 2 and destination flags Modified, Registered,
                    ' Appended, Deleted at indices 2 to 5. The map becomes [2, 4] and
                    ' intTargetCount becomes 2. Three qualifying source entries then fill slots 2
                    ' and 4, the third reaches the Exit For, and 2 is returned.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The map grows by one slot per match, so its length always equals
                                ' intTargetCount. It stays Nothing when nothing matches, and the
                                ' check below guards that case.
                                ReDim Preserve intTargetIndexMap(intTargetCount)
                                intTargetIndexMap(intTargetCount) = i
                                intTargetCount = intTargetCount + 1
                        End Select
                    Next

                    If intTargetCount > 0 Then
                        ' Source entries with any other flag are passed over and do not use up a
                        ' slot.
                        For Each Item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                            Select Case Item.EditFlag
                                ' Entries are paired in order: the nth source entry flagged Add,
                                ' Edit or Verification overwrites the destination entry at the nth
                                ' map position, and such source entries beyond
                                ' intTargetCount are not written.
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If intIndex >= intTargetCount Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' the slot keeps the same object while its content changes.
                                    ' ConvertItem still swaps in a new AuthUserSetting, and a new
                                    ' AuthCounter when the source has one.
                                    ConvertItem(Item, .Item(intTargetIndexMap(intIndex)), oAppOption)
                                    intIndex = intIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' intIndex counts only the entries actually written, so it also serves as the return
            ' value.
            Return intIndex
        End Function


        ''' <summary>
        ''' Returns Nothing when source is Nothing; otherwise returns the filled destination,
        ''' creating it when dest is Nothing. Because dest is ByVal, a newly created object reaches
        ''' the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            Dim i As Integer
            Dim intDefaultGroupCount As Integer
            Dim objDefaultUserReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            End If

            ''Begin 2012.01.20
            ' AuthNo、UserTypeはSet時に変換元情報が取得できないため
            ' 変換時にセットするのではなく、viewでセットするよう変更。
            ''End 2012.01.20

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so any
                ' AuthUserSetting the destination held before is replaced rather than merged.
                ' Every later write to dest.AuthUserSetting depends on this line running first,
                ' including the card data and the refer licence settings.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With dest.UserAuthData
                        ' Only the method value "CardAuth" copies the card fields. For any other
                        ' method, dest.UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' The card data is copied straight from the source's settings onto the
                            ' settings object created above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                ' When the source has no counter block, dest.AuthCounter is not touched, so an
                ' existing destination keeps its old counters.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthCounter

                    'AuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        '【○】
                        i = 0
                        ' Each counter list is built anew and filled in source order, so entries
                        ' already in a destination list are dropped rather than merged. Each entry
                        ' carries over only its counter type and count.
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        '【○】
                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        '【○】
                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        '【○】
                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        '【○】
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' Only the enable switch and the level are copied here. The source's refer group
                ' list is not read.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'ReferGroupSetされていない場合、Group01～20デフォルト値設定(通常ありえない)
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 entries on every call, numbered "1" to "20" through ToString, so
                    ' with no leading zeros, and sets no other field. Because AuthUserSetting was
                    ' created fresh above, the entries land on that new object's list.
                    For intDefaultGroupCount = 1 To 20
                        objDefaultUserReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objDefaultUserReferLicenceGroup.ReferGroupNo = intDefaultGroupCount.ToString
                        .ReferGroupList.Add(objDefaultUserReferLicenceGroup)
                    Next
                End With

                ' The flag goes through CCommon.GetEditFlag rather than a direct assignment
                ' because V71 and V53 each have their own EEditFlag enum.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the settings fields one to one into dest, creating dest when it is Nothing;
        ''' because dest is ByRef, the caller's variable receives the new object. Nested blocks such
        ''' as TotalPrint, FunctionLimit and BoxNumberLimit are written into the objects dest
        ''' already holds, not replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            'AuthUserSetting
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
                'ColorSend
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

                    ' The three print-related limits are mapped through CCommon using the
                    ' application options. The scan and fax send values below are copied
                    ' unchanged.
                    .EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV53.Common.CCommon.ConvertFunctionLimitV71toV53forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV53.Common.CCommon.ConvertFunctionLimitV71toV53forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV53.Common.CCommon.ConvertFunctionLimitV71toV53forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)

                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' each keeps its source value.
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
        ''' Creates dest when it is Nothing (ByRef, so the caller's variable is set too), then
        ''' copies the counter type and the count.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function

    End Class

End Namespace
