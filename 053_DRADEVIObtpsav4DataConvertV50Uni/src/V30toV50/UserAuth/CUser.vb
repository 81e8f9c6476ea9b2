' Converts user authentication records from the V30 data model to the V50 model, either into a new
' collection or into V50 entries that already exist. CreateCollection converts each source entry
' into a fresh V50 object. MoveCollection instead finds the destination entries flagged Appended
' or Modified from a start index and overwrites them in order with the qualifying source entries.
' Both send each entry through ConvertItem, which builds the user setting via
' ConvertAuthUserSetting, rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter, then fills the refer-licence settings and the edit flag. The option object
' only decides how an enabled function maps to its three-state V50 value.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V30toV50.UserAuth

    Public Class CUser

        '''<pms id="1115590" date="2014/01/24">
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                    ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            ' The result is a new collection with one converted entry per source entry, in source
            ' order; an empty sourceList gives an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            Dim oUserInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            For Each oUserInfo In sourceList
                ' Nothing is passed as dest, so ConvertItem creates a new V50 object for each
                ' entry; for a Nothing source entry ConvertItem returns Nothing, and that is what
                ' gets added.
                destList.Add(CUser.ConvertItem(oUserInfo, Nothing, oAppOption))
            Next

            Return destList

        End Function


        '''<pms id="1115590" date="2014/01/24">
        Public Shared Function MoveCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                    ByVal intStartIndex As Integer, _
                    ByVal oAppOption As CAppOption) As Integer

            ' Updates entries already in destList in place rather than adding new ones, and
            ' returns how many were overwritten; destList itself is never reassigned even though
            ' it is passed ByRef.
            Dim intInc As Integer
            Dim intEditCount As Integer
            ' Holds the destList indexes of the editable slots in ascending order; it stays
            ' Nothing when no slot qualifies, and the intEditCount check below keeps it from being
            ' read then.
            Dim intMapIndex() As Integer = Nothing
            Dim oSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo


            intEditCount = 0
            Dim intDestCount As Integer = 0

            With destList
                ' Nothing is written, and 0 is returned, unless intStartIndex is at or below the
                ' last index of destList.
                If intStartIndex <= .Count - 1 Then

                    'まずは編集対象のIndexを取得する
                    For intInc = intStartIndex To .Count - 1
                        ' Example: with five destination entries, intStartIndex 1, and only
                        ' entries 1 and 3 flagged Appended or Modified, intMapIndex becomes {1, 3}
                        ' and intEditCount becomes 2.
                        Select Case .Item(intInc).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each qualifying slot, and
                                ' Preserve keeps the indexes already found.
                                ReDim Preserve intMapIndex(intEditCount)
                                intMapIndex(intEditCount) = intInc
                                intEditCount += 1
                        End Select
                    Next

                    ' With no editable slot the source list is not walked at all, and 0 is
                    ' returned.
                    If intEditCount > 0 Then

                        '追加・更新分の項目が存在する場合

                        For Each oSource In sourceList
                            ' The n-th source entry flagged NoEdit, Add or Update fills the n-th
                            ' mapped destination slot. Entries with any other flag are skipped and
                            ' use no slot. Such source entries past the last mapped slot are left
                            ' out.
                            Select Case oSource.EditFlag
                                ' Continuing the example, the first qualifying source entry
                                ' overwrites destination entry 1 and the second overwrites entry
                                ' 3; a third makes the loop exit, and 2 is returned.
                                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified       'v1.20.2232 2019/09/19.   add EEditFlag.Modified.
                                    '追加・更新・NoEdit分のみ
                                    If intDestCount >= intEditCount Then Exit For
                                    ' ConvertItem writes straight into the existing destination
                                    ' object, so its return value is not needed here; that entry's
                                    ' AuthUserSetting is replaced by a new object, and so is its
                                    ' AuthCounter when the source has one.
                                    CUser.ConvertItem(oSource, .Item(intMapIndex(intDestCount)), oAppOption)
                                    intDestCount += 1
                            End Select
                        Next

                    End If

                End If


            End With

            ' Never exceeds intEditCount; it is 0 when the start index is past the end, when no
            ' slot is flagged, or when no source entry qualifies.
            Return intDestCount

        End Function


        ''' <summary>
        ''' Copies one V30 user into dest, creating dest when Nothing, and returns it; when source
        ''' is Nothing it returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(source As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                           dest As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CUserInfo
            End If

            Dim j As Integer

            ' Reused for each of the new refer-group entries built below.
            Dim nextReferLevelList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With dest

                ' ConvertAuthUserSetting is given Nothing as its dest, so a new setting object is
                ' built each time; when the source has no setting, dest keeps whatever it already
                ' held.
                If source.AuthUserSetting IsNot Nothing Then
                    .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                ' The counter block is replaced only when the source has one; each of its five
                ' lists is created empty and then filled entry by entry, so no earlier counters
                ' survive.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        j = 0
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' An empty source list gives For 0 To -1, which runs no iterations and
                        ' leaves the new list empty; the same holds for the four loops below.
                        For j = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(j), Nothing))
                        Next


                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing))
                        Next


                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(j), Nothing))
                        Next


                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(j), Nothing))
                        Next


                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For j = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), Nothing))
                        Next
                    End With

                End If

                ' ConvertAuthUserSetting does not copy the refer-licence part, so the refer level
                ' is filled here by reading the source's ReferLicence path directly.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries whose ReferGroupNo is the text "1" through
                    ' "20"; only the number is set on each, and nothing from source feeds these
                    ' entries.
                    For i As Integer = 1 To 20
                        nextReferLevelList = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        nextReferLevelList.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(nextReferLevelList)
                    Next
                End With

                ' The V30 edit flag is mapped to the V50 enumeration through GetEditFlag instead
                ' of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Copies the V30 setting into dest field by field, creating dest when Nothing; because
        ''' dest is ByRef, a caller's variable receives the new object as well.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' SynchronizedTrack is derived rather than copied: "On" when TrackName has text,
                ' "Off" when it is Nothing or empty.
                If String.IsNullOrEmpty(.TrackName) = False Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' FunctionLimit and the other sub-objects below are written into as dest already
                ' holds them; none of them is created here.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Each enabled function also becomes a three-state string: False gives "Off",
                    ' and True gives "All" when BulkFunctionConvertTrueIsColor is set, else
                    ' "BlackOnly". For example, IsEnableCopy True with the option off gives
                    ' EnableCopy2 "BlackOnly". IsEnableBox has no such counterpart.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If


                End With

                ' From here on the limit and send values are copied one to one, with no mapping.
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
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when Nothing; ConvertItem
        ''' always passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, but copies the size code instead of the
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
