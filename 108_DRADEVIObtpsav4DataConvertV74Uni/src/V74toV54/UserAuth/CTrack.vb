' Converts track records, each with its settings and counters, from the V74 data objects into the
' V54 data objects. CreateCollection builds a new V54 collection item by item, while
' MoveCollection writes converted items into existing destination entries flagged Appended. Both
' send each track through ConvertItem. ConvertItem hands the settings to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. When a monochrome target is
' converted and the application option does not keep colour, function limits of "All" become
' "BlackOnly".
#Region " Imports "

Imports CSTrack74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
Imports CSTrack54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
Imports CSTrackCollection74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
Imports CSTrackCollection54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection
Imports CSTrackSetting74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
Imports CSTrackSetting54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
Imports CSTrackCounter54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
Imports CCounterCollection74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
Imports CCounterCollection54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
Imports CCounter74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
Imports CCounter54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
Imports CSizeCounter54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterCollection54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV54.Common
#End Region

Namespace V74toV54.UserAuth
''' <summary>
''' Holds only shared functions and no fields, so callers need no instance and the functions can be
''' called in any order.
''' </summary>
Public Class CTrack

#Region " Methods "

#Region " Public Shared defined "

    ''' <summary>
    ''' Passes Nothing as the destination for every item, so each V54 track is newly created, and
    ''' the result keeps the source order. A Nothing entry in sourceList becomes a Nothing entry in
    ''' the result, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As CSTrackCollection74, _
                                            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean _
                                            ) As CSTrackCollection54

        Dim Collection As New CSTrackCollection54

        For Each Item As CSTrack74 In sourceList
            Collection.Add(ConvertItem( _
                            Item, Nothing, _
                            oAppOption, _
                            IsMonochrome))
        Next

        Return Collection

    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. Example: destList has 5 items and
    ''' intStartIndex is 2; if items 2 and 4 are Appended, the target slots are {2, 4}. The first
    ''' two source items flagged Registered, Modified or Deleted are then written into slots 2 and 4
    ''' in that order, and the function returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CSTrackCollection74, _
                                          ByRef destList As CSTrackCollection54, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean _
                                          ) As Integer

        ' Stays Nothing until the first target slot is found, then grows by one element for each
        ' Appended item.
        Dim arrTrackIndex() As Integer = Nothing
        Dim AddTrackCount As Integer = 0
        Dim IntCount As Integer = 0

        With destList
            ' 移動先インデックスの作成
            If intStartIndex <= (.Count - 1) Then
                For i As Integer = intStartIndex To (.Count - 1)
                    ' Only destination items whose edit flag is Appended are collected as slots to
                    ' overwrite; every other item keeps its contents.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended

                            ReDim Preserve arrTrackIndex(AddTrackCount)
                            arrTrackIndex(AddTrackCount) = i
                            AddTrackCount += 1

                    End Select
                Next
                ' Source items are scanned only when at least one slot exists, so arrTrackIndex is
                ' never read while it is Nothing.
                If AddTrackCount > 0 Then
                    For Each Item As CSTrack74 In sourceList
                        ' Source items with any other edit flag are skipped and do not use up a
                        ' slot.
                        Select Case Item.EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot is filled, so any remaining
                                ' eligible source items are not converted.
                                If IntCount >= AddTrackCount Then Exit For
                                ' The existing destination object is changed in place, so the
                                ' return value is not needed; IntCount is the index of the next
                                ' slot to fill.
                                ConvertItem(Item, _
                                            .Item(arrTrackIndex(IntCount)), _
                                            oAppOption, _
                                            IsMonochrome)
                                IntCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return IntCount

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating dest first when it
    ''' is Nothing, and returns that object so callers can either add it or ignore it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CSTrack74, _
                                       ByVal dest As CSTrack54, _
                                       ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                       ByVal IsMonochrome As Boolean _
                                       ) As CSTrack54

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CSTrack54
        End If

        With dest
            ' Nothing is passed, so a new settings object always replaces whatever settings dest
            ' held before.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, _
                                                Nothing, _
                                                oAppOption, _
                                                IsMonochrome)
            ' When the source has no counter, dest keeps its current counter: the previous one if
            ' dest was reused, or the default of a new object.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CSTrackCounter54
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim ItemCnt As Integer = 0

                    ' Each of the five lists is rebuilt from scratch with one converted entry per
                    ' source entry, in the same order, so no stale entries from a reused dest
                    ' remain.
                    .TotalCounterList = New CCounterCollection54
                    For ItemCnt = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList(ItemCnt), _
                                                   Nothing))
                    Next

                    .CopyCounterList = New CCounterCollection54
                    For ItemCnt = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList(ItemCnt), _
                                                   Nothing))
                    Next

                    .PrintCounterList = New CCounterCollection54
                    For ItemCnt = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList(ItemCnt), _
                                                   Nothing))
                    Next

                    .ScanFaxCounterList = New CCounterCollection54
                    For ItemCnt = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ItemCnt), _
                                                   Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection54
                    For ItemCnt = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ItemCnt), _
                                                   Nothing))
                    Next
                End With
            End If

            ' The flag is mapped through CCommon.GetEditFlag because the V74 and V54 edit-flag
            ' enums are separate types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' dest is ByRef, so a settings object created here is also assigned back to the caller's
    ''' variable. Values are copied into the sub-objects that dest already exposes, such as
    ''' TotalPrint and FunctionLimit; the sub-objects themselves are not replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As CSTrackSetting74, _
                                               ByRef dest As CSTrackSetting54, _
                                               ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean _
                                               ) As CSTrackSetting54

        If dest Is Nothing Then
            dest = New CSTrackSetting54
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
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
            With .FunctionLimit
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ' AndAlso means oAppOption is read only when IsMonochrome is True. Example: with
                ' IsMonochrome True and BulkFunctionConvertTrueIsColor False, an EnableCopy2 of
                ' "All" becomes "BlackOnly" and any other value is copied unchanged. With
                ' IsMonochrome False, or with the option True, all three values are copied as they
                ' are.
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
                ' Scan and fax-send limits are copied unchanged whatever the monochrome setting.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. dest is ByRef and is created when Nothing, so the
    ''' caller's variable also receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As CCounter74, _
                                              ByRef dest As CCounter54 _
                                              ) As CCounter54

        If dest Is Nothing Then
            dest = New CCounter54
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but copies the size code and count of a paper-size
    ''' counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As CSizeCounter54 _
                                              ) As CSizeCounter54

        If dest Is Nothing Then
            dest = New CSizeCounter54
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
