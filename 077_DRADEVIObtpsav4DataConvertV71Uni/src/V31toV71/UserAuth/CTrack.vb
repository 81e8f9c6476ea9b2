' Converts V31 user-authentication track records into V71 track records. CreateCollection builds a
' new V71 collection with one converted item per source item, while MoveCollection reuses existing
' V71 entries and overwrites them in place. Both go through ConvertItem, which copies the track
' setting via ConvertTrackSetting, rebuilds the five counter lists via ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. ConvertTrackSetting also
' derives the V71 function-limit strings from the V31 print and send switches and always turns the
' copy and scan custom patterns off.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa

Namespace V31toV71.UserAuth
Public Class CTrack

#Region "Create List"

    ''' <summary>
    ''' Create collection by source list.
    ''' (All items will be copied)
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns>new collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) _
    As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection
        ' Each source item gets a newly created V71 item, because ConvertItem is passed Nothing as
        ' dest. A Nothing source item yields Nothing, and that result is passed to Add as well.
        Dim destCollection As New v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection()

        For Each sItem As v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
            destCollection.Add(ConvertItem(sItem, Nothing))
        Next

        Return destCollection
    End Function

#End Region

#Region "Move Collection"

    ''' <summary>
    ''' Move collection by source list.
    ''' (All Add or Change or Delete item(s) in source will copy to dest).
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <param name="destList">dest list</param>
    ''' <param name="intStartIndex">startindex for searching in dest collection</param>
    ''' <returns>return current last index for searching in dest collection</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) _
     As Integer

        ' The first pass collects, from intStartIndex on, the indexes of dest entries flagged
        ' Deleted or Modified; these are the slots that may be overwritten. intArrAdd holds those
        ' indexes in ascending order, intNumAdd counts them, and intPosAdd is the next slot to
        ' fill.
        Dim intIndex As Integer
        Dim intArrAdd() As Integer = Nothing
        Dim intNumAdd As Integer = 0
        Dim intPosAdd As Integer = 0

        With destList

            ' Search Change & Delete item(s) in Dest
            If intStartIndex < .Count Then
                For intIndex = intStartIndex To .Count - 1
                    Select Case CType(.Item(intIndex).EditFlag, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)

                        ' Not found in Source so have to DELETE
                        Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Keep Delete or Update position in Dest to change
                            ReDim Preserve intArrAdd(intNumAdd)
                            intArrAdd(intNumAdd) = intIndex
                            intNumAdd += 1
                    End Select
                Next
            End If

            ' Add Change & Delete item(s) to Dest
            If intNumAdd > 0 Then
                For Each sItem As v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                    Select Case CType(sItem.EditFlag, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag)
                        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' Change or Delete in Dest
                            If intPosAdd >= intNumAdd Then Exit For
                            ' The existing dest object is updated in place, so the return value of
                            ' ConvertItem is not needed here.
                            ConvertItem(sItem, destList.Item(intArrAdd(intPosAdd)))
                            intPosAdd += 1
                    End Select
                Next
            End If
        End With

        ' Returns how many dest slots were overwritten, which is at most the number of Deleted or
        ' Modified entries found.
        Return intPosAdd
    End Function

#End Region

#Region "Convert Item"

    ''' <summary>
    ''' Copy value from an item in source to an item in dest.
    ''' </summary>
    ''' <param name="source">item in source will convert</param>
    ''' <param name="dest">item in dest to paste value from source</param>
    ''' <returns>value after convert</returns>
    ''' <remarks>If dest is nothing, will new an instance without parameter</remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v4.DataObjectV71.Device.UserAuth.CTrackInfo) _
     As v4.DataObjectV71.Device.UserAuth.CTrackInfo

        ' Do not convert
        If source Is Nothing Then Return Nothing

        ' New instance
        If dest Is Nothing Then dest = New v4.DataObjectV71.Device.UserAuth.CTrackInfo()

        Dim sour As v3.DataObjectV31.Device.UserAuth.CTrackInfo = source
        With dest

#Region "TrackSetting"

            ' TrackSetting is always replaced by a new object because Nothing is passed as dest,
            ' so when an existing dest item is reused its old setting object is not edited.
            .TrackSetting = ConvertTrackSetting(sour.TrackSetting, Nothing)

#End Region

#Region "TrackCounter"

            ' When the source has no TrackCounter, dest keeps the counter it already had, so a
            ' reused dest item keeps its previous values. Otherwise a new counter replaces it.
            If sour.TrackCounter IsNot Nothing Then
                .TrackCounter = New v4.DataObjectV71.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = sour.TrackCounter.TrackID
                    .TrackType = sour.TrackCounter.TrackType
                    Dim index As Integer = 0
                    ' Each of the five lists is rebuilt from empty and filled in source order.
                    ' Every source list is read through Count, so each must be non-null whenever
                    ' TrackCounter is set.
                    .TotalCounterList = New v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To sour.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(sour.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next

                    .CopyCounterList = New v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To sour.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(sour.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next

                    .PrintCounterList = New v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To sour.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(sour.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next

                    .ScanFaxCounterList = New v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To sour.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(sour.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next

                    .TotalSizeCounterList = New v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For index = 0 To sour.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(sour.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next

                End With
            End If

#End Region

            ' Convert value of properties
            .EditFlag = Common.CCommon.GetEditFlag(sour.EditFlag)
            .IsExecuteCounterClear = sour.IsExecuteCounterClear

        End With

        Return dest

    End Function

#End Region

#Region "Private func"

#Region "TrackSetting"

    ''' <summary>
    ''' source and each of its sub-objects are read without null checks. The nested With blocks
    ''' write into the TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and
    ''' pattern objects that dest already holds, so those must exist. Passing Nothing creates dest,
    ''' and because dest is ByRef the caller's variable then refers to the new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) _
     As v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting()

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

#Region "TotalPrint"

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

#End Region

#Region "BwPrint"

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

#End Region

#Region "ColorPrint"

            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

#End Region

#Region "ColorSend"

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

#End Region

#Region "BoxNumberLimit"

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

#End Region

#Region "FunctionLimit"

            ' Reverse color settings
            With .FunctionLimit
                ' The copy, print and print-send limits follow the two print switches: any colour
                ' printing gives All, black-and-white printing alone gives BlackOnly, and neither
                ' gives Off. Example: ColorPrint.IsPrint False with BwPrint.IsPrint True sets all
                ' three to BlackOnly.
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax send and scan follow only ColorSend.IsSend: All when it is set, otherwise
                ' BlackOnly. This grouping differs from the V322 converter's non-monochrome path,
                ' which pairs scan with the print switches.
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
#End Region

#Region "CopyCustomPattern"

            ' Both custom patterns are switched off, whatever the source holds.
            With .CopyCustomPattern
                .IsEnable = False
            End With

#End Region

#Region "ScanCustomPattern"

            With .ScanCustomPattern
                .IsEnable = False
            End With

#End Region

        End With

        Return dest
    End Function

#End Region

#Region "TotalCounterList"

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing; source must
    ''' be non-null.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) _
     As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

#Region "TotalSizeCounterList"

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) _
     As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter()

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
