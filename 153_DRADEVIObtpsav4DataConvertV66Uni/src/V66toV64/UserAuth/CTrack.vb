' Converts user-authorization track records from the V66 data objects into their V64 counterparts.
' CreateCollection builds a fresh V64 list, while MoveCollection writes converted V66 items over
' existing V64 entries flagged as appended or modified. Both go through ConvertItem, which
' rebuilds the track setting with ConvertTrackSetting and the counters with ConvertTypeCounter and
' ConvertSizeCounter. The monochrome flag and the app option pass unchanged down to
' ConvertTrackSetting, the only place where they change the result.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter

Namespace V66toV64.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so no state is kept between calls and they can be
    ''' called in any order.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Converts every V66 item in source order into a new V64 collection, so the result has as
        ''' many entries as the source.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
            oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) _
            As DataObjectV64.Device.UserAuth.CTrackInfoCollection
            ' The list is always new, so an empty source gives an empty list rather than Nothing.
            Dim destList As New DataObjectV64.Device.UserAuth.CTrackInfoCollection

            For Each item As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
                ' Nothing is passed as the destination so each entry is a fresh object; a Nothing
                ' source item ends up added as Nothing, because ConvertItem returns Nothing for
                ' it.
                destList.Add(CTrack.ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of adding new ones, and returns
        ''' how many entries were overwritten.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV64.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) _
            As Integer
            Dim i As Integer
            Dim cnt As Integer
            ' Collects the destination indexes that may be overwritten, in ascending order,
            ' growing by one slot per match.
            Dim ary() As Integer = Nothing
            cnt = 0
            Dim idx As Integer = 0

            With destList
                ' When the start index is past the last entry, nothing is changed and 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only entries flagged Appended or Modified become slots; every other flag
                        ' skips to the next index.
                        Select Case .Item(i).EditFlag
                            ' Add.
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Update.
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve ary(cnt)
                        ary(cnt) = i
                        cnt += 1
                    Next

                    If cnt > 0 Then
                        ' Source items flagged Registered or Deleted are paired with the slots in
                        ' order. Example: destination flags from the start index are Appended,
                        ' Registered, Modified, giving slots 2 and 4. Source flags Deleted,
                        ' Modified, Registered then fill slot 2 with the Deleted item, skip the
                        ' Modified one, and fill slot 4 with the Registered item.
                        For Each item As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                ' None.
                                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' Once every slot is used, the remaining source items are
                                    ' ignored.
                                    If idx >= cnt Then Exit For
                                    ' The destination object is changed in place, so the returned
                                    ' reference can be discarded.
                                    ConvertItem(item, destList.Item(ary(idx)), oAppOption, IsMonochrome)
                                    idx += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' Equals the number of slots filled, which is at most the number of slots found.
            Return idx
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills the given destination, or a new
        ''' one when none is given, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV66.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV64.Device.UserAuth.CTrackInfo, _
            oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) _
            As DataObjectV64.Device.UserAuth.CTrackInfo
            If (source Is Nothing) Then Return Nothing
            If (dest Is Nothing) Then dest = New DataObjectV64.Device.UserAuth.CTrackInfo
            Dim i As Integer
            With dest
                ' Nothing is passed, so the track setting is always a new object that replaces
                ' whatever the destination held.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' TrackCounter.
                If Not source.TrackCounter Is Nothing Then
                    ' The counter is replaced only when the source has one. Without a source
                    ' counter, a reused destination keeps its earlier counter. All five source
                    ' counter lists must be non-Nothing here.
                    .TrackCounter = New DataObjectV64.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' TotalCounterList.
                        i = 0
                        ' Each counter list is created anew, so earlier entries on a reused
                        ' destination are dropped rather than appended to.
                        .TotalCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        ' CopyCounterList.
                        .CopyCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        ' PrintCounterList.
                        .PrintCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        ' ScanFaxCounterList.
                        .ScanFaxCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        ' TotalSizeCounterList.
                        .TotalSizeCounterList = New DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' EditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Copied as is, while the edit flag above is mapped through the common helper so
                ' that V66 values become V64 values.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Reads every nested part of the source without null checks. The nested V64 parts are
        ''' written field by field rather than replaced, so they must already exist on the
        ''' destination object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, _
            oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) _
            As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then dest = New DataObjectV64.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' Only the limit and its on switch are copied for the total; the black-and-white
                ' and colour parts also carry their print permission.
                .TotalPrint.Limit = source.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                .BwPrint.IsPrint = source.BwPrint.IsPrint
                .BwPrint.Limit = source.BwPrint.Limit
                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint
                .ColorPrint.Limit = source.ColorPrint.Limit
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Because of AndAlso, the app option is read only for monochrome targets, so
                    ' it may be Nothing otherwise. Example: monochrome with the option False turns
                    ' an EnableCopy2 of "All" into "BlackOnly", while any other value passes
                    ' through unchanged.
                    If (IsMonochrome) AndAlso Not (oAppOption.BulkFunctionConvertTrueIsColor) Then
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
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send permissions are copied unchanged whatever the monochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into the given counter, or into a new one when none is
        ''' given. Because the destination is passed by reference, the caller's variable receives
        ''' that new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then dest = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way as the type counter, creating the
        ''' destination when none is given.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then dest = New DataObjectV64.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class

End Namespace
