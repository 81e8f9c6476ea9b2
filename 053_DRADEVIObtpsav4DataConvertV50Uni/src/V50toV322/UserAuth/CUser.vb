' Converts user authentication records from the V50 data objects into the V322 data objects.
' CreateCollection builds a new V322 list, and MoveCollection writes converted values into flagged
' entries of an existing V322 list and returns how many it filled. Both pass each record through
' ConvertItem. ConvertItem hands the setting block to ConvertAuthUserSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. Every method is Shared, and nothing is kept
' between calls.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV322.Common
Imports dsUserV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports dsUserV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V50toV322.UserAuth

    ''' <summary>
    ''' Class CUser
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history></history>
    Public Class CUser

        ''' <summary>
        ''' create a new CUserInfoCollection in V322 base on source in V50
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns that="CUserInfoCollection of V322"></returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Shared Function CreateCollection(ByVal sourceList As dsUserV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As dsUserV322.Device.UserAuth.CUserInfoCollection

            ' The result keeps the source order, with one entry for each source item.
            Dim list As New dsUserV322.Device.UserAuth.CUserInfoCollection
            Dim oTmp As dsUserV50.Device.UserAuth.CUserInfo

            For Each oTmp In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new V322 object for each
                ' item. A Nothing source item adds Nothing to the list.
                list.Add(CUser.ConvertItem(oTmp, Nothing, oAppOption))
            Next

            ' An empty source gives an empty collection.
            Return list
        End Function

        ''' <summary>
        ''' Update CUserInfoCollection in V322 base od New source in V50
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns that="number of change item"></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' eDataChange
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As dsUserV50.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As dsUserV322.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer
            ' This array grows by one slot for each flagged destination row. It holds the row
            ' indices in ascending order.
            Dim iArray As Integer() = Nothing
            Dim iChangedRecordCount As Integer = 0
            Dim iCount As Integer = 0
            Dim oTmp As dsUserV50.Device.UserAuth.CUserInfo

            With destList

                ' Runs only when intStartIndex is at or below the last index. For example, with
                ' Count = 5 and intStartIndex = 5, nothing is updated and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    'Lưu lại cấc index của cá dòng có thay đổi
                    For i = intStartIndex To .Count - 1
                        ' Only destination rows marked Modified or Appended can receive data. Rows
                        ' with any other flag are skipped and never overwritten.
                        Select Case .Item(i).EditFlag
                            Case dsUserV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 dsUserV322.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve keeps the indices already stored while adding a
                                ' slot. For example, flagged rows at 2 and 4 (start 0) give iArray
                                ' = {2, 4} and iChangedRecordCount = 2.
                                ReDim Preserve iArray(iChangedRecordCount)
                                iArray(iChangedRecordCount) = i
                                iChangedRecordCount += 1
                        End Select
                    Next
                    ' When no destination row is flagged, the source list is not read at all, and
                    ' 0 is returned.
                    If iChangedRecordCount > 0 Then
                        For Each oTmp In sourceList
                            ' On the source side, Registered also counts as flagged. With iArray =
                            ' {2, 4} and three flagged source items, the first goes to row 2, the
                            ' second to row 4, and the third ends the loop.
                            Select Case oTmp.EditFlag
                                Case dsUserV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     dsUserV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     dsUserV50.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Pairing is by position: the nth flagged source item is
                                    ' written into the nth flagged destination slot; flagged
                                    ' items past the last slot collected in iArray are left out.
                                    ' The existing destination object is filled in place, so the
                                    ' return value is not needed.
                                    If iCount >= iChangedRecordCount Then Exit For
                                    ' ConvertItem replaces AuthUserSetting on the existing row
                                    ' with a freshly converted object. It also replaces
                                    ' AuthCounter when the source has one, so only UserAuthData
                                    ' and the remaining fields are updated on the row's own
                                    ' sub-objects.
                                    ConvertItem(oTmp, .Item(iArray(iCount)), oAppOption)
                                    iCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count is the number of destination rows actually written, so it is at most
            ' iChangedRecordCount.
            Return iCount
        End Function

        ''' <summary>
        ''' convert source in V50 to dest in V322
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns that="dest in version 322"></returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Shared Function ConvertItem(ByVal source As dsUserV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As dsUserV322.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As dsUserV322.Device.UserAuth.CUserInfo
            ' A missing source yields Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing
            ' dest is ByVal, so a newly created object reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New dsUserV322.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, which
                ' replaces whatever dest held. The CardAuthData copy further down must come after
                ' this line, or it would be lost with the old object.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, _
                                                                Nothing, oAppOption)
                'UserAuthData
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for the card method with a Felica or Mifare
                        ' card. For any other method or card type, dest.UserAuthData keeps its
                        ' current values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                            ' The string comparisons are exact, so a case or spelling difference
                            ' means no card data is copied.
                            Select Case source.UserAuthData.CardType
                                Case "Felica", _
                                     "Mifare"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType

                                    ' This writes into the setting object created at the top of
                                    ' this method, not the one dest held before.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                            End Select

                        End If
                    End With
                End If
                'AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is built each time, so old counter lists on dest are
                    ' discarded rather than merged. When the source has no AuthCounter, dest keeps
                    ' its existing one.
                    .AuthCounter = New dsUserV322.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        'TotalCounterList
                        .TotalCounterList = New dsUserV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is rebuilt entry by entry in source order. An
                        ' empty source list gives an empty destination list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New dsUserV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New dsUserV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New dsUserV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New dsUserV322.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                End If

                ' The refer level is copied from the source after the settings conversion, because
                ' ConvertAuthUserSetting does not touch ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    Dim obReferGroup As dsUserV322.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' Exactly 20 groups are appended, numbered "1" through "20" as strings. No
                    ' group data is read from the source; each group carries only its number.
                    For i = 1 To 20
                        obReferGroup = New dsUserV322.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        obReferGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(obReferGroup)
                    Next
                End With

                ' CCommon.GetEditFlag maps the V50 flag to its V322 equivalent. This keeps the
                ' converted row's state consistent with the flags MoveCollection checks.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' convert source in V50 to dest in V322
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns that="dest in version 322"></returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Shared Function ConvertAuthUserSetting(ByVal source As dsUserV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As dsUserV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As dsUserV322.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a new object created here is also assigned back to the caller's
            ' variable. ConvertItem passes a literal Nothing, so it relies on the return value
            ' instead.
            If dest Is Nothing Then
                dest = New dsUserV322.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' source is used without a Nothing check, so callers must supply a setting object.
                ' All nested blocks read below must also be present.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                'source.TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'source.BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'source.ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'source.ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit

                    ' Of these eight copies, Print, PrintSend, Copy, Scan and FaxSend are
                    ' overwritten by the string checks that follow. Only Box, AddressManualInput
                    ' and ScanToUsb keep the copied value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    'Xu ly trong truong hop la data ca
                    With source.FunctionLimit

                        ' Each string field turns into a boolean. Exactly "Off" gives False, and
                        ' any other value gives True. For example, "On" or an unexpected text both
                        ' enable the function.
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If

                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If

                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'active mac dinh
                        dest.ColorSend.IsSend = True
                        ' Together with the ColorSend.IsSend line just above, these assignments
                        ' force send and print permission on for color and black-and-white. This
                        ' overrides the values copied from the source earlier in this method.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    End With

                End With

                'source.BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the boolean/limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are, with no cross-checking between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' default
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns that="dest in version 322"></returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Shared Function ConvertTypeCounter(ByVal source As dsUserV50.Device.UserAuth.Parameter.CTypeCounter, _
           ByRef dest As dsUserV322.Device.UserAuth.Parameter.CTypeCounter) As dsUserV322.Device.UserAuth.Parameter.CTypeCounter
            ' As in ConvertAuthUserSetting, a new object is also written back through the ByRef
            ' dest. Callers in this class pass Nothing and use the return value.
            If dest Is Nothing Then
                dest = New dsUserV322.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and its count exist on this entry. Both are copied
                ' directly with no conversion.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' convert source to dest
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns that="dest in version 322"></returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Shared Function ConvertSizeCounter(ByVal source As dsUserV50.Device.UserAuth.Parameter.CSizeCounter, _
                                    ByRef dest As dsUserV322.Device.UserAuth.Parameter.CSizeCounter) As dsUserV322.Device.UserAuth.Parameter.CSizeCounter
            ' A new entry is created only when none is supplied. Otherwise the given entry is
            ' overwritten in place.
            If dest Is Nothing Then
                dest = New dsUserV322.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code is copied unchanged, so V322 must accept the same codes as V50.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
