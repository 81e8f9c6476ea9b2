' Converts user-authentication track records from the V55 data objects into their V51
' counterparts. CreateCollection builds a new destination list. MoveCollection instead writes
' converted source items over existing destination items that are flagged as modified or deleted.
' Both go through ConvertItem, which fills a track's settings through ConvertTrackSetting and
' rebuilds its counter lists through ConvertTypeCounter and ConvertSizeCounter. The app option and
' monochrome flag are passed down only to decide whether full-colour copy, print and print-send
' permissions are lowered to black-only.
Imports DestUA = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Imports SrcUA = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Common

Namespace V55toV51.UserAuth
Public Class CTrack

#Region "CreateCollection"

    ''' <summary>
    ''' Convert sourceList to destList.
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns>destination list</returns>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUA.CTrackInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DestUA.CTrackInfoCollection

        Dim destList As New DestUA.CTrackInfoCollection

        For Each sourceObj As SrcUA.CTrackInfo In sourceList
            ' Nothing is passed as the destination, so each source item becomes a new object. The
            ' result keeps the source order and has one entry per source item. An empty source
            ' gives an empty list, and a Nothing source item adds a Nothing entry because
            ' ConvertItem returns Nothing for it.
            destList.Add(ConvertItem(sourceObj, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList

    End Function

#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' Copy item which edited to destList.
    ''' </summary>
    ''' <param name="sourceList">copy from item which edited by user</param>
    ''' <param name="destList">copy to destList from sourceList</param>
    ''' <param name="intStartIndex">sourceList item index</param>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUA.CTrackInfoCollection, _
                ByRef destList As DestUA.CTrackInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                  ByVal IsMonochrome As Boolean _
                ) As Integer

        ' intArray collects the destination indices that may be overwritten and intCount is its
        ' length. intDestTmp is the next collected index to use, and it also becomes the return
        ' value.
        Dim intIndex As Integer
        Dim intCount As Integer = 0
        Dim intDestTmp As Integer = 0
        Dim intArray() As Integer = Nothing

        With destList
            ' Nothing is copied and 0 is returned unless the start index is at or before the last
            ' destination item.
            If intStartIndex <= .Count - 1 Then
                'Get all item which EditFlag equal EEditFlag.Edit or EEditFlag.Delete.
                For intIndex = intStartIndex To .Count - 1
                    ' Only items from intStartIndex onward are scanned, so destination items
                    ' before it are never overwritten.
                    Select Case .Item(intIndex).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Modified, DestCommon.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one slot per match and keeps the earlier indices.
                            ' It stays Nothing when nothing matches, which the intCount check
                            ' below guards against.
                            ReDim Preserve intArray(intCount)
                            intArray(intCount) = intIndex
                            intCount = intCount + 1
                        Case Else
                            Continue For
                    End Select
                Next

                'Copy item which edited.
                If intCount > 0 Then

                    ' Source items flagged None, Add, ChangePriority or Update are paired in order
                    ' with the collected destination indices. For example, destination flags
                    ' [None, Edit, Delete, Edit] give indices [1, 2, 3]. Source flags [Add,
                    ' Delete, Update] then overwrite destination items 1 and 2, and the function
                    ' returns 2. Matching source items beyond the collected indices are left
                    ' out.
                    For Each sourceObj As SrcUA.CTrackInfo In sourceList
                        Select Case sourceObj.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Modified
                                ' Once every collected index has been used, the loop ends and
                                ' later matching source items are not converted.
                                If intDestTmp >= intCount Then Exit For
                                ' The existing destination object is passed in, so ConvertItem
                                ' overwrites it in place and the same object stays at that
                                ' position in destList. The returned reference is not needed. The
                                ' item's EditFlag is replaced by the mapped source flag.
                                ConvertItem(sourceObj, destList.Item(intArray(intDestTmp)), oAppOption, IsMonochrome)
                                intDestTmp = intDestTmp + 1
                            Case Else
                        End Select
                    Next

                End If
            End If
        End With

        ' This is the number of destination items overwritten. It is 0 when the start index is
        ' past the last item or when no item from there on is flagged.
        Return intDestTmp

    End Function
#End Region

#Region "ConvertItem"

    ''' <summary>
    ''' Convert sourceObj to destObj.
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object</param>
    Public Shared Function ConvertItem(ByVal source As SrcUA.CTrackInfo, _
                                       ByVal dest As DestUA.CTrackInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                       ByVal IsMonochrome As Boolean) As DestUA.CTrackInfo

        ' A Nothing source yields Nothing and leaves any supplied destination unchanged.
        If source Is Nothing Then
            ConvertItem = Nothing
            Exit Function
        End If
        ' When MoveCollection supplies an existing item, its fields are overwritten instead of a
        ' new object being made.
        If dest Is Nothing Then dest = New DestUA.CTrackInfo()

        With dest
            ' Nothing is passed as the destination, so the track always gets a new settings object
            ' that replaces any it already had.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            ' Without source counters, the destination's TrackCounter is left as it was. A reused
            ' destination item therefore keeps its previous counters.
            If source.TrackCounter IsNot Nothing Then

                .TrackCounter = New DestParam.CTrackCounter
                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    ' Each counter list is recreated rather than merged, so the destination holds
                    ' exactly the source's entries. For example, three source total counters give
                    ' three new converted entries, whatever the old list held.
                    .TotalCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DestParam.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' The edit flag is mapped through the shared helper rather than copied, because the
            ' two versions use separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert source to dest.
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object</param>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, _
                                               ByRef dest As DestParam.CTrackSetting, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean) As DestParam.CTrackSetting

        ' dest is ByRef, so a newly created settings object is also written back to the caller's
        ' variable.
        If dest Is Nothing Then dest = New DestParam.CTrackSetting

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' Values are copied into the sub-objects already held by dest rather than assigning
            ' new sub-objects.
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
                ' The lowering applies only when the device is monochrome and the option flag is
                ' off. For example, with IsMonochrome True and the flag False, an EnableCopy2 of
                ' "All" becomes "BlackOnly" and any other value is copied unchanged. If either
                ' condition fails, all three values are copied as they are.
                If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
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
            End With

            '2010/01/08 ADD START - check acceptance result
            .ColorPrint.IsPrint = True
            ' Together with the line before it, these lines set both print permissions and the
            ' colour-send permission to True after the copies above. The converted settings
            ' therefore end with them enabled, whatever the source held.
            .BwPrint.IsPrint = True
            .ColorSend.IsSend = True
            '2010/01/08 ADD END   - check acceptance result
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert source to dest.
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object</param>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
                                              ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter

        ' The counter type and count are copied into a new object for each entry in ConvertItem,
        ' because it passes Nothing here.
        If dest Is Nothing Then dest = New DestParam.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert source to dest.
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object</param>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
                                              ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter

        ' Like ConvertTypeCounter, the size code and count are copied into a new counter, which
        ' ByRef also hands back through dest.
        If dest Is Nothing Then dest = New DestParam.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
