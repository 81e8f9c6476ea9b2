' Converts user-authentication records from the DataObjectV5211 model into the DataObjectV50
' model, with track records in CTrack and user records in CUser. Each class has two entry points.
' CreateCollection builds a new V50 collection holding one converted item per source item.
' MoveCollection instead overwrites existing V50 entries in place, pairing eligible source items
' with gathered destination slots in order. Both paths end in ConvertItem, which fills a new or
' given V50 item through the nested Convert helpers and rebuilds every counter list from scratch;
' all methods are Shared and share no state.
Imports DRADEVIO.bt.psa.v4

Namespace v5211toV50
Namespace UserAuth
''' <summary>
''' Stateless converters for track records. CreateCollection and MoveCollection both feed
''' ConvertItem, which uses ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the
''' nested parts.
''' </summary>
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV50.Device.UserAuth.CTrackInfoCollection
        ' Items are converted and added in source order, and an empty sourceList gives an empty
        ' collection. A Nothing sourceList makes the For Each throw, and a Nothing source item
        ' yields Nothing from ConvertItem, which is passed to Add as is.
        Dim destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection = New DataObjectV50.Device.UserAuth.CTrackInfoCollection()
        Dim sourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo
        For Each sourceItem In sourceList
            ' Passing Nothing as dest makes ConvertItem create a fresh V50 item for each source
            ' item.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function
    ''' <summary>
    ''' アプリケーションオプションなしのMoveはGCAM上書き時のみの使用をお勧めします。
    ''' v5のオプション使用事前提のソースのため。
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="oAppOption"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection _
                                          , ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection _
                                          , ByVal intStartIndex As Integer _
                                          , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                          , ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer
        Dim sourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo
        Dim intDataNum As Integer = 0
        Dim intCount As Integer = 0
        ' Holds the indices into destList of entries that may be overwritten. It grows one element
        ' at a time with ReDim Preserve and stays Nothing when no entry qualifies.
        Dim intCorrespondenceKeyList() As Integer = Nothing
        With destList
            'destListで編集されていない（EditFlag.None）ものを配列に保持させる
            If intStartIndex <= .Count - 1 Then
                ' Only entries from intStartIndex onward are candidates, kept in ascending order.
                ' For example, with five entries, intStartIndex 2 and flags Registered, other,
                ' Registered at indices 2 to 4, the key list becomes [2,4] and intDataNum is 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve intCorrespondenceKeyList(intDataNum)
                            intCorrespondenceKeyList(intDataNum) = i
                            intDataNum += 1
                    End Select
                Next
                If intDataNum > 0 Then
                    '該当するデータがあればそのデータを上書きする
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            ' Each source item flagged None, Registed or Update takes the next
                            ' gathered slot. Items with any other flag are skipped and use no
                            ' slot. Once the free slots run out, the remaining eligible source
                            ' items are not moved. For example, with free slots [1,3,4]
                            ' and source flags Update, (other), None, entries 1 and 3 are
                            ' overwritten and 2 is returned.
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' intCount counts both the slots used and the items moved. This
                                ' check therefore stops the loop as soon as every gathered slot
                                ' has been filled.
                                If intCount >= intDataNum Then Exit For
                                ' The existing destination entry is passed as dest, so ConvertItem
                                ' writes into it in place and its return value is not needed.
                                ' destList itself is never reassigned, even though it is ByRef.
                                ConvertItem(sourceItem, .Item(intCorrespondenceKeyList(intCount)), oAppOption, IsMonochrome)
                                intCount += 1
                        End Select
                    Next
                End If
            End If

        End With

        ' The result is the number of destination entries overwritten, which is never more than
        ' intDataNum.
        Return intCount
    End Function

    ''' <summary>
    ''' Fills dest from source and returns it, creating dest when it is Nothing. A Nothing source
    ''' returns Nothing and leaves any given dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CTrackInfo, _
                                      ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                      ByVal IsMonochrome As Boolean) As DataObjectV50.Device.UserAuth.CTrackInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.CTrackInfo
        Dim i As Integer
        With dest
            ' TrackSetting is always replaced by a newly built object, because Nothing is passed
            ' as dest, so the TrackSetting on a reused dest is discarded rather than updated.
            ' source.TrackSetting must not be Nothing, since ConvertTrackSetting reads it without
            ' a check.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            ' Otherwise a new counter object replaces it.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each of the five counter lists starts as a new empty collection and is
                    ' filled in source order, so it mirrors its source list element for element.
                    ' The source lists must not be Nothing, because their Count is read directly.
                    .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The flag goes through the shared CCommon mapping rather than being copied, because
            ' the two models declare separate EEditFlag enums.
            .EditFlag = v5211toV50.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the scalar track fields and the nested ColorSend, BoxNumberLimit and FunctionLimit
    ''' values into dest. Because dest is ByRef, a caller passing a Nothing variable gets the new
    ''' instance back through that variable as well as through the return value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' These With blocks write into dest's existing nested objects rather than creating
            ' them. A CTrackSetting must therefore already hold non-Nothing ColorSend,
            ' BoxNumberLimit and FunctionLimit objects.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With .FunctionLimit

                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' AndAlso means oAppOption is read only when IsMonochrome is True, so it may be
                ' Nothing for colour targets. For example, with IsMonochrome True and
                ' BulkFunctionConvertTrueIsColor False, a copy limit of "All" becomes "BlackOnly",
                ' while any other value passes through.
                If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        .EnableCopy2 = "BlackOnly"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "All" Then
                        .EnablePrint2 = "BlackOnly"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                Else
                    ' For colour targets, or when the option is True, both limits are copied
                    ' unchanged; scan and fax limits are never remapped in either branch.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                End If


                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Copies CounterType and Count, and source must not be Nothing. Because dest is ByRef, a
    ''' Nothing variable passed in receives the new instance.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies SizeCode and Count, and source must not be Nothing. Because dest is ByRef, a Nothing
    ''' variable passed in receives the new instance.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
Namespace UserAuth

    ''' <summary>
    ''' Stateless converters for user records, laid out like CTrack but with no IsMonochrome input.
    ''' The colour mapping of function limits is handed to CCommon instead.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' SetJob用にCreateCollectionメソッドを追加
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection


            ' Uses the same order and the same Nothing handling as the track version, creating a
            ' new V50 user for each source item.
            Dim destList As DataObjectV50.Device.UserAuth.CUserInfoCollection = New DataObjectV50.Device.UserAuth.CUserInfoCollection()
            Dim sourceItem As DataObjectV5211.Device.UserAuth.CUserInfo
            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' アプリケーションオプションなしのMoveはGCAM上書き時のみの使用をお勧めします。
        ''' v5のオプション使用事前提のソースのため。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            Dim sourceItem As DataObjectV5211.Device.UserAuth.CUserInfo
            Dim intDataNum As Integer = 0
            Dim intCount As Integer = 0
            ' Gathers the same kind of slots as the track version: indices of destination entries
            ' flagged Registered, from intStartIndex onward, in ascending order.
            Dim intCorrespondenceKeyList() As Integer = Nothing
            With destList
                'destListで編集されていない（EditFlag.None）ものを配列に保持させる
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve intCorrespondenceKeyList(intDataNum)
                                intCorrespondenceKeyList(intDataNum) = i
                                intDataNum += 1
                        End Select
                    Next
                    If intDataNum > 0 Then
                        '該当するデータがあればそのデータを上書きする
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                ' Each source item flagged None, Registed or Update takes the next
                                ' gathered slot, in order. Other flags are skipped. Once the free
                                ' slots run out, the remaining eligible items are not moved.
                                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' This stops the loop once every gathered slot has been
                                    ' filled.
                                    If intCount >= intDataNum Then Exit For
                                    ' dest is the live collection entry, so the user is
                                    ' overwritten in place and the returned reference is ignored.
                                    ConvertItem(sourceItem, .Item(intCorrespondenceKeyList(intCount)), oAppOption)
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If

            End With

            ' The result is 0 when no slot qualified or when sourceList held no eligible item.
            Return intCount

        End Function

        ''' <summary>
        ''' Builds a V50 user from a V5211 user, or refills a given one. A Nothing source returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CUserInfo, _
                                          ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.CUserInfo
            Dim i, j As Integer
            Dim ReferLicenceGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' AuthUserSetting is always rebuilt from scratch. This matters further down,
                ' because the refer-licence defaults are applied to this fresh object, not to any
                ' earlier one on dest.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the source method is "CardAuth"; for any
                        ' other method, dest.UserAuthData keeps its previous contents. The fields
                        ' are written into dest's existing UserAuthData object, which must
                        ' therefore be non-Nothing.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A present source counter replaces dest's AuthCounter with a new one whose
                    ' five lists are rebuilt in source order. A missing source counter leaves
                    ' dest's counter as it was.
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                    ' This is still inside the AuthCounter branch, so the refer-licence reset and
                    ' the group list below happen only for users whose source carries an
                    ' AuthCounter. SetDefault acts on the freshly built AuthUserSetting.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .SetDefault()
                    End With
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' Appends twenty new groups on each call, with ReferGroupNo taken from j
                        ' as a string; for example, j = 7 gives "7". They are added after whatever
                        ' the new ReferGroupList already holds.
                        For j = 1 To 20
                            ReferLicenceGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            ReferLicenceGroup.ReferGroupNo = j.ToString
                            .ReferGroupList.Add(ReferLicenceGroup)
                        Next
                    End With
                End If
                ' The edit flag is mapped through CCommon, just as in the track conversion,
                ' because the enums differ between the models.
                .EditFlag = v5211toV50.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the account fields one to one, including Password exactly as held in the source.
        ''' It writes into dest's existing ColorSend and FunctionLimit objects, which must be
        ''' non-Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Unlike CTrack, the copy and print limits here always pass through
                    ' CCommon.ConvertFunctionLimitv5211toV50forPrint with oAppOption, so the
                    ' option is handed on even when it is Nothing. The scan and fax limits below
                    ' are copied unchanged.
                    .EnableCopy2 = v5211toV50.Common.CCommon.ConvertFunctionLimitv5211toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = v5211toV50.Common.CCommon.ConvertFunctionLimitv5211toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count, and source must not be Nothing. Because dest is ByRef, a
        ''' Nothing variable passed in receives the new instance.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies SizeCode and Count, and source must not be Nothing. Because dest is ByRef, a
        ''' Nothing variable passed in receives the new instance.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
End Namespace
