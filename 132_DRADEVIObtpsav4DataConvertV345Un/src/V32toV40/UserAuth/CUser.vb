' Converts user authentication records from the V32 data objects into the V40 ones.
' CreateCollection builds a new V40 list by running ConvertItem on each source record.
' MoveCollection instead writes converted records into existing V40 slots that are flagged as
' appended or modified. ConvertItem builds one record from ConvertAuthUserSetting, the counter
' converters ConvertTypeCounter and ConvertSizeCounter, and a fixed list of twenty refer groups.
' Each converter that takes a destination fills it in place and creates it only when given
' Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter


Namespace V32toV40.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim destList As New CUserInfoCollection()
            Dim destItem As CUserInfo
            Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

            For Each sourceItem In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V40 record, so
                ' the output holds one new item per source item, in source order.
                destItem = ConvertItem(sourceItem, Nothing)
                destList.Add(destItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination records instead of adding new ones. Slots at or after
        ''' intStartIndex flagged Appended or Modified are filled in order from source records
        ''' flagged Registered, Appended or Modified, and the number of slots written is returned.
        ''' Example: with intStartIndex 2 and destination flags Appended, another flag, Modified at
        ''' indices 2 to 4, slots 2 and 4 are collected; the first two qualifying source records go
        ''' there and 2 is returned. The list object is changed in place, not replaced, despite
        ''' ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intArray() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intDestIndex As Integer = 0
            With destList
                '追加・変更データ数を取得
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve grows the index array by one per matching slot and keeps
                        ' earlier entries, so intCount ends as the number of writable slots.
                        ReDim Preserve intArray(intCount)
                        intArray(intCount) = i
                        intCount += 1
                    Next

                    '追加・変更が無ければ終わり
                    If intCount > 0 Then

                        For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot has been filled, so extra
                                    ' qualifying source records are ignored; if the source runs
                                    ' out first, the remaining slots keep their old contents.
                                    If intDestIndex >= intCount Then Exit For
                                    ' Converts into the existing destination record, so the record
                                    ' stays the same object in the list while its fields and
                                    ' sub-objects are replaced.
                                    ConvertItem(sourceItem, .Item(intArray(intDestIndex)))
                                    intDestIndex += 1

                            End Select
                        Next
                    End If
                End If
            End With
            ' intDestIndex counts the writes, so it is also the number of destination slots
            ' updated, between 0 and intCount.
            Return intDestIndex

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            ' A missing source yields Nothing and leaves any given destination untouched.
            If source Is Nothing Then Return Nothing
            ' dest is ByVal, so a record created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            With dest

                ' ConvertAuthUserSetting receives Nothing, so the record always gets a new setting
                ' object rather than filling the one it already had.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from scratch: a new CAuthCounter and five new
                    ' collections, each filled element by element so that counts and order match
                    ' the source.
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        Dim i As Integer

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '20100225 ReferLevel対応
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Both sides go through AuthUserSetting, reading the source's ReferLicence and
                    ' writing into the setting object assigned above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '20100225 ReferGroup対応
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim j As Integer = 1
                    Dim objReferGroup As CUserReferLicenceGroup
                    ' Adds twenty groups whose ReferGroupNo is the string "1" through "20";
                    ' nothing is read from the source for them. The loop tests after the body, so
                    ' j ends at 21 after twenty passes.
                    Do
                        objReferGroup = New CUserReferLicenceGroup
                        objReferGroup.ReferGroupNo = j.ToString
                        .ReferGroupList.Add(objReferGroup)

                        j += 1
                    Loop Until j > 20
                End With

                ' The edit flag goes through the shared mapping helper rather than a direct copy,
                ' because the V32 and V40 enums are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V32 authentication setting fields into the V40 object and creates that object
        ''' only when given Nothing. Because the parameter is ByRef, a caller's variable then
        ''' receives the new object as well.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV32AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV40AuthUserSetting As CAuthUserSetting) As CAuthUserSetting
            If objV40AuthUserSetting Is Nothing Then
                objV40AuthUserSetting = New CAuthUserSetting()
            End If
            With objV40AuthUserSetting
                .AuthNo = objV32AuthUserSetting.AuthNo
                .UserType = objV32AuthUserSetting.UserType
                .Address = objV32AuthUserSetting.Address
                .UserName = objV32AuthUserSetting.UserName
                .OverWritePassword = objV32AuthUserSetting.OverWritePassword
                .Password = objV32AuthUserSetting.Password
                .TargetTrackType = objV32AuthUserSetting.TargetTrackType
                .TrackID = objV32AuthUserSetting.TrackID
                .TrackName = objV32AuthUserSetting.TrackName
                ' No sub-object is created in these blocks; each assignment writes into a
                ' sub-object the V40 setting must already hold.
                With .FunctionLimit
                    .IsEnablePrint = objV32AuthUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = objV32AuthUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = objV32AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = objV32AuthUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = objV32AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = objV32AuthUserSetting.FunctionLimit.IsEnableBox
                End With
                With .TotalPrint
                    .Limit = objV32AuthUserSetting.TotalPrint.Limit
                    .IsLimitOn = objV32AuthUserSetting.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = objV32AuthUserSetting.BwPrint.IsLimitOn
                    .IsPrint = objV32AuthUserSetting.BwPrint.IsPrint
                    .Limit = objV32AuthUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = objV32AuthUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV32AuthUserSetting.ColorPrint.IsPrint
                    .Limit = objV32AuthUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = objV32AuthUserSetting.ColorSend.IsSend
                End With
                ' Both limit pairs are copied: Limit with IsLimitOn, and LimitValue with LimitOn.
                With .BoxNumberLimit
                    .IsLimitOn = objV32AuthUserSetting.BoxNumberLimit.IsLimitOn
                    .Limit = objV32AuthUserSetting.BoxNumberLimit.Limit
                    .LimitOn = objV32AuthUserSetting.BoxNumberLimit.LimitOn
                    .LimitValue = objV32AuthUserSetting.BoxNumberLimit.LimitValue
                End With
            End With
            Return objV40AuthUserSetting
        End Function

        ''' <summary>
        ''' Copies counter type and count into the given V40 counter, or into a new one when given
        ''' Nothing; ByRef lets the caller see the created object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV32UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef objV40UserTypeCounter As CTypeCounter) As CTypeCounter
            If objV40UserTypeCounter Is Nothing Then
                objV40UserTypeCounter = New CTypeCounter
            End If

            With objV40UserTypeCounter
                .CounterType = objV32UserTypeCounter.CounterType
                .Count = objV32UserTypeCounter.Count
            End With
            Return objV40UserTypeCounter
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, carrying the size code instead of the
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV32UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef objV40UserSizeCounter As CSizeCounter) As CSizeCounter
            If objV40UserSizeCounter Is Nothing Then
                objV40UserSizeCounter = New CSizeCounter
            End If

            With objV40UserSizeCounter
                .SizeCode = objV32UserSizeCounter.SizeCode
                .Count = objV32UserSizeCounter.Count
            End With
            Return objV40UserSizeCounter
        End Function
    End Class

End Namespace
