' Converts user-authentication track records (settings and usage counters) from the V74 data
' objects to the V51 data objects. CreateCollection builds a new V51 collection, and
' MoveCollection writes converted items into chosen slots of an existing one. Both pass each item
' through ConvertItem. ConvertItem rebuilds the track setting with ConvertTrackSetting and copies
' the counter lists through ConvertTypeCounter and ConvertSizeCounter. The application option and
' monochrome flag are only used by ConvertTrackSetting, where they decide whether "All" function
' permissions are narrowed to "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV51.UserAuth
	''' <summary>
	''' Stateless helper made only of shared functions, so calls need no instance and share no data
	''' between them.
	''' </summary>
	Public Class CTrack
#Region "Collection"

        ''' <summary>
        ''' Convert from v74 Collection
        ''' (new CTrackInfoCollection)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                        ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection,
                        ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                        ByVal IsMonochrome As Boolean) _
                        As V51.Device.UserAuth.CTrackInfoCollection

            ' Each source item, whatever its EditFlag, produces one new V51 item in the same
            ' order, so an empty source yields an empty collection.
            Dim createList As New V51.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As V74.Device.UserAuth.CTrackInfo In sourceList
                ' Nothing is passed as the destination so that ConvertItem allocates a fresh V51
                ' item for every entry.
                createList.Add(CTrack.ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next
            Return createList
        End Function

        ''' <summary>
        ''' Convert from v74 Collection
        ''' (exist CTrackInfoCollection data)
        ''' </summary>
        ''' <param name="sourceList">Conversion source CTrackInfoCollection</param>
        ''' <param name="destList">Conversion to CTrackInfoCollection</param>
        ''' <param name="intStartIndex">Start index of destList</param>
        ''' <returns>destList index</returns>
        ''' <remarks>
        ''' When EditFlag of destList is New or Modify, data are taken out from sourceList sequentially and EditFlag is destList.
        ''' Returns the number of items by which sourceList conversion has been completed.
        ''' </remarks>
        Public Shared Function MoveCollection( _
                        ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection, _
                        ByRef destList As V51.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer,
                        ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                        ByVal IsMonochrome As Boolean) _
                        As Integer

            ' Holds the destList indices that may be overwritten, in ascending order; it stays
            ' Nothing when no slot qualifies.
            Dim arrDestModifyIndex() As Integer = Nothing
            Dim intDestModifyCount As Integer = 0
            ' Counts source items written into destList so far; this is also the value returned.
            Dim intDestIndex As Integer = 0
            ' A start index past the end of destList skips all work and returns 0.
            If intStartIndex <= destList.Count - 1 Then
                With destList
                    For Index As Integer = intStartIndex To .Count - 1
                        ' First pass: only destination items whose EditFlag matches the Modified
                        ' case are recorded as writable slots, starting from intStartIndex.
                        Select Case .Item(Index).EditFlag()
                            Case V51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 V51.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match, with its contents
                                ' kept, so its length always equals intDestModifyCount after the
                                ' increment.
                                ReDim Preserve arrDestModifyIndex(intDestModifyCount)
                                arrDestModifyIndex(intDestModifyCount) = Index
                                intDestModifyCount += 1
                            Case Else
                        End Select
                    Next
                    ' Second pass runs only when at least one writable slot exists. Otherwise the
                    ' source list is not read at all.
                    If intDestModifyCount > 0 Then
                        ' Source items with Appended, Modified or Registered flags are paired with
                        ' the recorded slots in order. Example: slots [2, 4] and three qualifying
                        ' source items put the first into destList(2) and the second into
                        ' destList(4), and the third stops the loop, returning 2.
                        For Each infItem As V74.Device.UserAuth.CTrackInfo In sourceList
                            Select Case infItem.EditFlag
                                Case V74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        V74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        V74.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops as soon as every recorded slot has been filled, so
                                    ' extra source items are left for a later call to place,
                                    ' starting after the returned count.
                                    If intDestIndex >= intDestModifyCount Then Exit For
                                    ' The existing destination item is passed in, so ConvertItem
                                    ' overwrites its fields in place rather than replacing the
                                    ' object in the list.
                                    CTrack.ConvertItem(infItem, destList.Item(arrDestModifyIndex(intDestIndex)), oAppOption, IsMonochrome)
                                    intDestIndex += 1
                                ' Source items with any other flag are skipped and do not use up a
                                ' destination slot.
                                Case Else
                            End Select
                        Next
                    End If
                End With
            End If
            Return intDestIndex
        End Function
#End Region

#Region "Convert item"

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">Conversion source item</param>
        ''' <param name="dest">Conversion to item</param>
        ''' <returns>Conversion to item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                       ByVal source As V74.Device.UserAuth.CTrackInfo, _
                       ByVal dest As V51.Device.UserAuth.CTrackInfo, _
                       ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                       ByVal IsMonochrome As Boolean) _
                       As V51.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing even when a destination was supplied, leaving that
            ' destination unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Allocating here lets CreateCollection pass Nothing, while MoveCollection's existing
            ' items are reused.
            If dest Is Nothing Then
                dest = New V51.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' TrackSetting is always replaced by a newly built object, even when dest already
                ' had one, because Nothing is passed as its destination.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter block, the destination's TrackCounter is not
                ' touched, so an existing item keeps its previous counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New V51.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim Index As Integer = 0
                        ' Each counter list is recreated before filling, so counters already held
                        ' by a reused destination are discarded rather than appended to. An empty
                        ' source list gives an empty collection.
                        .TotalCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.TotalCounterList.Count() - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(Index), Nothing))
                        Next
                        .CopyCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.CopyCounterList.Count() - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(Index), Nothing))
                        Next
                        .PrintCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.PrintCounterList.Count() - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(Index), Nothing))
                        Next
                        .ScanFaxCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.ScanFaxCounterList.Count() - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(Index), Nothing))
                        Next
                        .TotalSizeCounterList = New V51.Device.UserAuth.Parameter.CSizeCounterCollection
                        For Index = 0 To source.TrackCounter.TotalSizeCounterList.Count() - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(Index), Nothing))
                        Next
                    End With
                End If
                ' The V74 edit flag is translated into the V51 enumeration by the shared helper
                ' rather than cast directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
#End Region

#Region "TrackSetting"
        ''' <summary>
        ''' Convert TrackSetting
        ''' </summary>
        ''' <param name="source">Conversion source item</param>
        ''' <param name="dest">Conversion to item</param>
        ''' <returns>Conversion to item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(
                        ByVal source As V74.Device.UserAuth.Parameter.CTrackSetting,
                        ByRef dest As V51.Device.UserAuth.Parameter.CTrackSetting,
                        ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                        ByVal IsMonochrome As Boolean _
                        ) As V51.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, a caller's Nothing variable receives the new instance as well
            ' as the return value.
            If dest Is Nothing Then
                dest = New V51.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                ' Source is dereferenced without a Nothing check, so callers must supply a setting
                ' object. ConvertItem passes source.TrackSetting as it stands.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' --- TotalCounter
                .AccountStop = source.AccountStop
                ' Writes into the destination's existing TotalPrint, BwPrint, ColorPrint,
                ' ColorSend, BoxNumberLimit and FunctionLimit sub-objects, so these must already
                ' be non-Nothing on dest.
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                ' --- BoxNumber
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit and LimitOn/LimitValue pairs are copied, so the V51
                    ' box limit keeps both forms as they are in the source.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                ' --- Function
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' Because of AndAlso, oAppOption is read only for monochrome devices, so a
                    ' colour conversion does not depend on the option object. When the option's
                    ' BulkFunctionConvertTrueIsColor is set, a monochrome device also takes the
                    ' unchanged-copy branch.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        'Monochromeの場合はAllのみBlackOnlyに修正。後はそのまま出力
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        ' The same narrowing is applied independently to print permission, so one
                        ' field can be narrowed while another is not.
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
                        ' Colour devices, or monochrome devices with the option set, keep all
                        ' three permission strings exactly as in the source.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End With

                ' These assignments come after the copies above, so the source IsPrint and IsSend
                ' values written earlier are always overwritten with True in the output.
                .ColorPrint.IsPrint = True 'v70でoutするISPrintは常にtrue
                .BwPrint.IsPrint = True    'primoで対象になる値はIsPrintに関わらず常にoutする
                .ColorSend.IsSend = True   'v70・primoで対象になる値はIsSendに関わらず常にoutする
            End With
            Return dest
        End Function

#End Region

#Region "TypeCounter"
        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        ''' <param name="source">Conversion source item</param>
        ''' <param name="dest">Conversion to item</param>
        ''' <returns>Conversion to item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As V51.Device.UserAuth.Parameter.CTypeCounter  _
                        ) As V51.Device.UserAuth.Parameter.CTypeCounter

            ' Same allocate-if-Nothing pattern as ConvertTrackSetting. ConvertItem always passes
            ' Nothing, so each counter becomes a new object.
            If dest Is Nothing Then
                dest = New V51.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and its count are carried over, and source must not be
                ' Nothing because it is read directly.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

#Region "SizeCounter"
        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        ''' <param name="source">Conversion source item</param>
        ''' <param name="dest">Conversion to item</param>
        ''' <returns>Conversion to item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As V51.Device.UserAuth.Parameter.CSizeCounter  _
                        ) As V51.Device.UserAuth.Parameter.CSizeCounter

            ' Called once per entry of the total size counter list, and always given a Nothing
            ' destination there.
            If dest Is Nothing Then
                dest = New V51.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied as they are, with no mapping between the V74
                ' and V51 size codes.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
