' Converts V32 user-authentication records into V30 ones, either as a new collection or by writing
' into chosen entries of an existing V30 collection. CreateCollection and MoveCollection both pass
' each record to ConvertItem. ConvertItem gives the user settings to ConvertAuthUserSetting and
' each counter to ConvertTypeCounter or ConvertSizeCounter. CreateCollection lets ConvertItem
' build new destination objects, while MoveCollection passes existing ones to be overwritten in
' place. Nothing is kept between calls; each method works only on the objects passed in.
Imports SrcUserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DstUserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V32toV30.UserAuth
    ''' <summary>
    ''' Converts user-authentication data from V32 to V30. Every method is shared and the
    ''' class keeps no state.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a new V30 collection with one converted record per source record, in source
        ''' order, each built fresh because Nothing is passed as the destination. An empty source
        ''' gives an empty collection, and a Nothing entry adds Nothing, since ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection) As DstUserAuth.CUserInfoCollection
            Dim destList As New DstUserAuth.CUserInfoCollection
            For Each sourceItem As SrcUserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites, in order, the destination entries flagged Appended or Modified from
        ''' intStartIndex on with the source entries flagged Appended, Modified or Deleted, and
        ''' returns how many were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                              ByRef destList As DstUserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim idx As Integer
            Dim idxCount As Integer = 0
            ' Holds the indices of destination slots that may be overwritten, grown one element at
            ' a time with ReDim Preserve. validCount is its length and idxCount the number of
            ' slots already used, which is also the return value.
            Dim destIndex() As Integer = Nothing
            Dim validCount As Integer = 0

            With destList
                ' A start index at or past the end leaves destList untouched and returns 0.
                If intStartIndex < .Count Then
                    For idx = intStartIndex To .Count - 1
                        Select Case .Item(idx).EditFlag
                            Case DstCommon.CEnumDefine.EEditFlag.Appended, DstCommon.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve destIndex(validCount)
                                destIndex(validCount) = idx
                                validCount += 1
                        End Select
                    Next

                    ' Example: five destination entries, intStartIndex 1, and entries 1 and 3
                    ' flagged Appended or Modified give destIndex {1, 3}. Three flagged source
                    ' records then fill slots 1 and 3 in order, the third ends the loop, and 2 is
                    ' returned. Source records with any other flag are skipped and use no slot.
                    If validCount > 0 Then
                        For Each sourceItem As SrcUserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
                                    ' The check sits inside the flag case, so skipped records
                                    ' never end the loop early.
                                    If idxCount >= validCount Then Exit For
                                    ' The existing destination object is changed in place, so the
                                    ' return value is not needed here. Its AuthUserSetting and
                                    ' counter lists are replaced by new objects rather than
                                    ' merged.
                                    ConvertItem(sourceItem, .Item(destIndex(idxCount)))
                                    idxCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return idxCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new record when dest is
        ''' Nothing. Because dest is ByVal, a new record reaches the caller only through the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As DstUserAuth.CUserInfo) As DstUserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DstUserAuth.CUserInfo
            End If

            With dest
                ' Parts missing from the source are skipped, so on a reused destination they keep
                ' their previous value. Parts that are present are rebuilt as new objects.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DstUserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' Each of the five counter lists is iterated without a null check, so all
                        ' must exist whenever AuthCounter does. Each item becomes a new counter
                        ' object, in source order.
                        .TotalCounterList = New DstUserAuth.Parameter.CTypeCounterCollection
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.AuthCounter.TotalCounterList
                            .TotalCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .CopyCounterList = New DstUserAuth.Parameter.CTypeCounterCollection
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.AuthCounter.CopyCounterList
                            .CopyCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .PrintCounterList = New DstUserAuth.Parameter.CTypeCounterCollection
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.AuthCounter.PrintCounterList
                            .PrintCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .ScanFaxCounterList = New DstUserAuth.Parameter.CTypeCounterCollection
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.AuthCounter.ScanFaxCounterList
                            .ScanFaxCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .TotalSizeCounterList = New DstUserAuth.Parameter.CSizeCounterCollection
                        For Each counter As SrcUserAuth.Parameter.CSizeCounter In source.AuthCounter.TotalSizeCounterList
                            .TotalSizeCounterList.Add(ConvertSizeCounter(counter, Nothing))
                        Next
                    End With
                End If

                ' EditFlag and IsExecuteCounterClear are written on every call, whichever optional
                ' parts were present.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the user settings field by field, the licence reference level and groups
        ''' included. A new object is created when none is given, and handed back through ByRef.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcUserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DstUserAuth.Parameter.CAuthUserSetting) As DstUserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DstUserAuth.Parameter.CAuthUserSetting
            End If
            ' source and every sub-object read below are used without checks, so none may be
            ' Nothing.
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
                .CardAuthData = source.CardAuthData
                .BiometricAuthData = source.BiometricAuthData
                .ServerName = source.ServerName

                ' These nested settings objects are written in place, not created here, so dest
                ' must already hold each of them.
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
                With .BoxNumberLimit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .Limit = source.BoxNumberLimit.Limit
                End With

                With .ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .ReferLicence.ReferGroupSetting
                    .EnableReferGroup = source.ReferLicence.ReferGroupSetting.EnableReferGroup
                    ' Unlike the other settings, the group list is replaced by a new collection,
                    ' so groups left from an earlier value of dest are dropped. Each group is
                    ' copied into a new object.
                    .ReferGroupList = New DstUserAuth.Parameter.CUserReferGroupCollection
                    For Each sourceGroup As SrcUserAuth.Parameter.CUserReferLicenceGroup In source.ReferLicence.ReferGroupSetting.ReferGroupList
                        Dim group As New DstUserAuth.Parameter.CUserReferLicenceGroup
                        group.ReferGroupNo = sourceGroup.ReferGroupNo
                        group.Enable = sourceGroup.Enable
                        .ReferGroupList.Add(group)
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating it when Nothing. Because dest is ByRef,
        ''' the new object also replaces the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcUserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DstUserAuth.Parameter.CTypeCounter) As DstUserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DstUserAuth.Parameter.CTypeCounter
            End If
            dest.CounterType = source.CounterType
            dest.Count = source.Count
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, with SizeCode in place of CounterType.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcUserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DstUserAuth.Parameter.CSizeCounter) As DstUserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DstUserAuth.Parameter.CSizeCounter
            End If
            dest.SizeCode = source.SizeCode
            dest.Count = source.Count
            Return dest
        End Function

    End Class
End Namespace
