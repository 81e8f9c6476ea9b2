' Converts V71 user authentication data into V521 objects. CreateCollection builds a new V521 list
' by passing each source user to ConvertItem with no destination. MoveCollection instead finds
' destination entries flagged Deleted or Modified from a start index and overwrites them in place
' through ConvertItem. ConvertItem replaces the user's setting through ConvertAuthUserSetting,
' copies card data, rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter,
' then fills the refer settings and maps the edit flag through CCommon. The app option is used
' only by the print-related function limit conversions in CCommon.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV521.Common.CCommon
Imports EEditFlagV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlagV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag

Namespace V71toV521.UserAuth

    ''' <summary>
    ''' Converts V71 user authentication records into V521 ones, either as a new list or by
    ''' rewriting reusable entries of an existing list.
    ''' </summary>
    Public Class CUser

#Region " Static Convert Method "

#Region " Convert Collection "

        ''' <summary>
        ''' Create destination collection
        ''' </summary>
        ''' <param name="sourceList">Source collection</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>destination collection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption _
                                                ) As CUserInfoCollection

            ' Each source item yields one entry in the same order, so the new list has as many
            ' entries as the source. A Nothing source item adds a Nothing entry, because
            ' ConvertItem returns Nothing for it.
            Dim destList As New CUserInfoCollection
            For Each source As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' Update destination collection
        ''' </summary>
        ''' <param name="sourceList">Source collection</param>
        ''' <param name="destList">Destination collection</param>
        ''' <param name="intStartIndex">Start index of moving item</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>Count of converted source item</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption _
                                              ) As Integer
            Dim i As Integer
            Dim j As Integer
            ' intAddItem collects the indices of destination entries that may be overwritten, and
            ' j counts them; the array stays Nothing when no such entry exists.
            Dim intAddItem() As Integer = Nothing
            j = 0
            ' Counts source items written into slots. It is also the return value, and it stays 0
            ' when the start index is past the end or no slot is found.
            Dim intConvertSourceCount As Integer = 0
            With destList
                ' Nothing is converted unless intStartIndex is at or before the last index. With 5
                ' items, start 4 runs the update, but start 5 or more returns 0.
                If intStartIndex <= (.Count - 1) Then

                    'Create Add Item Array
                    For i = intStartIndex To .Count - 1
                        ' Appended and Registered entries are kept, while Deleted and Modified
                        ' entries become reusable slots; any other flag has no Case and is skipped
                        ' too. Example: flags Registered, Deleted, Modified, Appended, Deleted
                        ' with start 1 give slots 1, 2 and 4, so j is 3.
                        Select Case .Item(i).EditFlag
                            Case EEditFlagV521.Appended, _
                                 EEditFlagV521.Registered
                                'No Thing to do here
                            Case EEditFlagV521.Deleted, _
                                 EEditFlagV521.Modified
                                ' The array grows by one element per slot and keeps the earlier
                                ' indices, so the slots stay in ascending index order.
                                ReDim Preserve intAddItem(j)
                                intAddItem(j) = i
                                j = j + 1
                        End Select
                    Next
                    '
                    ' Update From Source
                    '
                    If j > 0 Then
                        ' Trace with slots 1, 2, 4: source flags Registered, Deleted, Appended,
                        ' Modified, Modified write source 0 to slot 1, skip source 1, write source
                        ' 2 to slot 2 and source 3 to slot 4, then stop at source 4 and return 3.
                        For Each sourceItem As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case EEditFlagV71.Appended, _
                                     EEditFlagV71.Registered, _
                                     EEditFlagV71.Modified
                                    ' Each non-deleted source item takes the next reusable slot in
                                    ' order. Such source items beyond the last slot are not
                                    ' written. The return
                                    ' value is discarded, so the slot object itself is updated.
                                    If intConvertSourceCount >= j Then Exit For
                                    ConvertItem(sourceItem, .Item(intAddItem(intConvertSourceCount)), oAppOption)
                                    intConvertSourceCount = intConvertSourceCount + 1
                                ' Deleted source items use no slot and are not counted.
                                Case EEditFlagV71.Deleted
                                    'No Data
                            End Select
                        Next
                    End If
                End If
            End With

            ' The count covers only items actually written, so non-deleted source items left over
            ' after the slots ran out are not included.
            Return intConvertSourceCount

        End Function

#End Region

#Region " Convert Item "

        ''' <summary>
        ''' Convert function Of source (UserInfo V71) To destination
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Destination</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>destination</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption _
                                           ) As CUserInfo

            Dim i As Integer
            Dim j As Integer
            Dim info As CUserReferLicenceGroup

            ' A missing source returns Nothing before any destination object is created or
            ' changed.
            If source Is Nothing Then
                Return Nothing
            End If
            ' With no destination a new CUserInfo is made; MoveCollection passes an existing entry
            ' instead, which is then changed in place and also returned.
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            ' ConvertAuthUserSetting is given Nothing, so the user always gets a new setting
            ' object rather than an update of the old one. The card data and refer settings
            ' written below go into that new object, so they must come after this replacement or
            ' they would be lost.
            With dest
                '
                ' Convert AuthUserSetting
                '
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                '
                ' Convert UserAuthData
                '
                If Not source.UserAuthData Is Nothing Then
                    ' Only card authentication data is carried over. For any other
                    ' DeviceAuthMethod, the destination's UserAuthData keeps whatever values it
                    ' already had.
                    With .UserAuthData
                        ' Convert CardAuthDate
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is read from the source setting rather than from
                            ' UserAuthData, and it is set only in this card case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                '
                ' Convert AuthCounter
                '
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any earlier one. When the source has no
                    ' counter, the destination keeps its existing counter.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        '
                        'Convert TotalCounterList
                        '
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each counter list is rebuilt in the source's order with one converted
                        ' counter per source entry; an empty source list gives an empty
                        ' destination list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        '
                        'Convert CopyCounterList
                        '
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        '
                        'Convert PrintCounterList
                        '
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        '
                        'Convert ScanFaxCounterList
                        '
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        '
                        'Convert TotalSizeCounterList
                        '
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' and the count.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' User Refer Level
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level values are copied onto the setting object created by
                    ' ConvertAuthUserSetting above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' User Refer Group
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty refer groups numbered "1" to "20" are appended as strings. No source
                    ' data feeds them, so every converted user gets the same group numbers.
                    For j = 1 To 20
                        info = New CUserReferLicenceGroup
                        info.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(info)
                    Next
                End With
                '
                ' Convert EditFlag and IsExecuteCountercrear
                '
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The V71 edit flag is translated to the V521 enum by CCommon.GetEditFlag, while
                ' the counter clear flag is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' When a destination was passed in, this is the same object, so MoveCollection can
            ' ignore the result.
            Return dest

        End Function

        ''' <summary>
        ''' Convert Authen User Setting Of source (UserInfo V71) To destination
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Destination</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>destination</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption _
                                                      ) As CAuthUserSetting

            ' dest is ByRef, so a caller passing a variable also receives the new object in it.
            ' ConvertItem passes Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            ' Fields are copied one to one from the source, including the nested limit groups. The
            ' only exceptions are the three print-related function limits converted below.
            With dest
                ' AuthNo
                .AuthNo = source.AuthNo
                ' UserType
                .UserType = source.UserType
                ' Register No
                .Address = source.Address
                ' User Name 8 byte
                .UserName = source.UserName
                ' 0 - not over write
                ' 1 - over write
                .OverWritePassword = source.OverWritePassword
                ' Password 8 byte
                .Password = source.Password
                ' Target Track Type
                .TargetTrackType = source.TargetTrackType
                ' TrackID 
                .TrackID = source.TrackID
                ' TrackName
                .TrackName = source.TrackName
                ' IconID 
                .IconID = source.IconID
                ' AccountStop
                .AccountStop = source.AccountStop
                ' Total Print
                With .TotalPrint
                    ' The nested limit objects on dest are filled field by field rather than
                    ' replaced by the source's objects.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' Black & White Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' Color Send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' Function Limit
                With .FunctionLimit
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

                    ' The copy, print and print-send limits are converted by CCommon using the app
                    ' option, while the scan and fax-send limits are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV71toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV71toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV521forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                ' User Box Limit
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied, so
                    ' either form of the box limit carries over.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert type counter 
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Destination</param>
        ''' <returns>Destionation</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter _
                                                  ) As CTypeCounter
            ' An existing counter is reused, otherwise one is created; only the counter type and
            ' count are copied, and ByRef hands a new object back to the caller's variable.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert Size counter
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>Destination</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter _
                                                  ) As CSizeCounter
            ' Works like ConvertTypeCounter but copies the size code and count, reusing dest when
            ' given and creating it otherwise.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

#End Region

    End Class

End Namespace
