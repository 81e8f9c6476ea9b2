' Converts v3.2 user-authentication records into v4.2.1 ones. CreateCollection builds a fresh
' v4.2.1 collection with one new item per source item. MoveCollection instead writes converted
' source items over chosen slots of an existing v4.2.1 collection. Both go through ConvertItem,
' which copies one user and hands the authorization settings to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The helpers create their target when
' given Nothing and otherwise fill the object passed in; no state is kept between calls.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V32toV421.Common

Namespace V32toV421.UserAuth
    ''' <summary>
    ''' Holds only Shared functions, so it is used without an instance.
    ''' </summary>
    Public Class CUser

        '----------------------------------------------------------------------
        ' Function Name:CreateCollection
        ' Description  : You can get the converted object.
        '                change from v3.2-class to v4.2.1.
        ' Return       : Converted object
        ' Argument     : source : v3.2-class
        ' Notes        : None
        '----------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection

            Dim sourceObj As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            For Each sourceObj In sourceList
                ' Passing Nothing as dest makes ConvertItem build a new v4.2.1 object for each
                ' entry. A Nothing source item becomes a Nothing entry, because ConvertItem
                ' returns Nothing for it, so the result keeps one entry per source item in source
                ' order.
                destList.Add(ConvertItem(sourceObj, Nothing))
            Next

            Return destList
        End Function

        '----------------------------------------------------------------------
        ' Function Name:MoveCollection
        ' Description  : You can get the converted object.
        '                change from v3.2-class to v4.2.1.
        ' Return       : Converted object
        ' Argument     : source : v3.2-class
        '                dest : v4.2.1-class
        '                intStartIndex : position of start change
        ' Notes        : None
        '----------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim intCount As Integer
            ' Lists, in ascending order, the destList indices that may be overwritten. It grows by
            ' one per match through ReDim Preserve.
            Dim arrChange() As Integer = Nothing
            Dim intChangeLen As Integer = 0
            ' Both the next arrChange slot to fill and, at the end, the number of destination
            ' items overwritten, which is the return value.
            Dim intIdx As Integer = 0
            ' Runs only when intStartIndex is at most the last index of destList. Otherwise nothing
            ' is converted and 0 is returned.
            If intStartIndex < destList.Count Then
                ' Collects each slot from intStartIndex onward whose flag is Appended or
                ' Registered. Example: intStartIndex 1 and a five-item destList whose only
                ' Appended or Registered items sit at 0, 2 and 4 give arrChange {2, 4} and
                ' intChangeLen 2; index 0 is before the start and is skipped.
                For intCount = intStartIndex To destList.Count - 1
                    Select Case destList(intCount).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve arrChange(intChangeLen)
                            arrChange(intChangeLen) = intCount
                            intChangeLen += 1
                        Case Else
                            Continue For
                    End Select
                Next intCount

                ' With no writable slot, returns 0 without reading sourceList at all.
                If intChangeLen <= 0 Then
                    Return intIdx
                End If

                ' Source items flagged Add, Delete or Replace are written in order onto the
                ' collected positions. In the example above, the first goes to destList(2) and the
                ' second to destList(4). Source items beyond the intChangeLen positions are not
                ' written.
                Dim sourceObj As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
                For Each sourceObj In sourceList
                    ' Source items with any other flag are skipped and use up no slot. EditFlag is
                    ' read on every entry, so sourceList must hold no Nothing items.
                    Select Case sourceObj.EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Checked before the write, so arrChange is never indexed past
                            ' intChangeLen - 1. With the example slots {2, 4}, a third matching
                            ' source item ends the loop here.
                            If intIdx >= intChangeLen Then Exit For
                            ' The return value is discarded, so this relies on ConvertItem filling
                            ' the object it is handed. dest is not Nothing here, so ConvertItem
                            ' creates no new object.
                            Call ConvertItem(sourceObj, destList(arrChange(intIdx)))
                            intIdx += 1
                    End Select
                Next
            End If

            ' Returns 0 when intStartIndex is past the end or no slot matched; otherwise returns a
            ' count of at most intChangeLen.
            Return intIdx
        End Function

        ''' <summary>
        ''' ConvertItem method
        ''' </summary>
        ''' <param name="source">CUserInfo(v3.2)</param>
        ''' <param name="dest">CUserInfo(4.2.1)</param>
        ''' <returns>CUserInfo(4.2.1)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo
            ' Returns Nothing for a Nothing source and leaves any passed dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' A dest that is passed in is updated in place. Fields that no branch below writes
            ' keep their earlier values.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo()
            End If

            Dim i, j As Integer

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' Replaces dest.AuthUserSetting with a freshly built object instead of filling
                    ' the existing one, so anything set on the old one is dropped. This must run
                    ' before the card data copy and the ReferLicence steps below, which write into
                    ' the new object.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Exact, case-sensitive comparison under the default Option Compare
                        ' Binary. For "BiometricAuth", none of the card fields or CardAuthData are
                        ' copied, so dest keeps what its UserAuthData already held.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData comes from source.AuthUserSetting rather than
                            ' UserAuthData. ConvertAuthUserSetting leaves it out, so this is its
                            ' only copy. It needs both source.AuthUserSetting and
                            ' dest.AuthUserSetting to be set.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, and each list below is
                    ' rebuilt from scratch, so counts are never merged with earlier dest values.
                    ' If source.AuthCounter is Nothing, dest's counters are left as they were.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is copied element by element in source order. An empty source
                        ' list runs 0 To -1 zero times and leaves an empty collection. The source
                        ' lists themselves must not be Nothing.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which carries SizeCode
                        ' where the other lists carry CounterType.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Unlike the branches above, this reads source.AuthUserSetting with no Nothing
                ' check, so the source user must carry one.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim userReferGroup As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 groups numbered "1" through "20" with only ReferGroupNo set. No
                    ' group data is read from source, and the list is not cleared first, so
                    ' anything it already held stays ahead of them.
                    For j = 1 To 20 Step 1
                        userReferGroup = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        userReferGroup.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(userReferGroup)
                    Next j
                End With

                ' The v3.2 and v4.2.1 flags are different enum types, so the value is mapped
                ' through CCommon.GetEditFlag instead of assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertAuthUserSetting method
        ''' </summary>
        ''' <param name="source">CAuthUserSetting(v3.2)</param>
        ''' <param name="dest">CAuthUserSetting(4.2.1)</param>
        ''' <returns>CAuthUserSetting(4.2.1)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a new object created here also reaches the caller's variable.
            ' ConvertItem passes Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            ' Copies field by field into the sub-objects dest already owns, without creating them.
            ' source and each sub-object read below must be non-null. CardAuthData and
            ' ReferLicence are not copied here; ConvertItem handles them.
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

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' unchanged, with nothing tying one pair to the other.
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
        ''' ConvertTypeCounter method
        ''' </summary>
        ''' <param name="source">CTypeCounter(v3.2)</param>
        ''' <param name="dest">CTypeCounter(4.2.1)</param>
        ''' <returns>CTypeCounter(4.2.1)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            ' Only CounterType and Count are written. A Nothing dest is replaced by a new object,
            ' which also reaches the caller through ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertSizeCounter method
        ''' </summary>
        ''' <param name="source">CSizeCounter(v3.2)</param>
        ''' <param name="dest">CSizeCounter(4.2.1)</param>
        ''' <returns>CSizeCounter(4.2.1)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            ' Writes SizeCode and Count only. As in ConvertTypeCounter, a Nothing dest is replaced
            ' by a new object that is handed back both as the result and through ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
