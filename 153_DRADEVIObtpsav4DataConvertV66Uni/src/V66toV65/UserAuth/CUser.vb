' Converts user authentication records from the V66 data objects into their V65 counterparts.
' CreateCollection builds a new V65 list by passing every V66 item through ConvertItem with no
' destination, while MoveCollection writes converted items into existing V65 entries that are
' flagged as modified or deleted. ConvertItem hands the settings block to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Edit flags and the copy,
' print and print-send function limits go through helpers in Common.CCommon, and the
' function-limit helpers also take the application option.
Imports CLicenceV65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports CommonV65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports CLicenceV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports CommonV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66toV65.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so calls share no state beyond the objects passed
    ''' in.
    ''' </summary>
    Public Class CUser


#Region "Create V65"

        ''' <summary>
        ''' Create CUserInfoCollection V65 List
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CLicenceV66.CUserInfoCollection, ByVal oAppOption As CAppOption) As CLicenceV65.CUserInfoCollection

            ' The result has one entry per source item, in source order. A Nothing item becomes a
            ' Nothing entry, because ConvertItem returns Nothing for it, and an empty source gives
            ' an empty list.
            Dim destList As New CLicenceV65.CUserInfoCollection()
            For Each sourceItem As CLicenceV66.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            Return destList
        End Function

#End Region

#Region "Move Collection"
        'V6.6の配列をV6.5に変換する
        Public Shared Function MoveCollection(ByVal sourceList As CLicenceV66.CUserInfoCollection, _
                                              ByRef destList As CLicenceV65.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) _
                                              As Integer
            ' intEditIndex holds the destination positions that may be overwritten, and
            ' intDestLastIndex counts them. intDestArrayIndex counts the slots filled so far and
            ' becomes the return value.
            Dim i As Integer
            Dim intDestLastIndex As Integer
            Dim intEditIndex() As Integer = Nothing

            intDestLastIndex = 0
            Dim intDestArrayIndex As Integer = 0

            With destList

                ' It collects, in ascending order, the positions of existing entries flagged
                ' Modify or Delete; those are the only slots that converted items are written
                ' into.
                If intStartIndex <= .Count - 1 Then
                    ' When intStartIndex is past the last destination index, no slot is collected
                    ' and the function returns 0 without reading the source.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CommonV65.CEnumDefine.EEditFlag.Modified _
                            , CommonV65.CEnumDefine.EEditFlag.Deleted

                                ' The array grows by one for each match. Example: destination
                                ' flags [Modified, None, Deleted, Modified] with intStartIndex 1
                                ' give intEditIndex = {2, 3} and intDestLastIndex = 2.
                                ReDim Preserve intEditIndex(intDestLastIndex)
                                intEditIndex(intDestLastIndex) = i
                                intDestLastIndex += 1
                            Case Else

                        End Select
                    Next
                End If

                ' With no writable slot, the source list is not walked at all.
                If intDestLastIndex > 0 Then
                    For Each sourceItem As CLicenceV66.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Only source items flagged Registered, Appended or Deleted are moved.
                            ' Items with any other flag are skipped and use up no slot.
                            Case CommonV66.CEnumDefine.EEditFlag.Registered _
                            , CommonV66.CEnumDefine.EEditFlag.Appended _
                            , CommonV66.CEnumDefine.EEditFlag.Deleted

                                ' Source flags [Create, Modify, None] fill slot 1 from the first
                                ' item and slot 2 from the third, and the function returns 2.
                                ' Once every slot is filled, the remaining items are not moved.
                                If intDestArrayIndex >= intDestLastIndex Then Exit For
                                ' The return value is discarded. The conversion takes effect
                                ' through the existing destination entry, which ConvertItem fills
                                ' in and hands back.
                                ConvertItem(sourceItem, .Item(intEditIndex(intDestArrayIndex)), oAppOption)
                                intDestArrayIndex += 1

                            Case Else
                        End Select
                    Next
                End If
            End With

            ' Returns the number of items moved, which is never more than the number of collected
            ' slots. Example: slots {2, 3} and source flags [Registered, None, Appended, Deleted]
            ' send item 0 to slot 2 and item 2 to slot 3, the fourth item triggers Exit For, and 2
            ' is returned.
            Return intDestArrayIndex
        End Function

#End Region

#Region "Convert Item"

        ''' <summary>
        ''' Convert CUserInfo
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CLicenceV66.CUserInfo, ByVal dest As CLicenceV65.CUserInfo, ByVal oAppOption As CAppOption) As CLicenceV65.CUserInfo
            ' A Nothing source yields Nothing, and no destination is created.
            If source Is Nothing Then
                Return Nothing
            End If

            ' A destination that is passed in is updated in place, so fields this function does
            ' not set keep their earlier values.
            If dest Is Nothing Then
                dest = New CLicenceV65.CUserInfo()
            End If

            Dim j As Integer
            With dest
                'bt-151
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the method string equals "CardAuth". For
                        ' any other method, the destination's UserAuthData is left unchanged.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' When the source has counters, the destination's counter object is replaced.
                    ' When it has none, any counter object the destination already has is kept.
                    .AuthCounter = New CLicenceV65.Parameter.CAuthCounter()

                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        j = 0
                        ' Each counter list is rebuilt from empty, so old entries are never mixed
                        ' with new ones, and source order is kept. All five source lists must be
                        ' non-Nothing.
                        .TotalCounterList = New CLicenceV65.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(j), Nothing))
                        Next
                        .CopyCounterList = New CLicenceV65.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing))
                        Next
                        .PrintCounterList = New CLicenceV65.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(j), Nothing))
                        Next
                        .ScanFaxCounterList = New CLicenceV65.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(j), Nothing))
                        Next
                        .TotalSizeCounterList = New CLicenceV65.Parameter.CSizeCounterCollection
                        For j = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), Nothing))
                        Next
                    End With
                End If

                ' The refer level flag and value are copied across as they are.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim referGroup As CLicenceV65.Parameter.CUserReferLicenceGroup
                ' Sourceのグループリストは存在しないため、Max20件作成
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Group numbers are the strings "1" through "20". They are added to the
                    ' existing list without clearing it first.
                    For i As Integer = 1 To 20
                        referGroup = New CLicenceV65.Parameter.CUserReferLicenceGroup
                        referGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(referGroup)
                    Next
                End With

                ' The V66 edit flag is translated to V65 by the shared helper. The counter-clear
                ' flag is copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function


        ''' <summary>
        ''' Convert CAuthUserSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CLicenceV66.Parameter.CAuthUserSetting, ByRef dest As CLicenceV65.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As CLicenceV65.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a new object created here is also stored in the caller's
            ' variable. ConvertItem passes the literal Nothing, so it relies only on the return
            ' value.
            If dest Is Nothing Then
                dest = New CLicenceV65.Parameter.CAuthUserSetting()
            End If

            With dest
                'bt-151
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

                ' Each sub-setting is assumed to exist on both source and destination, since none
                ' is created or checked for Nothing here.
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' The copy, print and print-send limits are converted with the application
                    ' option, while the scan and fax-send limits are copied unchanged.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV66toV65forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV66toV65forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV66toV65forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Both limit representations are carried over, the flag and value pair as well as
                ' LimitOn and LimitValue.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function


#Region "Copy Count Item"

        ''' <summary>
        ''' Convert CTypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As CLicenceV66.Parameter.CTypeCounter, ByRef dest As CLicenceV65.Parameter.CTypeCounter) As CLicenceV65.Parameter.CTypeCounter

            ' The same create-if-Nothing pattern as above: a given destination is overwritten,
            ' otherwise a new one is returned and also stored in the ByRef argument.
            If dest Is Nothing Then
                dest = New CLicenceV65.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert CSizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As CLicenceV66.Parameter.CSizeCounter, ByRef dest As CLicenceV65.Parameter.CSizeCounter) As CLicenceV65.Parameter.CSizeCounter

            ' Copies the size code and its count. ConvertItem always passes Nothing, so each call
            ' produces a new V65 size counter.
            If dest Is Nothing Then
                dest = New CLicenceV65.Parameter.CSizeCounter()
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
