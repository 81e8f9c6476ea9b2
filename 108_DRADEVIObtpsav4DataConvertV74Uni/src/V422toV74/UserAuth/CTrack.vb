' Converts user-authentication track records from the V422 data model into the V74 model.
' CreateCollection builds a new destination list from every source item. MoveCollection instead
' overwrites existing destination entries flagged Changed or Added, from a start index on, with
' source entries flagged Registered, Modified or Appended, pairing them in order. ConvertItem
' copies one record: it hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. IsMonochrome reaches only ConvertTrackSetting, where
' it decides the function-limit values.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V422toV74.UserAuth
Public Class CTrack

#Region "Public Function"
    ''' <summary>
    ''' Each item is converted into a fresh CTrackInfo because dest is passed as Nothing. A Nothing
    ''' source item makes ConvertItem return Nothing, and that is added as is. An empty source list
    ''' yields an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DstAuth.CTrackInfoCollection

        Dim destList As DstAuth.CTrackInfoCollection = New DstAuth.CTrackInfoCollection
        For Each source As SrcAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next source

        Return destList

    End Function

    ''' <summary>
    ''' Returns how many source items were written, which is never more than the number of collected
    ''' slots. Example: destination flags [Added, other, Changed, Added] with intStartIndex 1
    ''' collect slots 2 and 3. With three qualifying source items, the first two go into destList(2)
    ''' and destList(3), the third is skipped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DstAuth.CTrackInfoCollection _
                                          , ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        ' The array grows by one element per matching slot through ReDim Preserve. It stays
        ' Nothing when no slot matches, which is why the second loop is guarded by destCount.
        Dim IntDestIndex() As Integer = Nothing
        Dim destCount As Integer = 0
        Dim sourceCount As Integer = 0

        With destList
            ' Destinations are collected only when intStartIndex is below Count; otherwise
            ' nothing is collected, no source entry is converted and the function returns 0.
            If intStartIndex < .Count Then
                Dim i As Integer
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DstCommon.CEnumDefine.EEditFlag.Changed, DstCommon.CEnumDefine.EEditFlag.Added
                            ReDim Preserve IntDestIndex(destCount)
                            IntDestIndex(destCount) = i
                            destCount += 1
                    End Select
                Next i
            End If
        End With

        If destCount > 0 Then
            ' Default, Changed and Added source entries are paired in order with the collected
            ' targets. Qualifying items beyond the last slot are not converted.
            For Each source As SrcAuth.CTrackInfo In sourceList
                Select Case source.EditFlag
                    Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Appended
                        ' This check comes before conversion so that sourceCount never indexes
                        ' past IntDestIndex. Source items with other flags fall outside the Case
                        ' and do not use up a slot.
                        If sourceCount >= destCount Then Exit For
                        ' The return value is ignored because passing an existing destination item
                        ' makes ConvertItem fill that object in place.
                        ConvertItem(source, destList(IntDestIndex(sourceCount)), IsMonochrome)
                        sourceCount += 1
                End Select
            Next source
        End If

        Return sourceCount

    End Function

    ''' <summary>
    ''' Fills dest, or a new CTrackInfo when dest is Nothing, and returns it. When
    ''' source.TrackCounter is Nothing, dest's TrackCounter is left untouched, so a reused
    ''' destination keeps its previous counters.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DstAuth.CTrackInfo, IsMonochrome As Boolean) As DstAuth.CTrackInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DstAuth.CTrackInfo

        With dest
            ' Nothing is passed, so a new CTrackSetting always replaces dest's existing one rather
            ' than being merged into it.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            If Not source.TrackCounter Is Nothing Then
                ' The counter object and each of its lists are rebuilt from scratch, so no entries
                ' from a reused destination survive alongside the copied ones.
                .TrackCounter = New DstParam.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    .TotalCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next i

                    .CopyCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next i

                    .PrintCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next i

                End With
            End If
            ' The source flag is translated into the V74 enum by the shared helper, not assigned
            ' directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Plain fields are assigned. The nested TotalPrint, BwPrint, ColorPrint, ColorSend,
    ''' BoxNumberLimit, FunctionLimit and custom-pattern objects are written through, so the code
    ''' relies on dest already holding them. The same holds for the matching parts of source.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DstParam.CTrackSetting, IsMonochrome As Boolean) As DstParam.CTrackSetting

        If dest Is Nothing Then dest = New DstParam.CTrackSetting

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

            .ColorSend.IsSend = source.ColorSend.IsSend

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' The V74 function limits are derived from the V422 print and send flags rather than
            ' copied, because no matching source field is read here.
            With .FunctionLimit

                ' Colour device: copy, scan and print are "All" whenever ColorPrint.IsPrint is
                ' set. Otherwise they are "BlackOnly" if BwPrint.IsPrint is set, else "Off".
                ' Example: colour False and black-and-white True give "BlackOnly" for all three.
                If IsMonochrome = False Then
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

                    ' Fax send and print send follow only ColorSend.IsSend: True gives "All",
                    ' False gives "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' Monochrome device: copy, print and print send are "All" regardless of the
                    ' print flags. Only fax send and scan follow ColorSend.IsSend.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If

            End With
            ' Both custom patterns are always disabled in the output, and no source value is
            ' consulted.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies counter type and count. Because dest is ByRef, a variable passed in as Nothing also
    ''' receives the new object besides the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter

        If dest Is Nothing Then dest = New DstParam.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but for a size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter

        If dest Is Nothing Then dest = New DstParam.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
