' Converts user-authentication records from the V53 data objects into their V51 equivalents, field
' by field. CreateCollection builds a fresh V51 list. MoveCollection instead writes into chosen
' items of an existing V51 list. Both go through ConvertItem. ConvertItem in turn calls
' ConvertAuthUserSetting for the settings block and ConvertTypeCounter and ConvertSizeCounter for
' each counter entry. The V53-to-V51 rules for edit flags and the versioned function limits are
' taken from CCommon. Those rules depend on the application options passed down the chain.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV51.Common

Namespace V53toV51.UserAuth
Public Class CUser

    ''' <summary>
    ''' Builds a new V51 list with one entry per source item, in source order. A Nothing source item
    ''' yields a Nothing entry, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection _
                                           , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

        For Each sourceItem In sourceList
            ' Passing Nothing as the destination makes ConvertItem allocate a new V51 object, so
            ' no existing record is touched.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Writes Modified source items, in order, into the Modified slots of destList that lie at or
    ''' after intStartIndex, and returns how many were written. Example: with slots 6 and 8 Modified
    ''' and start 5, idx becomes {6,8}. The first two Modified source items then go into slots 6 and
    ''' 8, a third ends the loop, and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                              As Integer

        Dim i As Integer
        Dim cnt As Integer
        ' Holds the positions of the qualifying destination slots. It grows by one element for
        ' each slot found, so its length always equals cnt.
        Dim idx() As Integer = Nothing
        cnt = 0

        ' Counts the source items already written. It doubles as the index of the next free slot
        ' in idx, so it is also the return value.
        Dim idx2 As Integer = 0
        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

        'AddItemのみ移行対象とする
        '移行先ListよりもMax User Number(Startindex)が大きいItemのみ対象とする
        With destList
            ' Runs only when at least one slot exists from intStartIndex on. With Count = 10 and
            ' intStartIndex = 8, slots 8 and 9 are checked; with intStartIndex = 9, only slot 9 is
            ' checked.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified _
                             , DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve keeps the positions already gathered while adding
                            ' room for one more.
                            ReDim Preserve idx(cnt)
                            idx(cnt) = i
                            cnt = cnt + 1
                    End Select
                Next

                ' If no destination slot qualified, the source list is never read, and the
                ' function returns 0.
                If cnt > 0 Then
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified _
                                 , DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified _
                                 , DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every gathered slot is filled, so surplus source
                                ' items are ignored rather than indexing past the end of idx.
                                If idx2 >= cnt Then Exit For
                                ' The target object is updated in place, so the returned reference
                                ' is not needed. The slot's existing AuthUserSetting is replaced,
                                ' and so is its AuthCounter when the source has one.
                                ConvertItem(sourceItem, .Item(idx(idx2)), oAppOption)
                                idx2 = idx2 + 1
                        End Select
                    Next
                End If
            End If
        End With

        Return idx2
    End Function

    ''' <summary>
    ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
    ''' source returns Nothing without touching dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo _
                                      , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo _
                                      , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                      As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo

        Dim i As Integer
        Dim j As Integer

        With dest
            '################ Structure Data of No Array DO Overwite Start ################

            'AuthUserSetting Start  -----------------------------------------------------
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            'AuthUserSetting End --------------------------------------------------------

            'UserAuthData
            If source.UserAuthData Is Nothing = False Then
                With .UserAuthData
                    ' Card data is copied only when the source method is exactly "CardAuth". For
                    ' any other method, dest's UserAuthData fields keep their prior values.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        '5.2-----
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        '5.2-----
                    End If
                End With
            End If

            'AuthCounter
            If source.AuthCounter Is Nothing = False Then
                ' When the source has a counter, a new counter object replaces the old one, so the
                ' lists below start empty. When it has none, dest keeps its existing counter.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'TotalCounterList
                    i = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each source counter is converted into a new V51 entry and appended, so the
                    ' destination list keeps the source's order and length. The same pattern
                    ' follows for the copy, print, scan/fax and size lists.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    'CopyCounterList
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    'PrintCounterList
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'TotalSizeCounterList
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            'AuthFunctionLimit
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Carries the refer-level switch and value over from the source settings onto the
                ' settings object just built.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim l As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Appends twenty groups whose ReferGroupNo values are the strings "1" through
                ' "20". No group data is taken from the source.
                For j = 1 To 20
                    l = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    l.ReferGroupNo = CStr(j)
                    .ReferGroupList.Add(l)
                Next
            End With
            'AuthFunctionLimit End ----------------------------------------------------------

            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

            '################ Structure Data of No Array DO Overwite End   ################

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the settings block onto dest, creating it when Nothing. Because dest is ByRef, a
    ''' newly created object also reaches the caller's variable. The source is dereferenced without
    ''' a Nothing check.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting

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
                '5.2 add
                .IsPrint = source.BwPrint.IsPrint
                ' IsPrint is copied here but forced to True further down, so the source value
                ' never survives.
                .Limit = source.BwPrint.Limit
            End With
            With .ColorPrint
                '5.2 add
                .IsLimitOn = source.ColorPrint.IsLimitOn
                '5.2 add
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            '5.2 add start
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '5.2 add end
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

                'v5.3 add
                .EnableCopy2 = CCommon.ConvertFunctionLimitV53toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV53toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV53toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            'v5.2　DeviceがColor/BW印刷/sendをサポートしない為ここで設定
            .ColorSend.IsSend = True
            .ColorPrint.IsPrint = True
            .BwPrint.IsPrint = True
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' two stay as set in the source.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies one counter's type and count, creating the target when dest is Nothing. Every caller
    ''' passes Nothing, so each result is a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies one paper-size counter's size code and count, allocating a new target when dest is
    ''' Nothing. Every caller in this class passes Nothing, so each call returns a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
