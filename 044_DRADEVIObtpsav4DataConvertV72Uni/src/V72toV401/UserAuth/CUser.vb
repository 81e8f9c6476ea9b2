' Converts user records from the V72 user-authentication data objects into the V401 ones, using
' CUser's shared functions to do the copying. CreateCollection builds a new destination collection
' by converting every source item. MoveCollection instead writes source items into existing
' destination items that it picks by their EditFlag values. Both send each item through
' ConvertItem, which hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The AppOption object is passed down the whole chain
' because it decides how "BlackOnly" function limits turn into booleans, and no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV401.Common

Namespace V72toV401.UserAuth
''' <summary>
''' 統合データクラス（データ詰め替えクラス）
''' </summary>
''' <remarks></remarks>
Public Class CUser

#Region "Collectionデータの変換メソッド"
    ''' <summary>
    ''' Collectionのデータ詰め替え
    ''' </summary>
    ''' <param name="sourceList">元クラス</param>
    ''' <returns>先クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection _
                                                     , ByVal oAppOption As CAppOption) _
                                                                 As CUserInfoCollection
        Dim destCollection As New CUserInfoCollection

        For Each source As SrcUserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a fresh CUserInfo. A Nothing source
            ' item yields Nothing, which is added as it is, so the output keeps the source's count
            ' and order.
            destCollection.Add(ConvertItem(source, Nothing, oAppOption))
        Next

        Return destCollection
    End Function

    ''' <summary>
    ''' Itemのデータ移送
    ''' </summary>
    ''' <param name="sourceList">元クラス</param>
    ''' <param name="destList">先クラス</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>移送件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection _
                                       , ByRef destList As CUserInfoCollection _
                                       , ByVal intStartIndex As Integer _
                                       , ByVal oAppOption As CAppOption) _
                                                                    As Integer
        Dim intLoopCnt As Integer
        Dim intWorkCount As Integer = 0

        ' Holds the destination indexes picked below. It stays unallocated until the first match,
        ' so it is read only when intCnt is above zero.
        Dim intIndex As Integer()
        Dim intCnt As Integer = 0

        Dim destCollection As CUserInfoCollection
        ' destCollection and destList refer to the same collection object, so the conversions
        ' below change the caller's items in place; destList itself is never reassigned.
        destCollection = destList
        ' The block runs only when the start index is below Count. Otherwise 0 is returned and
        ' nothing is moved. For example, with 5 items, a start of 4 runs and a start of 5 returns
        ' 0.
        If intStartIndex < destCollection.Count Then
            ' Destination items before intStartIndex are never considered as targets.
            For intLoopCnt = intStartIndex To destCollection.Count - 1
                ' Only destination items with EditFlag 2 or 4 become target slots, recorded in
                ' index order. For example, from start 0 with flags 2, 0, 4, the slots are indexes
                ' 0 and 2.
                Select Case destCollection(intLoopCnt).EditFlag
                    Case 2, 4
                        ' The array grows by one element per match, and Preserve keeps the indexes
                        ' already recorded.
                        ReDim Preserve intIndex(intCnt)
                        intIndex(intCnt) = intLoopCnt
                        intCnt = intCnt + 1
                End Select
            Next

            If 0 < intCnt Then
                ' Each source item with EditFlag 0, 1 or 3 fills the next collected slot in order,
                ' until the collected slots run out.
                ' Source items with other flags are skipped and use no slot.
                For Each source As SrcUserAuth.CUserInfo In sourceList
                    Select Case source.EditFlag
                        Case 0, 1, 3
                            ' Continuing the example with source flags 1, 2, 3, 0: the first item
                            ' fills index 0 and the second is skipped. The third fills index 2,
                            ' and the fourth hits this exit because both slots are used, so 2 is
                            ' returned.
                            If intWorkCount >= intCnt Then Exit For
                            ' Given an existing dest, ConvertItem overwrites that item's fields,
                            ' so its return value is not needed here.
                            ConvertItem(source, destCollection(intIndex(intWorkCount)), oAppOption)
                            intWorkCount = intWorkCount + 1
                    End Select
                Next
            End If

        End If

        ' The result is the number of destination items overwritten, which never exceeds the
        ' number of slots found.
        Return intWorkCount

    End Function

#End Region

#Region "Itemデータの変換メソッド"
    ''' <summary>
    ''' Itemのデータの詰め替え
    ''' </summary>
    ''' <param name="source">元クラス</param>
    ''' <param name="dest">先クラス</param>
    ''' <returns>先クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo _
                                       , ByVal dest As CUserInfo _
                                       , ByVal oAppOption As CAppOption) _
                                                                    As CUserInfo
        ' A Nothing source returns Nothing at once and leaves any given dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest
            ' The settings object is always replaced with a new one built from the source, since
            ' Nothing is passed as its dest, so any settings on an existing dest are discarded.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not (source.UserAuthData Is Nothing) Then
                With .UserAuthData
                    ' Authentication data is carried over only for card authentication. For any
                    ' other method, the destination's UserAuthData and CardAuthData stay as they
                    ' were.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This must run after the AuthUserSetting assignment above, or the new
                        ' settings object would replace the copied card data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has counters, a new counter object replaces any on the destination,
            ' and each of its five lists is rebuilt from empty, converting the matching source
            ' list entry by entry in the same order. When the source has no counters, the
            ' destination's counters are left unchanged.
            If Not (source.AuthCounter Is Nothing) Then
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    .TotalCounterList = New CTypeCounterCollection
                    ' Each source counter list is read through Count and an index, so every one of
                    ' the five source lists must exist, even when it is empty.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With

                '追加項目
                Dim intIndex As Integer
            End If

            ' These refer-level values are copied after the settings were replaced above, so they
            ' land on the new settings object.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim ReferLicenceGroup As CUserReferLicenceGroup
                'ReferGroupの数が不明なため、20固定
                For intIndex = 1 To 20
                    ' Each pass appends a new group numbered with the loop value as text, "1"
                    ' through "20". Nothing from the source's group settings is copied.
                    ReferLicenceGroup = New CUserReferLicenceGroup
                    ReferLicenceGroup.ReferGroupNo = intIndex.ToString
                    .ReferGroupList.Add(ReferLicenceGroup)
                Next
            End With
            '追加項目

            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' This is the same instance as a non-Nothing dest passed in, or else the newly created
        ' one.
        Return dest

    End Function

    ''' <summary>
    ''' AuthUserSettingのデータの詰め替え
    ''' </summary>
    ''' <param name="source">元クラス</param>
    ''' <param name="dest">先クラス</param>
    ''' <returns>先クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting _
                                                  , ByRef dest As CAuthUserSetting _
                                                  , ByVal oAppOption As CAppOption) _
                                                                        As CAuthUserSetting
        ' Because dest is ByRef, a newly created object is also written back to the caller's
        ' variable. source has no Nothing check, so it and each sub-object read below must be set.
        If dest Is Nothing Then
            dest = New CAuthUserSetting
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

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' The IsPrint values copied here and in ColorPrint, and IsSend in ColorSend, are
            ' overwritten with fixed values further down, so only the limit fields keep the source
            ' values.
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

            ' Of these eight copies, only IsEnableBox, IsEnableAddressManualInput and
            ' IsEnableScanToUsb keep their values. The other five are recomputed below from the
            ' matching string settings.
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            End With

            '■■■①EnablePrint begin■■■■■
            With source.FunctionLimit
                ' Each of the five string settings maps the same way: "All" gives True,
                ' "BlackOnly" gives the value of BulkFunctionConvertBluckOnlyIsTrue, and any other
                ' value gives False. For example, EnableCopy2 = "BlackOnly" with that option False
                ' yields IsEnableCopy False.
                If .EnablePrint2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If
                ElseIf .EnablePrint2 = "All" Then
                    dest.FunctionLimit.IsEnablePrint = True
                Else
                    dest.FunctionLimit.IsEnablePrint = False
                End If
            End With
            '■■■EnablePrint end■■■■■■■■


            '■■■②EnablePrintSend begin■■■■■
            With source.FunctionLimit
                If .EnablePrintSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If
                ElseIf .EnablePrintSend2 = "All" Then
                    dest.FunctionLimit.IsEnablePrintSend = True
                Else
                    dest.FunctionLimit.IsEnablePrintSend = False
                End If
            End With
            '■■■EnablePrintSend end■■■■■

            '■■■③EnableCopy begin■■■■■
            With source.FunctionLimit
                If .EnableCopy2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If
                ElseIf .EnableCopy2 = "All" Then
                    dest.FunctionLimit.IsEnableCopy = True
                Else
                    dest.FunctionLimit.IsEnableCopy = False
                End If
            End With
            '■■■EnableCopy end■■■■■■■■■

            '■■■④EnableScan begin■■■■■
            With source.FunctionLimit
                If .EnableScan2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If
                ElseIf .EnableScan2 = "All" Then
                    dest.FunctionLimit.IsEnableScan = True
                Else
                    dest.FunctionLimit.IsEnableScan = False
                End If
            End With
            '■■■EnableScan end■■■■■■■■■

            '■■■⑤EnableFaxSend begin■■■■■
            With source.FunctionLimit
                If .EnableFaxSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                ElseIf .EnableFaxSend2 = "All" Then
                    dest.FunctionLimit.IsEnableFaxSend = True
                Else
                    dest.FunctionLimit.IsEnableFaxSend = False
                End If
            End With
            '■■■EnableFaxSend end■■■■■

            ' ColorSendは常にTrue
            dest.ColorSend.IsSend = True
            ' ColorPrintは常にTrue
            dest.ColorPrint.IsPrint = True
            ' BwPrintは常にTrue
            dest.BwPrint.IsPrint = True

            ' Both pairs of limit fields are copied as they stand, with no conversion between
            ' them.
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
    ''' TypeCounterのデータの詰め替え
    ''' </summary>
    ''' <param name="source">元クラス</param>
    ''' <param name="dest">先クラス</param>
    ''' <returns>先クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter _
                                              , ByRef dest As CTypeCounter) _
                                                           As CTypeCounter

        ' dest is ByRef, so a created counter is also handed back through the argument. The source
        ' must not be Nothing, because both fields are read from it directly.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' SizeCounterのデータの詰め替え
    ''' </summary>
    ''' <param name="source">元クラス</param>
    ''' <param name="dest">先クラス</param>
    ''' <returns>先クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter _
                                              , ByRef dest As CSizeCounter) _
                                                           As CSizeCounter

        ' Works like ConvertTypeCounter, except that it pairs a size code with its count instead
        ' of a counter type.
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
