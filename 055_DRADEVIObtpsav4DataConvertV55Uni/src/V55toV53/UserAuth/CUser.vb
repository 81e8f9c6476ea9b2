' Converts V55 user-authentication records into their V53 counterparts, either by building a fresh
' V53 collection or by overwriting selected entries of an existing one. CreateCollection and
' MoveCollection both route each user through ConvertItem. ConvertItem fills the V53 user from the
' V55 one, calling ConvertAuthUserSetting for the settings block and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. The CAppOption argument is passed down only to affect
' how the copy, print and print-send function limits are translated. No state is kept between
' calls; every method is Shared and works only on the objects it is given.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV53.UserAuth

    ''' <summary>
    ''' Holds only Shared conversion functions and no fields, so callers use it without creating an
    ''' instance.
    ''' </summary>
    Public Class CUser


        ''' <summary>
        ''' CUserInfoCollectionへの変換メソッドです
        ''' </summary>
        ''' <param name="sourceList">変換対象のCUserInfoCollection</param>
        ''' <returns>変換後のCUserInfoCollection</returns>
        ''' <remarks>sourceListと要素数が等しいCUserInfoCollectionを生成し返します</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) _
                                                        As DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' A new V53 collection is filled in source order with one entry per source item, so
            ' the result has the same count as sourceList.
            Dim destList As New DataObjectV53.Device.UserAuth.CUserInfoCollection

            For Each item As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V53 user for each
                ' item; a Nothing source item comes back as Nothing and is handed to Add
                ' unchanged.
                destList.Add(CUser.ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList

        End Function


        ''' <summary>
        ''' CUserInfoCollectionへの変換メソッドです
        ''' </summary>
        ''' <param name="sourceList">変換対象のCUserInfoCollection</param>
        ''' <param name="destList">変換先のCUserInfoCollection</param>
        ''' <returns>処理が成功した要素数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) _
                                              As Integer
            Dim i As Integer
            Dim j As Integer
            Dim counter As Integer
            ' indexList holds the destination positions chosen for overwriting; it stays Nothing
            ' until the first match, and j tracks how many positions it holds.
            Dim indexList() As Integer = Nothing

            j = 0
            ' counter counts the source items written and doubles as the read position into
            ' indexList.
            counter = 0

            '処理対象のインデックス列を取得
            With destList
                ' Indices are gathered only when intStartIndex is at most Count - 1. If it is
                ' beyond the last index, nothing is converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Scans from intStartIndex to the end of destList, so entries before the start
                    ' index are never selected.
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries whose EditFlag is Modified are recorded, and
                        ' the array grows by one slot per match.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                '配列の要素数を加算
                                ReDim Preserve indexList(j)
                                '配列にデータ追加
                                indexList(j) = i
                                j += 1
                        End Select
                    Next

                    '処理対象が存在した場合
                    If j > 0 Then
                        ' Source items whose EditFlag is NoEdit, Create or Updated are paired by
                        ' position with the collected destination indices. The nth such source
                        ' item is written into the nth Update/Updated destination entry. Such
                        ' source items beyond the collected indices are not written.
                        For Each Item As DataObjectV55.Device.UserAuth.CUserInfo In sourceList

                            ' Only source items flagged Registered, Appended or Modified take
                            ' part; other source items are skipped without advancing counter.
                            ' Example: destList has 5 entries, intStartIndex is 1 and entries 2
                            ' and 4 are Modified, so indexList is {2, 4}. With source flags
                            ' Modified, another flag, Appended and Registered, the first item goes
                            ' into entry 2 and the third into entry 4. The fourth then finds
                            ' counter >= j and ends the loop, returning 2.
                            Select Case Item.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered _
                                        , DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended _
                                        , DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                                    'データがあった
                                    If counter >= j Then Exit For
                                    ' The existing destination entry is passed as dest, so
                                    ' ConvertItem overwrites it in place instead of creating a new
                                    ' one; the return value is not needed.
                                    CUser.ConvertItem(Item, destList.Item(indexList(counter)), oAppOption)

                                    counter += 1

                            End Select

                        Next

                    End If
                End If

            End With

            ' counter is the number of destination entries overwritten, never more than the number
            ' of indices gathered.
            Return counter

        End Function


        ''' <summary>
        ''' CUserInfoへの変換メソッドです
        ''' </summary>
        ''' <param name="source">変換対象のCUserInfo</param>
        ''' <param name="dest">変換先のCUserInfo</param>
        ''' <returns>変換後のCUserInfo</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) _
                                                As DataObjectV53.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing without touching dest; otherwise dest is created
            ' when absent and is returned filled.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CUserInfo


            Dim i As Integer
            Dim index As Integer
            Dim userReferLicenceGroupList As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' Passing Nothing forces a brand-new settings object, so any AuthUserSetting
                ' already on dest is replaced rather than updated, including when MoveCollection
                ' supplies an existing dest.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only when the device method equals the
                        ' string CardAuth; for any other method dest.UserAuthData keeps whatever
                        ' it already held, and CardAuthData is not carried over.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            'IRidium#4014対処
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If
                    End With
                End If

                ' When the source has no counters, dest.AuthCounter is left as it was; otherwise
                ' it is rebuilt from scratch.
                If source.AuthCounter IsNot Nothing Then

                    .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0

                        ' Each counter list is a new collection filled index by index in source
                        ' order, so reusing an existing dest never accumulates old entries.
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        ' Size counters go through ConvertSizeCounter, which copies size code and
                        ' count, while the four lists above use ConvertTypeCounter for counter
                        ' type and count.
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With
                End If

                'iRidium#11799
                'ユーザー参照権を日本仕様に変える
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer-level values are written onto the AuthUserSetting that was freshly
                    ' created by ConvertAuthUserSetting earlier in this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    ' The Do...Loop While body runs before the test, so with index starting at 1
                    ' it appends exactly 20 groups numbered "1" through "20" as strings; the
                    ' source's group list is not read here.
                    index = 1
                    Do
                        userReferLicenceGroupList = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        userReferLicenceGroupList.ReferGroupNo = index.ToString()
                        .ReferGroupList.Add(userReferLicenceGroupList)
                        index += 1
                    Loop While (index <= 20)

                End With


                ' EditFlag goes through CCommon.GetEditFlag to map the V55 value onto the V53
                ' enumeration, while IsExecuteCounterClear is copied as is.
                .EditFlag = DataConvertV55.UnityToUnity.V55toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証ユーザー設定
        ''' </summary>
        ''' <returns>認証ユーザー設定</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) _
                                                            As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting


            ' dest is ByRef, so a caller that passes a Nothing variable receives the newly created
            ' object in that variable as well as in the return value.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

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


                ' The nested blocks are not replaced; their members are assigned on the objects
                ' dest already holds, which therefore have to be non-Nothing, and the same holds
                ' for each block read from source.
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
                    ' Copy, print and print-send limits go through
                    ' CCommon.ConvertFunctionLimitV55toV53forPrint together with oAppOption,
                    ' whereas the scan and fax-send limits below are copied unchanged.
                    .EnableCopy2 = DataConvertV55.UnityToUnity.V55toV53.Common.CCommon.ConvertFunctionLimitV55toV53forPrint(source.FunctionLimit.EnableCopy2, _
                                                                                 oAppOption)
                    .EnablePrint2 = DataConvertV55.UnityToUnity.V55toV53.Common.CCommon.ConvertFunctionLimitV55toV53forPrint(source.FunctionLimit.EnablePrint2, _
                                                                                 oAppOption)
                    .EnablePrintSend2 = DataConvertV55.UnityToUnity.V55toV53.Common.CCommon.ConvertFunctionLimitV55toV53forPrint(source.FunctionLimit.EnablePrintSend2, _
                                                                                 oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so all
                ' four box-number fields follow the source.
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
        ''' タイプ別カウンタ
        ''' </summary>
        ''' <param name="source">変換対象のCTypeCounter</param>
        ''' <param name="dest">変換先のCTypeCounter</param>
        ''' <returns>変換後のCTypeCounter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                                         As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' A new counter is made only when dest is Nothing; a supplied dest is overwritten, and
            ' because dest is ByRef the caller's variable sees the new object.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function


        ''' <summary>
        ''' タイプ別カウンタ
        ''' </summary>
        ''' <param name="source">変換対象のCSizeCounter</param>
        ''' <param name="dest">変換先のCSizeCounter</param>
        ''' <returns>変換後のCSizeCounter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                                        As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter: it allocates dest if absent, then
            ' copies the size code and count.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
