' Converts user-authorization track records from the V32 data objects into their V61 counterparts
' by copying settings and counters field by field. CreateCollection builds a new destination list
' from every source item. MoveCollection instead writes converted source items over existing
' destination items that are flagged Appended or Modified, starting at a given index. Both send
' each item through ConvertItem, which hands nested parts to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter. Each converter fills the destination it is given, or
' creates one when given Nothing, and returns it.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter


Namespace V32toV61.UserAuth
    ''' <summary>
    ''' Holds only shared functions and keeps no state, so calls need no set order.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Produces one destination item per source item, in source order. An empty source gives an
        ''' empty list. A Nothing entry stays Nothing, because ConvertItem returns Nothing for it.
        ''' sourceList itself must not be Nothing, or the For Each throws.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection

            For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination items were overwritten. Example: with intStartIndex 1,
        ''' destination items 1 and 3 flagged Appended or Modified, and three qualifying source
        ''' items, the first two overwrite items 1 and 3. The third is dropped and the function
        ''' returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intNewItem As Integer
            Dim intList As Integer()
            intList = Nothing
            intNewItem = 0
            Dim intCount As Integer = 0

            With destList
                ' Returns 0 and leaves destList untouched when intStartIndex is not below Count.
                If intStartIndex >= .Count Then
                    Return intCount
                End If

                ' Collects, in index order, the positions of destination items flagged Appended or
                ' Modified, growing intList by one slot per match.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intList(intNewItem)
                            intList(intNewItem) = i
                            intNewItem += 1
                    End Select
                Next

                ' When no slot is marked, intList stays Nothing and the source is never read, so 0
                ' is returned.
                If intNewItem > 0 Then
                    ' Source items flagged None, Add or Update fill the marked slots in order, and
                    ' any other flag is skipped. Once the marked slots run out, the remaining items
                    ' are left out.
                    For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops before intCount would index past the last marked slot in
                                ' intList.
                                If intCount >= intNewItem Then Exit For
                                ' ConvertItem fills the existing destination object itself, so its
                                ' return value is not needed here.
                                ConvertItem(item, .Item(intList(intCount)))
                                intCount += 1
                        End Select
                    Next
                End If

            End With

            Return intCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it when Nothing,
        ''' and returns it. The counter lists are rebuilt from scratch rather than merged with what
        ''' dest held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a fresh setting, replacing
                ' whatever dest held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' With no source counter, dest.TrackCounter is left as it was, so a reused
                ' destination keeps its old counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five source counter lists must be non-Nothing, since their
                        ' Count is read directly.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The flag goes through CCommon.GetEditFlag because the V32 and V61 EEditFlag
                ' enums are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.GetEditFlag(source.EditFlag)
                ' Copied unchanged, so a pending counter clear carries over to the V61 item.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' The source and all of its nested parts must be non-Nothing. The nested parts of dest,
        ''' such as TotalPrint, must already exist, since their members are assigned in place.
        ''' Because dest is ByRef, a newly created setting is also handed back through the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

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
                    ' Copy, print-send and print permissions follow the two print flags. Colour
                    ' allowed gives "All" whatever the black-and-white flag is, black-and-white
                    ' alone gives "BlackOnly", and neither gives "Off". Example:
                    ' ColorPrint.IsPrint True with BwPrint.IsPrint False takes the third branch
                    ' and gives "All".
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

                    ' Fax and scan depend only on ColorSend, so they are never "Off". Without
                    ' colour sending they fall back to "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Custom patterns are always disabled, since the source provides nothing to map
                ' onto them.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced by a new object, which
        ''' also reaches the caller through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count the same way, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
