' Converts V51 user-authentication records into V60 records. CreateCollection builds a new V60
' list, while MoveCollection writes converted records over existing destination entries chosen by
' their edit flag; both send each record through ConvertItem. ConvertItem rebuilds the user
' setting through ConvertAuthUserSetting and copies card data. It also copies counters, with
' ConvertTypeCounter and ConvertSizeCounter making each counter entry, and maps the edit flag
' through CCommon.GetEditFlag. IsMonochrome affects only how three FunctionLimit values are mapped
' inside ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V51toV60.UserAuth
Public Class CUser
     ''' <summary>
    ''' V51 CUserInfoCollection ==> V60 CUserInfoCollection data convert to new object
    ''' </summary>
    ''' <param name="sourceList">V51 CUserInfoCollection</param>
    ''' <param name="oAppOption">application option paramter for current model</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
        ' Each source item becomes a new V60 object and the order is kept. An empty source gives
        ' an empty collection, and a Nothing item adds Nothing.
        Dim oResultList As New CUserInfoCollection
        For Each oinfo As DataObjectV51.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem build a fresh V60 record for each entry.
            oResultList.Add(ConvertItem(oinfo, Nothing, oAppOption, IsMonochrome))
        Next

        Return oResultList

    End Function
    ''' <summary>
    ''' V51 CUserInfoCollection ==> V60 CUserInfoCollection data convert data
    ''' </summary>
    ''' <param name="sourceList">V51 CUserInfoCollection</param>
    ''' <param name="destList">V60 CUserInfoCollection</param>
    ''' <param name="oAppOption">application option paramter for current model</param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim arrListIndex() As Integer = Nothing 'index of items of dest list index need to be change from; 
        Dim intListIndex As Integer = 0 'index of items of dest list index need to be change from;
        Dim intConvertedCount As Integer = 0
        With destList
            'loop to find the index of items of dest list index need to be change from
            If intStartIndex <= .Count - 1 Then
                ' First pass: this records, in ascending order, every destination index from
                ' intStartIndex on whose flag is Appended or Modified; other destination entries
                ' are never touched. Example: flags [Registered, Appended, Modified, Registered,
                ' Appended] with intStartIndex 1 give arrListIndex {1, 2, 4} and intListIndex 3.
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per match, so its length always equals
                            ' intListIndex after the pass. It stays Nothing when nothing matches,
                            ' and the second pass runs only when intListIndex > 0, so a Nothing
                            ' array is never indexed.
                            ReDim Preserve arrListIndex(intListIndex)

                            arrListIndex(intListIndex) = i
                            intListIndex += 1

                    End Select
                Next

                If intListIndex > 0 Then
                    ' Source items with Add, Update or None are written, in order, onto the
                    ' collected destination positions; those left over once the positions run out
                    ' are not moved.
                    For Each oSourceInfo As DataObjectV51.Device.UserAuth.CUserInfo In sourceList
                        ' Continuing the example, source flags [Appended, other, Modified,
                        ' Registered, Appended] fill destinations 1, 2 and 4 from source items 0,
                        ' 2 and 3. The last source item finds no slot, and the method returns 3.
                        Select Case oSourceInfo.EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' This is checked before converting, so the count never exceeds
                                ' the number of collected slots and arrListIndex is never indexed
                                ' past its end.
                                If intConvertedCount >= intListIndex Then Exit For
                                ' The existing destination object is passed as dest, so
                                ' ConvertItem fills that same object rather than replacing it in
                                ' the list, and the returned reference can be ignored.
                                ConvertItem(oSourceInfo, .Item(arrListIndex(intConvertedCount)), oAppOption, IsMonochrome)
                                intConvertedCount += 1
                        End Select
                    Next oSourceInfo
                End If
            End If

        End With
        ' Returns the number of destination entries overwritten: 0 when intStartIndex is past the
        ' end or no destination flag matches, and otherwise at most the number of matching slots.
        Return intConvertedCount
    End Function

    ''' <summary>
    ''' V51 CUserInfo ==> V60  object data convert to dest object
    ''' </summary>
    ''' <param name="source">V51 CUserInfo</param>
    ''' <param name="dest">V60 CUserInfo</param>
    ''' <param name="oAppOption">application option paramter for current model</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CUserInfo, _
                                          ByVal dest As DataObjectV60.Device.UserAuth.CUserInfo, _
                                          ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
        ' A Nothing source returns Nothing and leaves any given dest unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        ' With no dest, a new V60 record is created; otherwise the caller's object is filled in
        ' place.
        If dest Is Nothing Then
            dest = New DataObjectV60.Device.UserAuth.CUserInfo
        End If

        ' AuthUserSetting is always replaced by a freshly built object, because Nothing is passed
        ' as its dest, so whatever the destination held before is discarded. Every later step that
        ' writes into dest.AuthUserSetting must come after this.
        With dest
            'Set Data value to V60
            .AuthUserSetting = ConvertAuthUserSetting( _
                source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            ' The destination's UserAuthData changes only for card authentication; for any other
            ' method, or when the source value is Nothing, it keeps what it already had.
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    'overwrite same item of AuthUserSetting.CardAuthData for SDK readwite consistency
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This must follow the AuthUserSetting rebuild above, which would
                        ' otherwise discard it; the V51 CardAuthData value is assigned directly,
                        ' without conversion.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With

            End If

            ' With no source counter, dest.AuthCounter is left as it was, so a reused destination
            ' keeps its old counters. Otherwise a new CAuthCounter replaces it, and each of the
            ' five lists is rebuilt item by item in source order.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    'TotalCounterList
                    .TotalCounterList = New CTypeCounterCollection
                    ' A list with Count 0 gives the range 0 To -1, so the loop body never runs and
                    ' the new list stays empty; each For resets the shared i.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next

                End With
            End If

            ' This writes into the AuthUserSetting created above, copying only the two refer-level
            ' values from the V51 setting.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' The group list gets 20 fixed entries numbered "1" through "20", with no group
                ' data read from the source. Because the AuthUserSetting is new on each call,
                ' repeated calls on one dest don't stack these entries.
                For i As Integer = 1 To 20
                    Dim Referlicence As New DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Referlicence.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(Referlicence)
                Next

            End With

            'Set Info to the new ID as V60;
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies a V51 user setting into dest, creating dest when it is Nothing; because dest is
    ''' ByRef, a caller passing a variable also receives the new object. The source is read without
    ''' a Nothing check, so it must be set.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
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

            .IconID = source.IconID
            .AccountStop = source.AccountStop

            ' SynchronizedTrack is derived, not copied: it is "On" when the just-copied TrackName
            ' has text, and "Off" when TrackName is Nothing or empty.
            If Not (String.IsNullOrEmpty(.TrackName)) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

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
                ' On a monochrome model, a "BlackOnly" limit on copy, print or print-send becomes
                ' "All"; any other value passes through. Example: EnablePrint2 "BlackOnly" gives
                ' "All" when IsMonochrome is True and stays "BlackOnly" otherwise.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                
                ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count into dest, creating dest when it is Nothing; ConvertItem
    ''' always passes Nothing, so each call there yields a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, for size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function
End Class
End Namespace
