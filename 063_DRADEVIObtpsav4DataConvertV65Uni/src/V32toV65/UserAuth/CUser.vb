' Converts user-authentication records from the v3.2 data objects into their v6.5 counterparts.
' CreateCollection builds a fresh v6.5 list, while MoveCollection writes converted users into
' existing destination rows that are flagged as appended or modified. Both hand each user to
' ConvertItem, which calls ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for
' the nested parts. ConvertItem converts the auth setting first because later steps write into
' dest.AuthUserSetting. The CAppOption flag BulkFunctionConvertTrueIsColor decides whether an
' enabled function becomes "All" or a black-only value.
Option Strict Off

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV65.UserAuth

''' <summary>
''' Stateless converter: every member is Shared, and all data moves through arguments and return
''' values.
''' </summary>
Public Class CUser

#Region "Collection"

    ''' <summary>
    ''' Builds a new destination list with one converted user for each source entry, in source
    ''' order; an empty source gives an empty list.
    ''' </summary>
    Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                     ByVal oAppOption As CAppOption) As v4.DataObjectV65.Device.UserAuth.CUserInfoCollection
        Dim retList As New v4.DataObjectV65.Device.UserAuth.CUserInfoCollection

        For Each value As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new v6.5 user, and a Nothing
            ' source entry adds Nothing to the list.
            retList.Add(ConvertItem(value, Nothing, oAppOption))
        Next
        Return retList
    End Function

    '----------------------------------------------------------
    ' Collection MoveCollection
    Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                   ByRef destList As v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                   ByVal intStartIndex As Integer, _
                                   ByVal oAppOption As CAppOption) As Integer
        ' count is the number of source entries written and is the return value; k is the number
        ' of eligible destination rows found.
        Dim intCount As Integer
        ' Holds the destination indexes that may be overwritten, grown one slot at a time.
        Dim iRows() As Integer = Nothing
        Dim k As Integer
        Dim count As Integer

        With destList
            count = 0
            k = 0
            ' Works only when intStartIndex is at or below the last index of destList. Otherwise
            ' nothing is converted and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' Example: destination has 5 rows, intStartIndex is 2, and rows 2 and 4 are
                ' Appended or Modified, so iRows becomes {2, 4} and k is 2.
                For intCount = intStartIndex To .Count - 1
                    Select Case .Item(intCount).EditFlag
                        Case v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve keeps the indexes already collected while adding one
                            ' slot for index k.
                            ReDim Preserve iRows(k)
                            iRows(k) = intCount
                            k = k + 1
                    End Select
                Next

                ' With no eligible rows the source is never read and 0 is returned.
                If k > 0 Then
                    For Each entryData As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                        Select Case entryData.EditFlag
                            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Source entries with flag Decide, Read or Update are paired, in
                                ' order, with the destination rows collected in iRows. Such
                                ' source entries beyond the collected rows are not written.
                                If count >= k Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value is not needed. Continuing the example, the first
                                ' eligible source entry goes to row 2, the second to row 4, and a
                                ' third ends the loop.
                                ConvertItem(entryData, .Item(iRows(count)), oAppOption)
                                count += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Tells the caller how many destination rows were actually overwritten, which can be fewer
        ' than k if the source runs out.
        Return count
    End Function

#End Region

#Region "Item"

    ''' <summary>
    ''' Converts one user into dest, or into a new object when dest is Nothing, and returns it.
    ''' MoveCollection relies on the in-place update of a passed dest.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                             ByVal dest As v4.DataObjectV65.Device.UserAuth.CUserInfo, _
                             ByVal oAppOption As CAppOption) As v4.DataObjectV65.Device.UserAuth.CUserInfo
        Dim i As Integer

        ' A Nothing source gives Nothing without creating or touching dest.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New v4.DataObjectV65.Device.UserAuth.CUserInfo
        End If

        With dest
            If source.AuthUserSetting IsNot Nothing Then
                ' ConvertAuthUserSetting receives Nothing, so it creates and returns a new setting
                ' object that replaces whatever dest held.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only for non-biometric methods; for
                    ' "BiometricAuth" the destination keeps its current auth data and card auth
                    ' data.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Card auth data sits in the auth setting in v6.5, so it is copied there
                        ' from the source setting rather than into UserAuthData.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object and new lists replace any counters dest already had, so
                ' reconverting into the same dest does not append duplicates.
                .AuthCounter = New v4.DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0
                    .TotalCounterList = New v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Each counter list is copied element by element, in order, through
                        ' ConvertTypeCounter with a new target.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters use their own converter because they carry a size code
                        ' instead of a counter type.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            Dim referLicenceGroup As v4.DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
            ' Reads source.AuthUserSetting.ReferLicence directly and writes to
            ' dest.AuthUserSetting, so both must exist at this point.
            With .AuthUserSetting.ReferLicence
                ' ReferLevelSetting
                With .ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' ReferGroupSetting
                With .ReferGroupSetting
                    ' Adds 20 empty reference groups numbered "1" to "20" as strings; only the
                    ' group number is set. The list is not cleared first.
                    For i = 1 To 20
                        referLicenceGroup = New v4.DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenceGroup.ReferGroupNo = i.ToString

                        .ReferGroupList.Add(referLicenceGroup)
                    Next
                End With
            End With

            ' The v3.2 edit flag is mapped to the v6.5 enumeration by the shared helper instead of
            ' being cast.
            .EditFlag = v4.DataConvertV65.UnityToUnity.V32toV65.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#End Region

#Region "AuthUserSetting"

    ''' <summary>
    ''' Copies one auth setting and derives the v6.5 function-permission strings. Because dest is
    ''' ByRef, a newly created object is also written back to the caller's variable.
    ''' </summary>
    Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByVal oAppOption As CAppOption) As v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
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
            ' Track synchronization is derived, not copied: a non-empty TrackName gives "On", and
            ' a null or empty one gives "Off".
            If String.IsNullOrEmpty(.TrackName) = False Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Example: print enabled and the option off: BwPrint.IsPrint True gives
                ' "BlackOnly", and False leaves EnablePrint2 at the value dest already held. If
                ' the option is on, the result is "All".
                If source.FunctionLimit.IsEnablePrint = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        ' The black-only case depends on the source black-and-white print
                        ' permission, not on the destination copy made further down.
                        If source.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan does not check BwPrint, so an enabled scan always becomes "All" or
                ' "BlackOnly".
                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ' Copy follows the same three-way rule as print and print-send, including leaving
                ' EnableCopy2 unchanged when black-and-white printing is off.
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ' Fax send, like scan, maps enabled straight to "All" or "BlackOnly" without
                ' checking BwPrint.
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' The limit blocks below are copied field by field into the sub-objects dest already
            ' holds; no new sub-objects are created.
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
            ' Only the IsSend field of the color-send setting is carried over.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            ' Both field pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied so that either
            ' form is available in v6.5.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function

#End Region

#Region "Counter"

    ''' <summary>
    ''' Copies counter type and count into dest, or into a new counter when dest is Nothing, and
    ''' writes the object back through ByRef.
    ''' </summary>
    Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, with the counter keyed by SizeCode instead of a counter
    ''' type.
    ''' </summary>
    Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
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
