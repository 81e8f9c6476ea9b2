' Converts user-auth track records from the DataObjectV422 model into the DataObjectV611 model.
' CreateCollection builds a new V611 collection, while MoveCollection writes converted source
' records over existing destination items flagged Modified or Appended. Both hand each record to
' ConvertItem, which passes the settings to ConvertTrackSetting and the counters to
' ConvertTypeCounter and ConvertSizeCounter. Each converter fills the destination it is given, or
' creates one when given Nothing, and returns it. IsMonochrome is passed through unchanged and
' only changes how ConvertTrackSetting derives the function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V422toV611.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Returns a new collection with one entry per source item, in source order; a Nothing source
    ''' item comes back from ConvertItem as Nothing and is passed to Add as is.
    ''' </summary>
    Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) _
        As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection

        For Each sourceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceData, Nothing, IsMonochrome))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Updates existing destination items in place rather than building new ones, and returns how
    ''' many were overwritten; destList itself is never reassigned despite being ByRef.
    ''' </summary>
    Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) _
        As Integer

        Dim destCount As Integer = 0
        Dim idx As Integer = 0
        Dim y As Integer = 0
        Dim intMove() As Integer = Nothing

        With destList
            ' Nothing happens unless the start index is within the list. With 5 items, a
            ' start of 5 or more returns 0 and leaves the list untouched.
            If intStartIndex < .Count Then

                ' Collects the indexes of Modified or Appended items from the start index onward.
                ' With start 2 and items 2, 3, 4 flagged Modified, other, Appended, intMove
                ' becomes {2, 4} and destCount 2.
                For idx = intStartIndex To (.Count - 1)
                    If .Item(idx).EditFlag = CEnumDefine.EEditFlag.Modified OrElse _
                        .Item(idx).EditFlag = CEnumDefine.EEditFlag.Appended Then

                        ' The array grows by one slot per match, so its length always equals
                        ' destCount after the increment.
                        ReDim Preserve intMove(destCount)
                        intMove(destCount) = idx
                        destCount = destCount + 1

                    End If
                Next

                If destCount > 0 Then

                    ' Source items flagged Appended, Modified or Registered are paired in order
                    ' with the collected slots; other source items are skipped and use no slot.
                    ' With slots {2, 4} and source flags Registered, other, Modified, source 0
                    ' goes to destination 2 and source 2 to destination 4.
                    For Each sourceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo In sourceList

                        Select Case sourceData.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Stops once every collected slot is filled; if fewer source items
                                ' qualify, the remaining flagged destination items keep their old
                                ' content.
                                If y >= destCount Then Exit For
                                ' The result is discarded because ConvertItem writes into the
                                ' destination object it is given.
                                Call ConvertItem(sourceData, .Item(intMove(y)), IsMonochrome)
                                y = y + 1

                        End Select

                    Next

                End If

            End If

        End With

        ' Ranges from 0 to destCount: 0 when the start index is out of range, nothing is flagged,
        ' or no source item qualifies.
        Return y

    End Function

    ''' <summary>
    ''' Fills dest when given, else a new object, and returns it; a Nothing source returns Nothing
    ''' without touching dest.
    ''' </summary>
    Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean)  _
        As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' Passing Nothing makes a fresh setting object on every call, so any TrackSetting
            ' already held by dest is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' Without a source counter, dest keeps whatever TrackCounter it already had, which for
            ' an existing item in MoveCollection is its old counter.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'TotalCounterList
                    Dim j As Integer

                    j = 0
                    ' Each of the five lists is rebuilt from empty and copied element by element
                    ' in source order; their Count is read with no Nothing check, so every source
                    ' list must exist.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For j = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(j), Nothing))
                    Next

                    'CopyCounterList
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For j = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(j), Nothing))
                    Next

                    'PrintCounterList
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For j = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(j), Nothing))
                    Next

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For j = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(j), Nothing))
                    Next

                    'TotalSizeCounterList
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For j = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(j), Nothing))
                    Next

                End With

            End If
            ' The edit flag is mapped from the V422 enum to the V611 enum by the shared helper
            ' instead of being copied.
            .EditFlag = UnityToUnity.V422toV611.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies plain fields and writes into the sub-objects dest already holds (TotalPrint, BwPrint,
    ''' FunctionLimit and the rest) without creating them. Unlike ConvertItem, source is not checked
    ''' for Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean) _
        As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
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

                ' On a color machine copy, scan and print share one value from the two IsPrint
                ' flags. Color on gives "All" whatever BW is; only color off with BW on gives
                ' "BlackOnly"; both off gives "Off".
                If Not IsMonochrome Then
                    'Color Machine
                    If (source.ColorPrint.IsPrint = True) AndAlso _
                        (source.BwPrint.IsPrint = True) Then

                        'Color copy/BW Copy Can Copy
                        .EnableCopy2 = "All"
                        'BW/Color Scan Can Scan
                        .EnableScan2 = "All"
                        'BW/Color Print Can Print
                        .EnablePrint2 = "All"

                    ElseIf (source.ColorPrint.IsPrint = False) AndAlso _
                        (source.BwPrint.IsPrint = True) Then

                        'Just Black Copy/Black Copy Can Copy
                        .EnableCopy2 = "BlackOnly"
                        'Just Black Scan/Black Copy Can Scan
                        .EnableScan2 = "BlackOnly"
                        'Just Black Print/Black Copy Can Print
                        .EnablePrint2 = "BlackOnly"

                    ElseIf (source.ColorPrint.IsPrint = True) AndAlso _
                        (source.BwPrint.IsPrint = False) Then

                        'Just Color Copy/Color Copy Can Copy
                        .EnableCopy2 = "All"
                        'Just Color Scan/Color Copy Can Scan
                        .EnableScan2 = "All"
                        'Just Color Print/Color Copy Can Print
                        .EnablePrint2 = "All"

                    Else

                        'Cannot Copy
                        .EnableCopy2 = "Off"
                        'Cannot Scan
                        .EnableScan2 = "Off"
                        'Cannot Print
                        .EnablePrint2 = "Off"

                    End If

                    ' Fax send and print send depend only on ColorSend.IsSend, not on the print
                    ' flags.
                    If source.ColorSend.IsSend = True Then
                        'Black/color send can fax send/print send
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        'Black Fax send can fax send/print send
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If

                Else
                    'Monochrome machine
                    'All Send/copy/print can send/copy/print
                    .EnableCopy2 = "All"
                    ' Copy, print and print send are set to "All" without reading either IsPrint
                    ' flag.
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    ' Here scan, rather than print send, follows ColorSend.IsSend, the reverse of
                    ' the color branch.
                    If source.ColorSend.IsSend = True Then
                        'Black/color send can fax send/scan
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        'Black Fax send can fax send/scan
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End If

            End With

            ' Both custom patterns are always switched off; no source value is read for them.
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
    ''' Copies the counter type and count; because dest is ByRef, a caller passing a Nothing
    ''' variable also gets that variable set to the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying the size code and count; source is read without
    ''' a Nothing check.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
