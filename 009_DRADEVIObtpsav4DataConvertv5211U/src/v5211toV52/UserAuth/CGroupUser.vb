' Converts track records and user-authentication records from the v5211 data object model into the
' v52 model. CTrack and CUser follow the same pattern: CreateCollection builds a new v52
' collection, and MoveCollection overwrites the existing v52 entries flagged Modified or Deleted.
' Both of them delegate each record to ConvertItem. ConvertItem builds a fresh setting block
' through an inner helper, rebuilds the five counter lists with ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. Track conversion can
' downgrade copy and print limits for monochrome devices, and user conversion sends those limits
' through CCommon and adds default refer-licence data when a counter exists. Every method is
' Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV52.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.SecuritySettings.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth

Namespace v5211toV52.UserAuth
    ''' <summary>
    ''' Conversions for track (department) records, all Shared, so callers use the class without an
    ''' instance and no data is kept between calls.
    ''' </summary>
    Public Class CTrack

#Region "Create Collection"
        ''' <summary>Create new collection</summary>
        ''' <param name="sourceList">source data list</param>
        ''' <returns>new collection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal oAppOption As CAppOption, _
                                                ByVal IsMonochrome As Boolean) As v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection
            Dim intci As v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            ' Always a new collection, so the caller's existing v52 data is never touched by this
            ' path; an empty source gives an empty result.
            Dim destList As New v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

            'Convert each member and add to dest list
            For Each intci In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new v52 object for each
                ' item; a Nothing source entry makes ConvertItem return Nothing, which is handed
                ' to Add as it is, so positions stay aligned with the source.
                destList.Add(ConvertItem(intci, Nothing, oAppOption, IsMonochrome))
            Next intci

            Return destList
        End Function
#End Region

#Region "Move to Collection"
        ''' <summary>Move data to existing collection</summary>
        ''' <param name="sourceList">source list</param>
        ''' <param name="destList">destination list</param>
        ''' <param name="intStartIndex">start idx of destination</param>
        ''' <returns>count of moved items</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim intCount As Integer
            ' Positions in destList that may be overwritten, in ascending order, grown one slot at
            ' a time with ReDim Preserve; it stays Nothing when no entry qualifies and is then
            ' never read.
            Dim aryIndex() As Integer = Nothing
            intCount = 0
            ' Counts the source items written so far, serves as the index of the next free slot in
            ' aryIndex, and is the return value.
            Dim intAddedCount As Integer = 0

            Dim intci As v4.DataObjectV5211.Device.UserAuth.CTrackInfo

            With destList
                ' Nothing is moved unless intStartIndex is at or below Count - 1. With 5
                ' destination items, a start of 4 scans index 4, while a start of 5 moves nothing
                ' and returns 0.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Modified or Deleted become reusable
                        ' slots. Example: start 2 with flags Registered, Deleted, Modified,
                        ' Appended at indexes 2 to 5 gives aryIndex = {3, 4} and intCount = 2.
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'Only when flag is Modify or Delete
                                'Get idx of destination
                                ReDim Preserve aryIndex(intCount)
                                aryIndex(intCount) = i
                                intCount = intCount + 1
                        End Select
                    Next i

                    'If any modify or delete data exists
                    If intCount > 0 Then
                        'Move source to destination
                        For Each intci In sourceList
                            ' Only source items flagged Registered, Appended or Modified are
                            ' written; an item with any other flag is skipped without using a
                            ' slot.
                            Select Case intci.EditFlag
                                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every slot is filled, so surplus source items are
                                    ' dropped. With 2 slots and 3 qualifying source items, the
                                    ' first two go to indexes 3 and 4, the third is ignored and 2
                                    ' is returned.
                                    If intAddedCount >= intCount Then Exit For
                                    ' Because dest is supplied, ConvertItem updates the existing
                                    ' object in place and its return value can be discarded; the
                                    ' slot's EditFlag is replaced by the mapped source flag, so a
                                    ' Deleted entry takes on the source item's state.
                                    ConvertItem(intci, .Item(aryIndex(intAddedCount)), oAppOption, IsMonochrome)
                                    intAddedCount = intAddedCount + 1
                            End Select
                        Next intci
                    End If
                End If
            End With
            ' Number of slots overwritten. It is 0 when the start index is past the end, when no
            ' slot qualifies, or when no source item qualifies, and slots left over when the
            ' source runs out keep their old content.
            Return intAddedCount
        End Function
#End Region

#Region "Convert item"

        ''' <summary>Convert track from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v4.DataObjectV52.Device.UserAuth.CTrackInfo, _
                                           ByVal oAppOption As CAppOption, _
                                           ByVal IsMonochrome As Boolean) _
                                           As v4.DataObjectV52.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing and leaves a supplied dest unchanged.
            If source Is Nothing Then Return Nothing
            ' CreateCollection passes Nothing and gets a new object here, while MoveCollection
            ' passes an existing entry that is then updated in place.
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.CTrackInfo
            Dim i As Integer

            With dest
                ' TrackSetting is always replaced by a newly built object because Nothing is
                ' passed, even when dest already had one; source.TrackSetting must be non-Nothing,
                ' since the helper reads its members without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' With no source counter, dest.TrackCounter is left as it was: whatever the
                ' constructor set for a new dest, or the previous counter for a reused one.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New v4.DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        ' Each of the five lists is created empty and then filled element by
                        ' element, so no old entries survive and an empty source list gives an
                        ' empty destination list.
                        .TotalCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i
                        .CopyCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i
                        .PrintCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i
                        .ScanFaxCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        ' Size counters use their own collection type and ConvertSizeCounter
                        ' instead of ConvertTypeCounter.
                        .TotalSizeCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If
                ' The flag is mapped rather than assigned because the two models declare separate
                ' EEditFlag enums, v5211 and v52 Common.CEnumDefine.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

#Region "Inner method"
        ''' <summary>Convert Track Setting from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, an object created here also replaces the caller's variable
            ' when a variable is passed; ConvertItem passes Nothing and uses only the return
            ' value.
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested ColorSend, BoxNumberLimit and FunctionLimit objects are written into
                ' rather than replaced, so they must be non-Nothing on both dest and source.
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
                    ' The downgrade applies only when the device is monochrome and
                    ' BulkFunctionConvertTrueIsColor is False. Example: IsMonochrome True, option
                    ' False and EnableCopy2 "All" gives "BlackOnly"; with IsMonochrome False the
                    ' value is copied unchanged.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            ' Values other than "All" are already limited and pass through
                            ' unchanged.
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    ' Scan and fax limits are never downgraded, whatever the colour mode.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>Convert Type Counter from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count into the given dest, or into a new one when dest
            ' is Nothing; source must not be Nothing.
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>Convert Size Counter from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


#End Region
#End Region

    End Class ' end CTrack

    ''' <summary>
    ''' Conversions for user-authentication records, all Shared and stateless, following the same
    ''' create, move and convert pattern as CTrack but without a monochrome parameter.
    ''' </summary>
    Public Class CUser
#Region "Create Collection"
        ''' <summary>Create new collection</summary>
        ''' <param name="sourceList">source data list</param>
        ''' <returns>new collection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As v4.DataObjectV52.Device.UserAuth.CUserInfoCollection
            Dim intci As v4.DataObjectV5211.Device.UserAuth.CUserInfo
            Dim destList As New v4.DataObjectV52.Device.UserAuth.CUserInfoCollection

            'Convert each member and add to dest list
            For Each intci In sourceList
                ' Same as CTrack.CreateCollection; the function-limit handling that depends on the
                ' options happens inside ConvertAuthUserSetting.
                destList.Add(ConvertItem(intci, Nothing, oAppOption))
            Next intci

            Return destList
        End Function
#End Region

#Region "Move to Collection"
        ''' <summary>Move data to existing collection</summary>
        ''' <param name="sourceList">source list</param>
        ''' <param name="destList">destination list</param>
        ''' <param name="intStartIndex">start idx of destination</param>
        ''' <returns>count of moved items</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer
            Dim intCount As Integer
            ' Positions of destination entries flagged Modified or Deleted, filled in ascending
            ' order, exactly as in CTrack.MoveCollection.
            Dim aryIndex() As Integer = Nothing
            intCount = 0
            Dim intAddedCount As Integer = 0

            Dim intci As v4.DataObjectV5211.Device.UserAuth.CUserInfo

            With destList
                ' The same start-index rule as in CTrack.MoveCollection applies. With Count 5, a
                ' start of 5 returns 0.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' Only Modified or Deleted destination entries are treated as slots to
                            ' overwrite.
                            Case v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'Only when flag is Modify or Delete
                                'Get idx of destination
                                ReDim Preserve aryIndex(intCount)
                                aryIndex(intCount) = i
                                intCount = intCount + 1
                        End Select
                    Next i

                    'If any modify or delete data exists
                    If intCount > 0 Then
                        'Move source to destination
                        For Each intci In sourceList
                            ' Source items qualify on Registered, Appended or Modified, and each
                            ' one fills the next slot in aryIndex order.
                            Select Case intci.EditFlag
                                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' With more qualifying source items than slots, the extra
                                    ' items are dropped, and the returned count tells the caller
                                    ' how many were placed.
                                    If intAddedCount >= intCount Then Exit For
                                    ' Updates the existing destination user in place, including
                                    ' its EditFlag, so the returned reference is not needed.
                                    ConvertItem(intci, .Item(aryIndex(intAddedCount)), oAppOption)
                                    intAddedCount = intAddedCount + 1
                            End Select
                        Next intci
                    End If
                End If
            End With
            ' Number of destination users overwritten, from 0 up to the number of Modified or
            ' Deleted slots found.
            Return intAddedCount
        End Function
#End Region

#Region "Convert item"

        ''' <summary>Convert user auth from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV52.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) _
                                           As v4.DataObjectV52.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.CUserInfo
            Dim i As Integer, j As Integer
            Dim sUserReferLicenceGroup As v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' AuthUserSetting is replaced by a new object on every call, so the referral
                ' groups added below go into the list of this new object rather than one left from
                ' an earlier conversion.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    ' UserAuthData is written into the object dest already holds, so it must be
                    ' non-Nothing on dest.
                    With .UserAuthData
                        ' Only card-authentication data is copied. For any other method, dest's
                        ' UserAuthData keeps its prior values, which are constructor defaults for
                        ' a new dest.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                ' Counter lists are rebuilt exactly as in CTrack.ConvertItem, through the same
                ' pair of list helpers.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New v4.DataObjectV52.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0

                        .TotalCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i
                        .CopyCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i
                        .PrintCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i
                        .ScanFaxCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        .TotalSizeCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With

                    'added dummy data for dependency
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' Runs only when the source has an AuthCounter, because this block sits
                        ' inside that check; users without counters get no refer-level defaults
                        ' and no referral groups.
                        .SetDefault()
                    End With
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        j = 1
                        ' The body runs before the test, so exactly 20 groups are appended,
                        ' numbered "1" to "20" as strings, in ascending order.
                        Do
                            sUserReferLicenceGroup = New v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            sUserReferLicenceGroup.ReferGroupNo = j.ToString
                            .ReferGroupList.Add(sUserReferLicenceGroup)
                            j = j + 1
                        Loop Until j > 20
                    End With
                End If

                ' Maps the v5211 edit flag onto the v52 enum, so a user overwritten by
                ' MoveCollection takes on the source's state.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

#Region "Inner method"
        ''' <summary>Convert Auth User Setting from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a new object created here also replaces a caller's variable;
            ' ConvertItem passes Nothing and keeps the return value.
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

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

                ' ColorSend and FunctionLimit are filled in place, so both must be non-Nothing on
                ' dest and on source.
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
                    ' Unlike CTrack, copy and print limits go through
                    ' CCommon.ConvertFunctionLimitv5211toV52forPrint, which receives only the
                    ' application options and no monochrome flag.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitv5211toV52forPrint( _
                                                            source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitv5211toV52forPrint( _
                                                            source.FunctionLimit.EnablePrint2, oAppOption)
                    ' Scan and fax limits are copied unchanged.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>Convert Type Counter from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            ' Copies counter type and count into the given dest, or into a new object when dest is
            ' Nothing; same body as the CTrack version.
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>Convert Size Counter from v5211 to v52</summary>
        ''' <param name="source">v5211 data</param>
        ''' <param name="dest">v52 data</param>
        ''' <returns>v52 data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            ' Copies size code and count; same body as CTrack.ConvertSizeCounter.
            If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

#End Region

    End Class ' end CUser

End Namespace
