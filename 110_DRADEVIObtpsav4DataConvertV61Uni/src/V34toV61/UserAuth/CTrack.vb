' Converts V34 user-authentication track data, meaning track settings plus per-type and per-size
' counters, into the matching V61 objects. CreateCollection builds a new V61 collection by
' converting every source item into a fresh object. MoveCollection instead overwrites existing V61
' items flagged Modified or Deleted, pairing them in order with source items flagged Registered,
' Appended or Modified. Both go through ConvertItem, which delegates to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter; each creates its destination when handed Nothing. All
' methods are Shared and keep no state between calls.
Namespace V34toV61.UserAuth
Public Class CTrack

#Region "CreateCollection"
    ''' <summary>
    ''' List(Of CTrackInfo) → OBCollection(Of CTrackInfo)Conversion function
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>The lower-class collection class is called from the collection class of the upper class. </remarks>
    Public Overloads Shared Function CreateCollection( _
ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) _
As v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection

        ' An empty sourceList yields an empty collection; nothing is read from any existing V61
        ' data.
        Dim returnCollection As New v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection

        For Each sourceObject As v4.DataObjectV34.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new V61 item, and a Nothing
            ' source item makes it return Nothing, which is what gets added.
            returnCollection.Add(ConvertItem(sourceObject, Nothing))
        Next

        Return returnCollection

    End Function

    ''' <summary>
    ''' OBCollection(Of CTrackInfo) → OBCollection(Of CTrackInfo)Conversion function  [V34→V61]
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks>The lower-class collection class is called from the collection class of the upper class. </remarks>
    Public Overloads Shared Function MoveCollection( _
ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
ByRef destList As v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection, _
ByVal intStartIndex As Integer) As Integer

        ' Moving data : The data of the move-ed object is copied and updated. 
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' Holds the destination indexes that may be overwritten, grown one slot at a time by ReDim
        ' Preserve, so it stays Nothing until a slot is found.
        Dim ia_SourceIndexList() As Integer = Nothing
        Dim objSource As v4.DataObjectV34.Device.UserAuth.CTrackInfo
        Dim objDest As v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection

        ' j counts eligible destination slots; k counts slots actually written and becomes the
        ' return value.
        j = 0
        k = 0

        ' Make Destination Index List
        objDest = CType(destList, v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection)

        i = intStartIndex
        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If (i > objDest.Count - 1) Then
            ' Nothing
        Else
            ' Only items from intStartIndex onward are scanned; e.g. flags [Registered, Modified,
            ' Deleted, Modified] with start 1 give the list [1, 2, 3] and j = 3.
            For idx As Integer = i To objDest.Count - 1
                Select Case objDest.Item(idx).EditFlag
                    Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ReDim Preserve ia_SourceIndexList(j)
                        ia_SourceIndexList(j) = idx
                        j += 1
                End Select
            Next idx

            ' With no Modified or Deleted slots, sourceList is never enumerated and 0 is returned.
            If j > 0 Then
                ' Source items are taken in enumeration order; items with any other flag, such as
                ' Deleted, are skipped without consuming a slot.
                For Each objSource In sourceList
                    Select Case objSource.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Stops once every eligible slot is filled, so surplus source items
                            ' are not written anywhere; with 3 slots and 5 eligible sources, k
                            ' ends at 3.
                            If k >= j Then Exit For
                            ' The existing V61 object is updated in place, so its identity and
                            ' position in destList are kept and the return value can be ignored.
                            ConvertItem(objSource, objDest.Item(ia_SourceIndexList(k)))
                            k += 1
                        Case Else
                            ' Nothing
                    End Select
                Next objSource
            Else
                ' Nothing
            End If

        End If
        ' Clears only the local reference; destList still holds the updated items.
        objDest = Nothing

        ' Reports how many destination items were overwritten, e.g. 2 when 3 slots exist but only
        ' 2 source items qualify.
        Return k

    End Function

#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' CTrackInfo(V34) → CTrackInfo(V61)Conversion function [V34→V61]
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV34.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As v4.DataObjectV61.Device.UserAuth.CTrackInfo) As v4.DataObjectV61.Device.UserAuth.CTrackInfo

        Dim intLoopCnt As Integer

        ' Nothingチェック
        If IsNothing(source) = True Then
            ' A Nothing source leaves dest untouched and returns Nothing, whatever dest was.
            Return Nothing
        End If

        ' dest is Nothing, make new object 
        If IsNothing(dest) = True Then
            ' dest is ByVal, so a newly created object reaches the caller only through the return
            ' value.
            dest = New v4.DataObjectV61.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' A new V61 setting object is always built and assigned, replacing any setting dest
            ' already held.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If (IsNothing(source.TrackCounter) = False) Then
                ' A new counter and new lists replace any existing ones, so no old entries survive
                ' a move into an existing item.
                .TrackCounter = New v4.DataObjectV61.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intLoopCnt = 0
                    .TotalCounterList = New v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Entries are converted by index, so the V61 list keeps the V34 order; an
                    ' empty source list gives an empty V61 list.
                    For intLoopCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoopCnt), Nothing))
                    Next
                    .CopyCounterList = New v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intLoopCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoopCnt), Nothing))
                    Next
                    .PrintCounterList = New v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intLoopCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoopCnt), Nothing))
                    Next
                    .ScanFaxCounterList = New v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intLoopCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoopCnt), Nothing))
                    Next
                    .TotalSizeCounterList = New v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intLoopCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoopCnt), Nothing))
                    Next
                End With
            End If

            ' The V34 edit flag is mapped to its V61 value through the shared common helper, not
            ' copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the scalar fields and limit groups, then derives the V61 function-limit strings from
    ''' the V34 print and send switches. dest is ByRef, so an object created here is also written
    ''' back to the caller's variable.
    ''' </summary>
    Public Overloads Shared Function ConvertTrackSetting( _
                        ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                        ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting) _
                         As v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting

        If IsNothing(dest) = True Then
            dest = New v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' These With blocks write into sub-objects that dest already holds rather than
            ' creating new ones.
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
            
            ' v.3.4--------------------------------------------------------------------------------
            With .FunctionLimit

                ' Colour printing allowed gives "All" whatever the black-and-white switch says;
                ' only black-and-white gives "BlackOnly"; neither gives "Off". E.g.
                ' ColorPrint.IsPrint True with BwPrint.IsPrint False gives "All". Copy, print-send
                ' and print always receive the same value.
                If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax send and scan follow only the colour-send switch and are never set to "Off":
                ' True gives "All" and False gives "BlackOnly".
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With

            ' Custom patterns are always disabled in the converted data, independent of any source
            ' value.
            With .CopyCustomPattern
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With
            ' v.3.4--------------------------------------------------------------------------------

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count unchanged; dest is ByRef, so a newly created object
    ''' replaces the caller's Nothing.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter( _
                        ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) _
                         As v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter

        If IsNothing(dest) = True Then
            dest = New v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count unchanged; like the type-counter conversion, a Nothing dest
    ''' is replaced by a new object that the caller also receives.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter( _
                        ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) _
                         As v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter

        If IsNothing(dest) = True Then
            dest = New v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region

#Region "DetailConvertItem"

#End Region

End Class
End Namespace
