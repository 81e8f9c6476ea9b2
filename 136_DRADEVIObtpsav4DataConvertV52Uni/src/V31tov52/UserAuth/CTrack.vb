' Converts user-authentication track records from the V3.1 data objects into the V5.2 ones.
' CreateCollection builds a fresh V5.2 collection by converting each source item into a new
' object. MoveCollection instead writes converted source items over reusable slots in an existing
' V5.2 collection. Both go through ConvertItem, which fills the track setting through
' ConvertTrackSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. Each converter creates its destination when given Nothing and otherwise
' overwrites the one it is given.
Option Strict On

Imports DRADEVIO.bt.psa.v3

Namespace V31tov52.UserAuth
    ''' <summary>
    ''' Every member is Shared and the class keeps no state, so calls need no instance and no set-up
    ''' order.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Vector DataInfo Convert V3.1 To V5.2
        ''' </summary>
        ''' <param name="sourceList">source DataList</param>
        ''' <returns>dest DataList</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As DataObjectV52.Device.UserAuth.CTrackInfoCollection

            ' The result is always a new collection; sourceList itself is only read.
            Dim list As New DataObjectV52.Device.UserAuth.CTrackInfoCollection

            For Each source As DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem build a new V5.2 item for each source item. A
                ' Nothing source item makes ConvertItem return Nothing, and that Nothing is what
                ' gets added.
                list.Add(ConvertItem(source, Nothing))
            Next

            Return list
        End Function

        ''' <summary>
        ''' Vector CollectionData Move V3.1 To V5.2
        ''' </summary>
        ''' <param name="sourceList">Move Source Data List</param>
        ''' <param name="destList">Move Destination Data List</param>
        ''' <param name="intStartIndex">Move Destination StartIndex</param>
        ''' <returns>Move Data Count</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim intWkIndex As Integer
            Dim intMoveCount As Integer = 0
            ' Holds the destList positions found reusable, in ascending order; it stays Nothing
            ' until the first match.
            Dim index As Integer() = Nothing
            Dim i As Integer = 0

            With destList

                ' StartIndex より後で未使用のデータを検索
                If intStartIndex < .Count Then
                    ' Only positions from intStartIndex to the end are scanned. For example, a
                    ' list of 5 with start 2 whose items 2 to 4 are Registered, Appended and
                    ' NotRegistered gives index = {3, 4} and intMoveCount = 2.
                    For intWkIndex = intStartIndex To .Count - 1
                        Select Case .Item(intWkIndex).EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                ' The array grows by one element per match, so its length always
                                ' equals intMoveCount after the increment.
                                ReDim Preserve index(intMoveCount)
                                index(intMoveCount) = intWkIndex
                                intMoveCount = intMoveCount + 1
                        End Select
                    Next

                    ' 未使用データがあれば、詰める
                    If intMoveCount > 0 Then
                        ' Source items are taken in collection order, and each eligible one fills
                        ' the next free slot from index.
                        For Each info As DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                            Select Case info.EditFlag
                                ' Only these three V3.1 flags are moved. Items with any other flag
                                ' are skipped without using up a slot.
                                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' ConvertItem is given the existing V5.2 item, so it
                                    ' overwrites that item in place. Its setting, its edit flag
                                    ' and, when the source has one, its counter are all replaced.
                                    ConvertItem(info, .Item(index(i)))
                                    i = i + 1
                            End Select

                            ' This check runs after every source item, so the loop stops as soon
                            ' as all slots are filled. Any further eligible source items are left
                            ' unmoved.
                            If i >= intMoveCount Then
                                Exit For
                            End If
                        Next
                    End If
                End If

            End With

            ' The count of items written. It is 0 when intStartIndex is not below destList.Count
            ' or no slot was reusable. It is less than intMoveCount when the source has fewer
            ' eligible items than there are slots.
            MoveCollection = i
        End Function

        ''' <summary>
        ''' Item Data Convert V3.1 To V5.2
        ''' </summary>
        ''' <param name="source">source Data</param>
        ''' <param name="dest">dest Data</param>
        ''' <returns>dest Data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV52.Device.UserAuth.CTrackInfo) As DataObjectV52.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing even when dest is supplied, and that dest is left
            ' unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed, so a new setting object always replaces whatever setting dest
                ' already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest's existing TrackCounter is kept as it was.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        Dim i As Integer = 0

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Each counter list is replaced by a new collection, so a reused dest
                        ' loses its old entries. Every source list is read without a Nothing
                        ' check.
                        .TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than copied,
                ' because the V3.1 and V5.2 enums are different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Item Data Convert V3.1 To V5.2
        ''' </summary>
        ''' <param name="source">source Data</param>
        ''' <param name="dest">dest Data</param>
        ''' <returns>dest Data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also receives the new object.
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                ' The source and its sub-objects (TotalPrint, BwPrint, ColorPrint, ColorSend,
                ' BoxNumberLimit) are read with no Nothing checks.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' Values are written into dest's existing sub-objects rather than new ones.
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

                ' The V5.2 copy, scan and print limits are derived from the two V3.1 print
                ' permissions. Colour printing allowed gives "All", whatever BwPrint says. Only
                ' black-and-white printing allowed gives "BlackOnly". Neither allowed gives "Off".
                ' For example, ColorPrint.IsPrint = False with BwPrint.IsPrint = True yields
                ' "BlackOnly" for all three.
                With .FunctionLimit

                    ' コピー 
                    ' プリント
                    ' スキャン
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' ファックス
                    If source.ColorSend.IsSend = True Then
                        ' Fax and print-send follow only ColorSend.IsSend.
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        ' There is no "Off" case here: a source that forbids colour sending still
                        ' gets "BlackOnly".
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If

                End With

                With .CopyCustomPattern
                    ' The V5.2 custom patterns have no V3.1 source, so they are always switched
                    ' off.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Item Data Convert V3.1 To V5.2
        ''' </summary>
        ''' <param name="source">source Data</param>
        ''' <param name="dest">dest Data</param>
        ''' <returns>dest Data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                ' The ByRef dest lets a caller get the new counter back through its own variable,
                ' as well as through the return value.
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and count are copied.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Item Data Convert V3.1 To V5.2
        ''' </summary>
        ''' <param name="source">source Data</param>
        ''' <param name="dest">dest Data</param>
        ''' <returns>dest Data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                ' This follows the same create-if-Nothing rule as the other converters.
                dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
