' Converts V31 user-authentication records into V511s objects, either by building a new
' destination list or by writing into entries already held in one. CreateCollection converts every
' source entry into a fresh object. MoveCollection overwrites existing destination entries flagged
' Deleted or Modified, from a given start index onward. Both rely on ConvertItem for each user,
' which hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Each converter accepts Nothing as its destination and
' then allocates one, so a caller can fill an object in place or get a new one.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports V31UserAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V31Parameter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V31toV511s.UserAuth

''' <summary>
''' Holds only shared functions and no state, so calls need no instance and no particular order.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' Create collection from V3 data
    ''' </summary>
    ''' <param name="sourceList">collection of V3 device</param>
    ''' <returns>collection of V4 device</returns>
    Public Shared Function CreateCollection(ByVal sourceList As V31UserAuth.CUserInfoCollection) As CUserInfoCollection

        ' The result has one entry per source entry, in source order.
        Dim destList As New CUserInfoCollection
        For Each source As V31UserAuth.CUserInfo In sourceList
            ' A Nothing source entry is added as Nothing, because ConvertItem returns Nothing for
            ' it.
            destList.Add(ConvertItem(source, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Move from V3 to V4
    ''' </summary>
    ''' <param name="sourceList">collection of value source</param>
    ''' <param name="destList">collection of value dest</param>
    ''' <param name="intStartIndex">index of value start</param>
    ''' <returns>number of successed item convert</returns>
    Public Shared Function MoveCollection(ByVal sourceList As V31UserAuth.CUserInfoCollection _
                                        , ByRef destList As CUserInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        ) As Integer

        Dim i As Integer                    'カウンタ
        ' Counts the destination slots collected into employStack, not the items converted; the
        ' converted count is kept in index.
        Dim intItemCounterNum As Integer = 0   '編集完了数
        ' Indices of destination entries that may be overwritten, in ascending order; it stays
        ' Nothing when no entry qualifies.
        Dim employStack() As Integer = Nothing

        Dim index As Integer = 0

        With destList
            ' Nothing is moved unless intStartIndex is below Count. With 5 entries, start
            ' index 4 qualifies but 5 does not, and the function returns 0.
            If (intStartIndex < .Count) Then

                '編集データのインデックスをスタックに格納
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        '削除・更新以外は対象外
                        Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' Grows the array by one for each qualifying entry and keeps the earlier
                    ' indices, so three qualifying entries give a three-element array.
                    ReDim Preserve employStack(intItemCounterNum)
                    employStack(intItemCounterNum) = i
                    intItemCounterNum += 1
                Next

                ' With no Deleted or Modified slot at or after the start index, no source is read
                ' and the function returns 0.
                If intItemCounterNum > 0 Then
                    'データ移行
                    For Each source As V31UserAuth.CUserInfo In sourceList

                        ' Edited source entries (eDEL, eNEW, eUPD) fill the collected slots by
                        ' position: the first edited source overwrites the first flagged
                        ' destination, and so on. Unedited entries take no slot. Once every slot
                        ' is filled, the remaining edited sources are not written.
                        Select Case source.EditFlag   'EditFlagで判定

                            '編集データの場合
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified

                                If index >= intItemCounterNum Then Exit For
                                ' The destination item is updated in place, so ConvertItem's
                                ' return value is not needed: the object already sits in destList.
                                ConvertItem(source, .Item(employStack(index)))
                                index += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Number of items written, which is the smaller of the edited source count and the slot
        ' count; 5 edited sources and 3 slots return 3.
        Return index

    End Function

    ''' <summary>
    '''  Convert from V3 device to V4
    ''' </summary>
    ''' <param name="source">source device</param>
    ''' <param name="dest">convert device</param>
    ''' <returns>convert device</returns>
    Public Shared Function ConvertItem(ByVal source As V31UserAuth.CUserInfo _
                                     , ByVal dest As CUserInfo _
                                     ) As CUserInfo

        ' A Nothing source yields Nothing and leaves any destination that was passed in untouched.
        If (source Is Nothing) Then
            Return Nothing
        End If
        ' dest is ByVal, so a newly created object reaches the caller only through the return
        ' value.
        If (dest Is Nothing) Then
            dest = New CUserInfo
        End If

        With dest
            If source.AuthUserSetting IsNot Nothing Then
                ' Passing Nothing makes ConvertAuthUserSetting create a fresh settings object,
                ' which replaces whatever dest held; when the source has no settings, the existing
                ' dest settings are kept.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
            End If

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' For the BiometricAuth method none of these fields is copied, so the
                    ' destination keeps its earlier authentication data and card data.
                    If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                    Else
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Card data sits in the settings object, so it is copied only together
                        ' with the non-biometric authentication data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If source.AuthCounter IsNot Nothing Then
                ' Counters are rebuilt rather than merged: each of the five lists becomes a new
                ' collection with one converted entry per source entry, so a source list of 3
                ' entries gives 3 new destination entries in the same order.
                .AuthCounter = New CAuthCounter

                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next i

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next i

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next i

                End With
            End If

            ' Refer-level values are written into the existing sub-object of whichever settings
            ' object the steps above left on dest.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                Dim i As Integer
                Dim item As CUserReferLicenceGroup
                ' Group numbers 1 to 20 are generated here rather than read from the source, and
                ' stored as text (7 becomes "7"). They are appended without clearing the list, so
                ' any entries already in it stay in front.
                For i = 1 To 20
                    item = New CUserReferLicenceGroup
                    item.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(item)
                Next i
            End With

            ' The edit flag goes through the common helper because the source and destination use
            ' separate EEditFlag enums.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' # Convert from CAuthUserSetting
    ''' </summary>
    ''' <param name="source">source device</param>
    ''' <param name="dest">convert device(if need change number or text box, sceen memory target packet)</param>
    ''' <returns>convert device</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V31Parameter.CAuthUserSetting _
                                                  , ByRef dest As CAuthUserSetting _
                                                  ) As CAuthUserSetting

        ' dest is ByRef, so a caller passing a Nothing variable gets the new object back in it.
        ' Passing a literal Nothing, as ConvertItem does, leaves only the return value.
        If (dest Is Nothing) Then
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

            ' Sub-objects such as FunctionLimit are filled in place on the destination, not
            ' replaced, so any of their properties not listed here keep their values.
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
            End With

            ' The total block copies only the limit and its switch, while the Bw and Color blocks
            ' also carry IsPrint.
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

            ' Both pairs of limit fields are copied: IsLimitOn with Limit, and LimitOn with
            ' LimitValue.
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
    ''' Convert from CTypeCounter
    ''' </summary>
    ''' <param name="source">source device</param>
    ''' <param name="dest">convert device(if need change number or text box, sceen memory target packet)</param>
    ''' <returns>convert device</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As V31Parameter.CTypeCounter _
                                              , ByRef dest As CTypeCounter _
                                              ) As CTypeCounter

        ' As in ConvertAuthUserSetting, a Nothing destination variable receives a new counter
        ' through the ByRef parameter.
        If (dest Is Nothing) Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert from CSizeCounter
    ''' </summary>
    ''' <param name="source">source device</param>
    ''' <param name="dest">convert device(if need change number or text box, sceen memory target packet)</param>
    ''' <returns>convert device</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As V31Parameter.CSizeCounter _
                                              , ByRef dest As CSizeCounter _
                                              ) As CSizeCounter

        ' Same pattern: only the size code and the count are copied, into an existing or a newly
        ' created counter.
        If (dest Is Nothing) Then
            dest = New CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class

End Namespace
