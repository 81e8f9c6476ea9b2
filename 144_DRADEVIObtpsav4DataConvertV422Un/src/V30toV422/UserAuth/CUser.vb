' Converts V30 user authentication records into V4.22 user records. ConvertItem is the core step:
' it builds a new authentication setting through ConvertAuthUserSetting and copies the counter
' lists through ConvertTypeCounter and ConvertSizeCounter. It also copies refer levels, adds
' twenty fixed refer groups and maps the edit flag. CreateCollection converts every source user
' into a new list. MoveCollection, starting at a given index, writes only Registered, Appended or
' Modified users into destination slots flagged OnError or Deleted.
Namespace V30toV422.UserAuth
    ''' <summary>
    ''' User認証に関する定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        '*********************************************************************
        '*********************************************************************
        ' CollectionからCollectionへの変換 
        '*********************************************************************
        '*********************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
            ' Every source user is converted in source order whatever its EditFlag, unlike in
            ' MoveCollection. A Nothing entry becomes a Nothing item, because ConvertItem returns
            ' Nothing for it, and a Nothing sourceList makes For Each throw
            ' NullReferenceException.
            Dim objRetUserInfoCollection As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
            Dim sourceObj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            For Each sourceObj In sourceList
                objRetUserInfoCollection.Add(ConvertItem(sourceObj, Nothing))
            Next

            Return objRetUserInfoCollection
        End Function

        ''' <summary>
        ''' Returns how many source users were written into destList. Nothing is appended or
        ''' removed; existing slots are overwritten in place. When intStartIndex is at or past
        ''' destList.Count the result is 0.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the indices of destList slots that may be overwritten, grown by one per slot
            ' found. intEditableIndexCount is its used length, and intProcessCount counts the
            ' slots already filled.
            Dim intEditableIndex() As Integer = Nothing
            Dim intEditableIndexCount As Integer = 0
            Dim intProcessCount As Integer = 0

            With destList
                If (intStartIndex < .Count) Then

                    '編集できない項目を飛ばして処理する
                    For i = intStartIndex To .Count - 1
                        ' OnError and Deleted have empty cases, so they drop out of the Select and
                        ' record their index, while every other flag skips the slot. Example:
                        ' flags Registered, Deleted, OnError, Registered, Deleted with
                        ' intStartIndex 1 give free indices 1, 2 and 4.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intEditableIndex(intEditableIndexCount)
                        intEditableIndex(intEditableIndexCount) = i
                        intEditableIndexCount += 1
                    Next

                    If (intEditableIndexCount > 0) Then
                        '編集できる項目が存在するなら、移行する
                        Dim objSourceObj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

                        ' Source users are taken in list order and must be flagged Registered,
                        ' Appended or Modified. Continuing the example, source flags Modified,
                        ' Deleted, Appended put the first user into slot 1, skip the second and
                        ' put the third into slot 2, returning 2.
                        For Each objSourceObj In sourceList
                            Select Case objSourceObj.EditFlag
                                ' Only entries flagged NoProcess, Add or Update are moved. The
                                ' n-th moved entry overwrites the n-th free slot, and skipped
                                ' entries use up no slot. Entries beyond the free slots are not moved.
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '移行処理を行う
                                    If intProcessCount >= intEditableIndexCount Then Exit For
                                    ' The slot was just read for its EditFlag, so it is an
                                    ' existing object, and ConvertItem fills that object in place.
                                    ' Because ConvertItem's dest parameter is ByVal, only an
                                    ' existing object can be updated this way.
                                    ConvertItem(objSourceObj, .Item(intEditableIndex(intProcessCount)))
                                    intProcessCount += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            Return intProcessCount
        End Function


        '*********************************************************************
        '*********************************************************************
        ' DataObject間での変換 
        '*********************************************************************
        '*********************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so a new object created here reaches the caller only through the
            ' return value.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo

            With dest
                If source.AuthUserSetting IsNot Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a fresh setting. Any
                    ' setting already on dest, as when MoveCollection reuses a slot, is therefore
                    ' replaced rather than updated.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' The counter is likewise rebuilt from scratch. All five source lists must be
                    ' non-Nothing, since each Count is read directly.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        Dim i As Integer

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Items are copied index by index, keeping source order; an empty source
                        ' list leaves an empty new list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level flag and
                ' value are taken over here. These lines need both source and dest to hold an
                ' AuthUserSetting.
                .AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                Dim objGroup As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup

                ' No refer group data is read from source. Every converted user gets twenty groups
                ' appended, with ReferGroupNo set to the strings "1" through "20".
                For i As Integer = 1 To 20
                    objGroup = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objGroup.ReferGroupNo = i.ToString()
                    .AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objGroup)
                Next


                ' The flag is mapped by name through the V30toV422 CCommon.GetEditFlag, so the
                ' converted user keeps its registered, appended, modified, deleted or error state.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' dest is ByRef, so a new setting created here is handed back both through the parameter
        ''' and as the return value. The sub-objects FunctionLimit, TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend and BoxNumberLimit are written into, not created, so they must already exist
        ''' on both dest and source.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting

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
                ' Both field pairs are copied: IsLimitOn with Limit, and LimitOn with LimitValue.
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. ByRef
        ''' lets the new object reach the caller, though ConvertItem only uses the returned value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Follows the same pattern for paper size counters: the size code and count are copied,
        ''' and a Nothing dest is replaced by a new counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function


    End Class

End Namespace
