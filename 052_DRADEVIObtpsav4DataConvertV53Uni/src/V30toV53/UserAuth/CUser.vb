' Converts V30 user records (CUserInfo) into V53 form, either into a new collection or by
' overwriting chosen entries of an existing V53 collection. Both collection paths hand each record
' to ConvertItem. ConvertItem builds the user setting through ConvertAuthUserSetting and the
' counter lists through ConvertTypeCounter and ConvertSizeCounter, then fills the refer-licence
' level and groups itself. The CAppOption passed in travels down unchanged; only its
' BulkFunctionConvertTrueIsColor flag is read, to decide whether an enabled V30 function becomes
' All or BlackOnly. Every member is Shared and holds no state.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V30Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V30toV53.UserAuth
    Public Class CUser
        ''' <summary>
        ''' V30 => V53 収集コレクションの作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As V30.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
        As V53.UserAuth.CUserInfoCollection

            Dim retList As New V53.UserAuth.CUserInfoCollection
            Dim sourceData As V30.UserAuth.CUserInfo

            ' Items are converted in source order, each into a fresh destination object; a Nothing
            ' item makes ConvertItem return Nothing, and that Nothing is passed to Add.
            For Each sourceData In sourceList
                retList.Add(CUser.ConvertItem(sourceData, Nothing, oAppOption))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' V30 => V53 上書きコレクションの上書き
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList">上書き先(V53)</param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns>上書き数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As V30.UserAuth.CUserInfoCollection, _
            ByRef destList As V53.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
        As Integer

            Dim intCnt As Integer
            Dim intSourceCount As Integer
            Dim intDestCount As Integer
            ' Holds the indexes of destList entries that may be overwritten; it grows one slot at
            ' a time through ReDim Preserve.
            Dim arySourceIndex As Integer()
            arySourceIndex = Nothing
            intCnt = 0
            intDestCount = 0
            Dim sourceData As V30.UserAuth.CUserInfo
            With destList
                ' If intStartIndex is not below Count, nothing is overwritten and 0 is
                ' returned. With Count = 5, only start indexes 0 to 4 get past this check.
                If intStartIndex < .Count Then
                    For intSourceCount = intStartIndex To .Count - 1
                        ' Destination entries flagged Registered or Modified become targets here,
                        ' whereas CTrack.MoveCollection picks Modified and Appended; entries with
                        ' any other flag are left as they are.
                        Select Case .Item(intSourceCount).EditFlag
                            Case V53Common.CEnumDefine.EEditFlag.Registered, _
                                V53Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arySourceIndex(intCnt)
                                arySourceIndex(intCnt) = intSourceCount
                                intCnt += 1
                        End Select
                    Next
                    If intCnt > 0 Then
                        ' Qualifying source items fill the targets in order. Example: targets {0,
                        ' 2} with source flags Appended, then a flag outside the list, then
                        ' Registered. Source items one and three overwrite dest 0 and dest 2, and
                        ' the method returns 2.
                        For Each sourceData In sourceList
                            Select Case sourceData.EditFlag
                                Case V30Common.CEnumDefine.EEditFlag.Registered, _
                                    V30Common.CEnumDefine.EEditFlag.Appended, _
                                    V30Common.CEnumDefine.EEditFlag.Modified
                                    ' The limit check runs only for matching source items, so
                                    ' skipped items never use up a target slot.
                                    If intDestCount >= intCnt Then Exit For
                                    ' ConvertItem writes into the existing target object, so its
                                    ' return value is ignored.
                                    CUser.ConvertItem(sourceData, .Item(arySourceIndex(intDestCount)), oAppOption)
                                    intDestCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' This is the smaller of the target count and the number of qualifying source items; 0
            ' when no target was found.
            Return intDestCount
        End Function

        ''' <summary>
        ''' V30 => V53
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As V30.UserAuth.CUserInfo, _
            ByVal dest As V53.UserAuth.CUserInfo, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
        As V53.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves any given dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When dest is given, that object is updated and returned; MoveCollection relies on
            ' this to overwrite entries in place.
            If dest Is Nothing Then
                dest = New V53.UserAuth.CUserInfo
            End If
            With dest
                ' When the source has a setting, dest's AuthUserSetting is replaced by a new
                ' object; otherwise dest keeps its current one.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                ' Without a source counter block, dest keeps whatever AuthCounter it already had.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New V53.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intCounterCount As Integer
                        intCounterCount = 0

                        ' Each counter list is rebuilt as a new collection with one converted
                        ' entry per source entry, in source order; none of the source lists may be
                        ' Nothing.
                        .TotalCounterList = New V53.UserAuth.Parameter.CTypeCounterCollection
                        For intCounterCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounterCount), Nothing))
                        Next

                        .CopyCounterList = New V53.UserAuth.Parameter.CTypeCounterCollection
                        For intCounterCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounterCount), Nothing))
                        Next

                        .PrintCounterList = New V53.UserAuth.Parameter.CTypeCounterCollection
                        For intCounterCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounterCount), Nothing))
                        Next

                        .ScanFaxCounterList = New V53.UserAuth.Parameter.CTypeCounterCollection
                        For intCounterCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounterCount), Nothing))
                        Next

                        .TotalSizeCounterList = New V53.UserAuth.Parameter.CSizeCounterCollection
                        For intCounterCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounterCount), Nothing))
                        Next

                    End With
                End If

                'レベル参照設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'グループ参照設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oUserGroup As V53.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" are appended as text. Nothing here clears
                    ' ReferGroupList first, so entries already in the list stay ahead of these.
                    For intCount As Integer = 1 To 20
                        oUserGroup = New V53.UserAuth.Parameter.CUserReferLicenceGroup
                        oUserGroup.ReferGroupNo = intCount.ToString()
                        .ReferGroupList.Add(oUserGroup)
                    Next
                End With

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' The counter-clear request is copied last, unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V30 => V53 認証ユーザー設定変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As V30.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As V53.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
        As V53.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so when it is Nothing the new object replaces the caller's variable
            ' as well as being returned.
            If dest Is Nothing Then
                dest = New V53.UserAuth.Parameter.CAuthUserSetting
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
                ' The test reads the TrackName just copied, so any non-empty source name gives On,
                ' and Nothing or an empty name gives Off.
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                'V3 => V5
                With .FunctionLimit
                    ' The V30 booleans are kept as they are alongside the new text settings;
                    ' IsEnableBox has no text counterpart.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Each enabled V30 function maps to All when the option treats enabled as
                    ' colour, otherwise to BlackOnly; a disabled function is always Off. For
                    ' example, IsEnableScan True with BulkFunctionConvertTrueIsColor False gives
                    ' BlackOnly. oAppOption is read only inside enabled branches.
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
                ' These blocks write into the sub-objects that dest already holds; none are
                ' created here.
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
                'V3.22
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
        ''' V30 => V53 タイプカウンタ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As V30.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As V53.UserAuth.Parameter.CTypeCounter) _
        As V53.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and count; source must not be Nothing because both fields
            ' are read without a check.
            If dest Is Nothing Then
                dest = New V53.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V30 => V53 サイズカウンタ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As V30.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As V53.UserAuth.Parameter.CSizeCounter) _
        As V53.UserAuth.Parameter.CSizeCounter

            ' Uses the same ByRef pattern as ConvertTypeCounter, copying the size code and count
            ' from a source that must not be Nothing.
            If dest Is Nothing Then
                dest = New V53.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
