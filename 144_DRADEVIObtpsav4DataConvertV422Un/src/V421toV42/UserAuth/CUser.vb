' Converts V4.2.1 user-authentication records into V4.2 records. ConvertItem does the main work.
' It rebuilds the target's AuthUserSetting through ConvertAuthUserSetting and copies card data
' only for card authentication. It also rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, copies the refer level and appends twenty numbered refer groups.
' CreateCollection runs ConvertItem over a whole source list into new objects. MoveCollection
' instead overwrites existing destination items that carry an edit mark, pairing them in order
' with edited source items; all methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V421toV42.UserAuth
Public Class CUser
#Region "Shared Function"

    ''' <summary>
    ''' Create Collection From Source List
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

        ' A new V4.2 collection is built on each call and sourceList is only read, so an empty
        ' source gives an empty result.
        Dim collDest As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

        ' Each item gets Nothing as its target, so ConvertItem creates a new V4.2 object for it,
        ' and items keep their source order.
        For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo In sourceList
            'Convert New Item
            collDest.Add(ConvertItem(itemSource, Nothing))
        Next

        CreateCollection = collDest
    End Function
    ''' <summary>
    ''' Move collection
    ''' </summary>
    ''' <param name="sourceList">FROM (V4.2.1)</param>
    ''' <param name="destList">TO (V4.2)</param>
    ''' <param name="intStartIndex">StartIndex</param>
    ''' <returns>Result</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer) As Integer

        Dim intEditItemCount As Integer
        Dim intResultItemCount As Integer
        ' Holds the destList positions of the edited items found below; it stays Nothing until the
        ' first match and grows by one slot per match, so its length always equals
        ' intEditItemCount.
        Dim intItemIndex() As Integer = Nothing

        intEditItemCount = 0
        intResultItemCount = 0
        With destList
            'Check if StartIndex exist
            If intStartIndex <= (.Count - 1) Then
                'GetRegistedItemList
                For intLoop = intStartIndex To (.Count - 1)
                    ' Only destination items flagged Modified or Appended are kept as write
                    ' targets: the empty Case bodies fall through to the recording lines, while
                    ' any other flag skips the item. Example: five items, start index 2 and flags
                    ' Modified, some other flag, Appended at positions 2 to 4 give the list {2,
                    ' 4}.
                    Select Case .Item(intLoop).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select
                    ReDim Preserve intItemIndex(intEditItemCount)
                    intItemIndex(intEditItemCount) = intLoop
                    intEditItemCount += 1
                Next

                'Copy To Destination
                If intEditItemCount > 0 Then
                    ' Source items are walked in their own order, and the n-th qualifying source
                    ' item is written into the n-th recorded destination position.
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            ' Source items flagged Deleted or Modified qualify; items with any
                            ' other flag are skipped without using up a target slot.
                            Case CEnumDefine.EEditFlag.Deleted, _
                                 CEnumDefine.EEditFlag.Modified, _
                                 CEnumDefine.EEditFlag.Modified
                                ' Stops once every recorded target is filled. Continuing the
                                ' example, a third qualifying source item ends the loop and the
                                ' result is 2.
                                If intResultItemCount >= intEditItemCount Then Exit For
                                ' Converts into the existing destination object rather than a new
                                ' one, so that item changes in place: its AuthUserSetting is
                                ' replaced and its EditFlag is reset from the source flag.
                                ConvertItem(item, .Item(intItemIndex(intResultItemCount)))
                                intResultItemCount += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' The count of overwritten destination items, which never exceeds the number of edited
        ' destination items found.
        MoveCollection = intResultItemCount

    End Function

    ''' <summary>
    ''' Convert Item
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo _
                                        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
        'Check Item Nothing
        If source Is Nothing Then Return Nothing

        'Check Dest 
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
        'Convert For Each Item
        With dest
            'AuthUserSetting
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

            'UserAuthData
            If Not source.UserAuthData Is Nothing Then
                ' Writes into the UserAuthData object dest already holds instead of creating one,
                ' so dest.UserAuthData must not be Nothing at this point.
                With .UserAuthData
                    ' Auth data is copied only when the method string equals CardAuth; for any
                    ' other method the target's auth data is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This runs after AuthUserSetting was rebuilt above, so the card data
                        ' lands in the new setting object. ConvertAuthUserSetting does not copy
                        ' CardAuthData, and moving this line before that rebuild would lose it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            ' AuthCounter
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces the target's one whenever the source has counters;
                ' when source.AuthCounter is Nothing the target keeps its existing AuthCounter.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'TotalCounter
                    Dim i As Integer = 0
                    ' Each of the five counter lists is rebuilt as a new collection and filled
                    ' item by item in source order, so a reused target never keeps old counters,
                    ' and an empty source list gives an empty list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    'CopyCounter
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    'PrintCounter
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    'ScanFaxCounter
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'TotalSizeCounter
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies SizeCode where the
                    ' other lists copy CounterType.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            'UserReferLicence
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' ConvertAuthUserSetting leaves ReferLicence alone, so the refer level is copied
                ' here into the newly built setting object.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With


            'UserReferGroup
            Dim intIndex As Integer
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty refer groups numbered with the strings 1 to 20 to the new
                ' setting's group list. No group data is read from the source, so each group
                ' carries only its number.
                For intIndex = 1 To 20
                    Dim referGroup As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    referGroup.ReferGroupNo = intIndex.ToString
                    .ReferGroupList.Add(referGroup)
                Next
            End With
            ' The V4.2.1 and V4.2 edit flags are separate enums, so the value is mapped by the
            ' shared helper rather than assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' Because dest is ByVal here, the caller only sees a newly created object through this
        ' return value.
        Return dest
    End Function

    ''' <summary>
    ''' Convert AuthUserSetting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
        'Check Dest 
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
        'Convert For Each Item
        With dest
            ' Plain values are copied one to one. Source is read without a check, so it must not
            ' be Nothing, while the guard above makes dest always exist; because dest is ByRef, a
            ' caller's Nothing variable receives the new object.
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
            'FunctionLimit
            With .FunctionLimit
                ' The nested limit groups are written into sub-objects that dest already owns, so
                ' FunctionLimit and the print, send and box groups below must exist on both source
                ' and dest.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

            End With
            'TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            ' For colour sending only the IsSend switch is carried over.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend

            End With
            'BoxNumberLimit
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' both forms match the source.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Copies a counter's type and count into dest, creating dest first when it is Nothing;
    ''' ConvertItem always passes Nothing, so every counter in the V4.2 lists is a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        'Check Dest 
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        'Convert For Each Item
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Same pattern as ConvertTypeCounter for size counters, copying SizeCode and Count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        'Check Dest 
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        'Convert For Each Item
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

End Class
End Namespace
