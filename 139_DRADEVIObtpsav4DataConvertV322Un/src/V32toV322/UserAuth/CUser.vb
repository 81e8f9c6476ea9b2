Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV322.Common

Namespace V32toV322.UserAuth
    ''' <summary>
    ''' Converts user records from the older DataObjectV32 objects into the newer V322 objects. User
    ''' settings, limits and counters are copied field by field here instead of going through the
    ''' shared converter.
    ''' </summary>
    Public Class CUser
        ''' <summary>Create CUserInfoCollection from UserInfoCollection</summary>
        ''' <param name="sourceList">User Object</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
            ' Builds one output entry per source entry, in the same order. A Nothing source entry
            ' gives a Nothing output entry, because ConvertItem returns Nothing for it. An empty
            ' source gives an empty collection.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection()
            ' Annotation(For) -- Process all items in datasource
            For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                ' Annotation(Process) -- Convert and update value
                result.Add(ConvertItem(item, Nothing))
            Next
            ' Annotation(Return) -- Return a collection after doing process
            Return result
        End Function

        ''' <summary>Move data from UserInfoCollection to CUserInfoCollection in range after startIndex</summary>
        ''' <param name="sourceList">User Object</param>
        ''' <param name="destList">UserInfoCollection will convert data</param>
        ''' <param name="intStartIndex">Start Index to Convert new data</param>
        ''' <returns>New StartIndex</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Overwrites existing destination records in place instead of appending. The slots are
            ' the destination items from intStartIndex on whose flag is AddRecord or ModifyRecord.
            ' Source items flagged AddRecord, ModifyRecord or None are written into those slots in
            ' order.
            Dim intIndex As Integer
            Dim intNewStartIndex As Integer
            Dim intDestArray() As Integer = Nothing
            Dim intDestArrayIndex As Integer = 0
            Dim intSourceArrayIndex As Integer = 0

            ' Annotation(Check) -- Check start index
            If intStartIndex > destList.Count - 1 Then
                ' Returns 0 and writes nothing when the start index is past the last
                ' destination index, so with Count 5 a start of 5 changes nothing.
                Return intSourceArrayIndex
            End If

            ' Annotation(Prepare) -- Find modified, added item and get index of them
            With (destList)
                ' All slots are gathered first so the source pass below can pair by position. For
                ' example, from start 0 the flags None, Add, Modify, None, Add give slots 1, 2 and
                ' 4.
                For intIndex = intStartIndex To .Count - 1
                    ' Annotation(Check) -- Only update modified, added item
                    Select Case .Item(intIndex).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' Annotation(Save) -- Save index for update data
                    ReDim Preserve intDestArray(intDestArrayIndex)
                    intDestArray(intDestArrayIndex) = intIndex
                    intDestArrayIndex += 1
                Next

                ' Annotation(Check) -- Check have any item modified
                If intDestArrayIndex > 0 Then
                    ' Annotation(Fill) -- Update new data
                    For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                        ' Annotation(check) -- Only update modified, added item
                        Select Case item.EditFlag
                            ' The source filter also accepts None, unlike the destination filter,
                            ' so unchanged source users still use up a slot. Source items with any
                            ' other flag are skipped and use no slot. The fill stops once the
                            ' slots gathered are used. ConvertItem's return value is dropped
                            ' because it changes the destination object passed to it.
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Annotation(Convert) -- Call create item to update value
                                If intSourceArrayIndex >= intDestArrayIndex Then Exit For
                                ConvertItem(item, .Item(intDestArray(intSourceArrayIndex)))
                                ' The final count is returned. It is the number of source items
                                ' written, not a destination index, so filling slots 1, 2 and 4
                                ' returns 3.
                                intSourceArrayIndex += 1
                        End Select
                    Next
                End If
            End With

            ' Annotation(Return) -- Return a new start index after doing process
            Return intSourceArrayIndex
        End Function

        ''' <summary>Convert and update destination data from source</summary>
        ''' <param name="source">User Object</param>
        ''' <param name="dest">CUserInfo will update data, if create new, parameter is nothing</param>
        ''' <returns>CUserInfo after update</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
            ' Annotation(Check) -- Check item availability
            If source Is Nothing Then
                ' A Nothing source gives Nothing, and dest is left untouched.
                Return Nothing
            End If

            ' Annotation(Check) -- Create new CUserInfo if destination is nothing
            If dest Is Nothing Then
                ' dest is ByVal here, so an object created here reaches the caller only through
                ' the return value.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' Annotation(Update) -- Update AuthUserSetting data
                If source.AuthUserSetting IsNot Nothing Then
                    ' Passing Nothing builds a fresh setting object every time, which replaces any
                    ' setting already on dest instead of updating it. When the source has none,
                    ' dest keeps what it had.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                ' Annotation(Update) -- Update AuthCounter data
                If source.AuthCounter IsNot Nothing Then
                    ' Annotation(Create) -- Create new AuthCounter
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthCounter()

                    ' The counter object is always new, so counters already on dest are replaced,
                    ' not merged. Each list is rebuilt in source order. The source lists are read
                    ' through Count, so none of them may be Nothing.
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex As Integer = 0

                        ' Annotation(Update) -- Update TotalCounterList data
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        ' Annotation(Update) -- Update CopyCounterList data
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        ' Annotation(Update) -- Update PrintCounterList data
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        ' Annotation(Update) -- Update ScanFaxCounterList data
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        ' Annotation(Update) -- Update TotalSizeCounterList data
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                End If

                ' Setting
                ' ReferLicence
                '     ReferGroupNo
                '     ReferLevel
                ' Annotation(Update) -- Update ReferLevel
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is
                    ' copied here. This block and the next run even when source.AuthUserSetting is
                    ' Nothing, and they read through it, so the source must carry that setting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' Annotation(Update) -- Update ReferGroupList 
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty groups numbered "1" to "20" as strings. Nothing is read from the
                    ' source groups, and the entries are appended to whatever list the setting
                    ' already holds.
                    For intIndex As Integer = 1 To 20
                        Dim objReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup()

                        objReferLicenceGroup.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End With

                ' Annotation(Update) -- Update EditFlag, IsExecuteCounterClear
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV322.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>Convert and update destination data from source</summary>
        ''' <param name="source">CAuthUserSetting will update data</param>
        ''' <param name="dest">CAuthUserSetting will update data, if create new, parameter is nothing</param>
        ''' <returns>CAuthUserSetting after update</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            ' Annotation(Check) -- Create new CAuthUserSetting if destination is nothing
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object is also written back to the caller's
                ' variable.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                ' Annotation(Update) -- Update any thing
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' Annotation(Update) -- Update FunctionLimit data
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan

                    ' 2010/03/26 Add Start
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    ' 2010/03/26 Add End

                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                End With

                ' Annotation(Update) -- Update TotalPrint data
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' Annotation(Update) -- Update BwPrint data
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' Annotation(Update) -- Update ColorPrint data
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' 2010/03/25 Add Start
                ' Annotation(Update) -- Update ColorSend data
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' 2010/03/25 Add End

                ' Annotation(Update) -- Update BoxNumberLimit data
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                    ' independently, and nothing here keeps them consistent with each other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>Convert and update destination data from source</summary>
        ''' <param name="source">CTypeCounter will update data</param>
        ''' <param name="dest">CTypeCounter will update data, if create new, parameter is nothing</param>
        ''' <returns>CTypeCounter after update</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' Annotation(Check) -- Create new CTypeCounter if destination is nothing
            If dest Is Nothing Then
                ' As in ConvertAuthUserSetting, dest is ByRef, so a new counter is written back to
                ' the caller's variable.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Annotation(Update) -- Update any thing
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>Convert and update destination data from source</summary>
        ''' <param name="source">CSizeCounter will update data</param>
        ''' <param name="dest">CSizeCounter will update data, if create new, parameter is nothing</param>
        ''' <returns>CSizeCounter after update</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            ' Annotation(Check) -- Create new CSizeCounter if destination is nothing
            If dest Is Nothing Then
                ' dest is ByRef, so a new size counter is written back to the caller's variable.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Annotation(Update) -- Update any thing
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
