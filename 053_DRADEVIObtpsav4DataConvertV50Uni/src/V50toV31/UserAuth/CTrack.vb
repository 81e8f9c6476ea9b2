' Converts V50 track records, with their settings and counters, into V31 track records.
' CreateCollection builds a new V31 collection, while MoveCollection writes converted data over
' existing V31 items flagged Modified or Appended. Both go through ConvertItem, which calls
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. The class keeps no state; each
' call fills either the destination it is given or a new object. ConvertTrackSetting copies the
' V50 print and send settings, then overrides the print and send permissions using the V50
' function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Common
Imports ObjV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports ObjV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports EnumV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports EnumV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V50toV31.UserAuth
''' <summary>
''' Every member is Shared, so callers use the class without creating an instance.
''' </summary>
Public Class CTrack
#Region " CreateCollection "
    ''' <summary>
    ''' Each source item is converted into a new V31 item and added in source order. A Nothing
    ''' source item makes ConvertItem return Nothing, and that is the value passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As ObjV50.Device.UserAuth.CTrackInfoCollection) As ObjV31.Device.UserAuth.CTrackInfoCollection
        Dim colItems As New ObjV31.Device.UserAuth.CTrackInfoCollection
        Dim objSource As ObjV50.Device.UserAuth.CTrackInfo
        For Each objSource In sourceList
            colItems.Add(CTrack.ConvertItem(objSource, Nothing))
        Next
        Return colItems
    End Function
#End Region '/ CreateCollection /'
#Region " MoveCollection "
    ''' <summary>
    ''' Returns how many destination items were overwritten. Example: destList has 5 items,
    ''' intStartIndex is 1, and items 1 and 3 are Modified or Appended. Then intDestIndexs becomes
    ''' {1, 3}. If sourceList holds three Registered, Modified or Deleted items, the first two are
    ''' written into items 1 and 3, and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As ObjV50.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As ObjV31.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim intFor As Integer
        Dim intSourceIndex As Integer
        Dim intDestIndexs() As Integer = Nothing
        Dim intCount, intPos As Integer
        Dim objSource As ObjV50.Device.UserAuth.CTrackInfo

        'initialize values
        intPos = 0
        intCount = 0
        With destList
            ' Nothing is moved unless intStartIndex is within destList; otherwise the result is 0.
            If intStartIndex <= (.Count - 1) Then
                ' Collects, in order, the indexes of destination items from intStartIndex onward
                ' that may be overwritten.
                For intFor = intStartIndex To (.Count - 1)
                    Select Case .Item(intFor).EditFlag
                        Case EnumV31.CEnumDefine.EEditFlag.Modified, _
                            EnumV31.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intDestIndexs(intCount)
                            intDestIndexs(intCount) = intFor
                            intCount = intCount + 1
                    End Select
                Next
                If intCount > 0 Then
                    For Each objSource In sourceList
                        Select Case objSource.EditFlag
                            ' Source items with any other flag are skipped and use up no
                            ' destination slot.
                            Case EnumV50.CEnumDefine.EEditFlag.Registered,
                                 EnumV50.CEnumDefine.EEditFlag.Modified,
                                 EnumV50.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot is filled, so any remaining
                                ' source items are left unconverted.
                                If intPos >= intCount Then Exit For
                                ' The existing item is filled in place and the return value is not
                                ' needed. Its TrackSetting is still replaced by a new object,
                                ' because ConvertItem always passes Nothing to
                                ' ConvertTrackSetting.
                                CTrack.ConvertItem(objSource, .Item(intDestIndexs(intPos)))
                                intPos = intPos + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Is 0 when intStartIndex is past the end of destList or no item there is Modified or
        ' Appended.
        MoveCollection = intPos
    End Function
#End Region '/ MoveCollection /'
#Region " ConvertItem "
#Region " ConvertItem "
    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new item when dest is
    ''' Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As ObjV50.Device.UserAuth.CTrackInfo, ByVal dest As ObjV31.Device.UserAuth.CTrackInfo) As ObjV31.Device.UserAuth.CTrackInfo
        Dim intCount As Integer
        'check input
        If source Is Nothing Then
            Return Nothing
        End If

        'create object if need
        If dest Is Nothing Then
            dest = New ObjV31.Device.UserAuth.CTrackInfo
        End If

        'assign value
        With dest
            ' Passing Nothing means a new setting object is always created, even when dest already
            ' had one.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If source.TrackCounter IsNot Nothing Then
                ' A new counter object replaces any existing one, so counters from a reused dest
                ' are discarded, not merged.
                .TrackCounter = New ObjV31.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intCount = 0
                    'total counter
                    .TotalCounterList = New ObjV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt by index, in source order, with a new V31
                    ' counter for every entry.
                    For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount), Nothing))
                    Next

                    'copy counter
                    .CopyCounterList = New ObjV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount), Nothing))
                    Next

                    'print counter
                    .PrintCounterList = New ObjV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount), Nothing))
                    Next

                    'scanfax counter
                    .ScanFaxCounterList = New ObjV31.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount), Nothing))
                    Next

                    'total size counter
                    .TotalSizeCounterList = New ObjV31.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount), Nothing))
                    Next
                End With
            End If

            'edit flag
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' The clear request is copied as is, after the edit flag is mapped through CCommon.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        'return value
        Return dest
    End Function
#End Region '/ ConvertItem /'
#Region " ConvertTrackSetting "
    ''' <summary>
    ''' Because dest is ByRef, a caller passing a Nothing variable gets the new object assigned back
    ''' to that variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As ObjV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As ObjV31.Device.UserAuth.Parameter.CTrackSetting) As ObjV31.Device.UserAuth.Parameter.CTrackSetting
        'create object if need
        If dest Is Nothing Then
            dest = New ObjV31.Device.UserAuth.Parameter.CTrackSetting
        End If

        'assign value
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'total print
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'black print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' This copied value is later overwritten by the function-limit rules below; the
                ' same happens to ColorPrint.IsPrint.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'color print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'color send
            With .ColorSend
                ' Likewise overwritten below from the fax and print send limits.
                .IsSend = source.ColorSend.IsSend
            End With

            'box number limit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '0060442: To set Print, Copy and Scan based on Function limit set up on Machine and Saved in DB
            With source.FunctionLimit
                ' "All" in any of copy, scan or print takes precedence over "BlackOnly". For
                ' example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" enables both colour and
                ' black printing. The comparison is case-sensitive, and a Nothing value matches
                ' neither string, so it ends up in the Else branch, which disables both.
                If ("All".Equals(.EnableCopy2) OrElse "All".Equals(.EnableScan2) OrElse "All".Equals(.EnablePrint2)) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnableScan2) OrElse "BlackOnly".Equals(.EnablePrint2)) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending is allowed only when fax send or print send is "All"; any other
                ' value, including Nothing, turns it off.
                If ("All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnablePrintSend2)) Then '0060452: Incorrect Fax and Scan limit set when type DV-50 to V31 
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With

        'return value
        Return dest
    End Function
#End Region '/ ConvertTrackSetting /'
#Region " ConvertTypeCounter "
    ''' <summary>
    ''' Copies the counter type and count into dest, or into a new object when dest is Nothing;
    ''' ConvertItem always passes Nothing here.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As ObjV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As ObjV31.Device.UserAuth.Parameter.CTypeCounter) As ObjV31.Device.UserAuth.Parameter.CTypeCounter
        'create object if need
        If dest Is Nothing Then
            dest = New ObjV31.Device.UserAuth.Parameter.CTypeCounter
        End If

        'assign value
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        'return value
        Return dest
    End Function
#End Region '/ ConvertTypeCounter /'
#Region " ConvertSizeCounter "
    ''' <summary>
    ''' Copies the size code and count in the same way as ConvertTypeCounter, creating the object
    ''' when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As ObjV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As ObjV31.Device.UserAuth.Parameter.CSizeCounter) As ObjV31.Device.UserAuth.Parameter.CSizeCounter
        'create object if need
        If dest Is Nothing Then
            dest = New ObjV31.Device.UserAuth.Parameter.CSizeCounter
        End If

        'assign value
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        'return value
        Return dest
    End Function
#End Region '/ ConvertSizeCounter /'
#End Region '/ ConvertItem /'
End Class
End Namespace
