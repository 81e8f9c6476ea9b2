' Converts track records from the V322 user-auth data objects into their V53 counterparts.
' CreateCollection builds a new V53 list by passing every source entry through ConvertItem, while
' MoveCollection writes converted source entries over selected slots of an existing V53 list.
' ConvertItem copies the edit flag and counter-clear flag, hands the setting part to
' ConvertTrackSetting, and rebuilds the counter part through ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag given to either collection method is passed down
' unchanged and is read only in ConvertTrackSetting, where it decides how the V53 function-limit
' strings are derived.
Imports V53Auth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V53Enum = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Imports V322Auth = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports V322Param = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports V322Enum = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV53.Common

Namespace V322toV53.UserAuth
Public Class CTrack


    ''' <summary>
    ''' The result has one entry per source entry, in source order. A Nothing entry in sourceList
    ''' adds Nothing, because ConvertItem returns Nothing for it, and an empty source gives an empty
    ''' list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V322Auth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V53Auth.CTrackInfoCollection

        Dim destList As New V53Auth.CTrackInfoCollection()

        For Each sourceItem As V322Auth.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Converts source entries into existing destination slots and returns how many slots were
    ''' written. Example: destList has 5 entries and intStartIndex is 2, with index 2 Appended,
    ''' index 3 carrying another flag and index 4 Modified, so the slots are {2, 4}. Source entries
    ''' A (Registered), B (Deleted), C (Modified) and D (Appended) give A into slot 2, skip B, put C
    ''' into slot 4, then stop at D because both slots are used, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V322Auth.CTrackInfoCollection, ByRef destList As V53Auth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim cntDest As Integer
        Dim arrHit() As Integer = Nothing
        Dim cntHit As Integer = 0
        Dim cntAdd As Integer = 0

        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                ' Only slots from intStartIndex onward flagged Appended or Modified become
                ' targets. Their indexes are stored in ascending order in arrHit, which grows by
                ' one element per hit.
                If destList(i).EditFlag = V53Enum.EEditFlag.Appended OrElse destList(i).EditFlag = V53Enum.EEditFlag.Modified Then
                    ReDim Preserve arrHit(cntHit)
                    arrHit(cntHit) = i
                    cntHit += +1
                End If
            Next

            If cntHit > 0 Then
                For Each sourceItem As V322Auth.CTrackInfo In sourceList
                    Select Case sourceItem.EditFlag
                        ' Source entries with any other flag, such as Deleted, are skipped and do
                        ' not use up a slot.
                        Case V322Enum.EEditFlag.Appended, V322Enum.EEditFlag.Registered, V322Enum.EEditFlag.Modified
                            ' Once every collected slot is filled, any remaining source entries
                            ' are ignored.
                            If cntAdd >= cntHit Then Exit For
                            cntDest = arrHit(cntAdd)
                            ' ConvertItem writes into the existing destination object, so the
                            ' entry keeps its position and its return value is not needed.
                            ConvertItem(sourceItem, destList(cntDest), IsMonochrome)
                            cntAdd += 1
                    End Select
                Next
            End If
        End If

        ' Returns 0 when intStartIndex is past the last index or when no slot qualified.
        Return cntAdd
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest is
    ''' Nothing, and returns that object. TrackSetting is replaced with a new object on every call,
    ''' because Nothing is passed as its target.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V322Auth.CTrackInfo, ByVal dest As V53Auth.CTrackInfo, ByVal IsMonochrome As Boolean) As V53Auth.CTrackInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New V53Auth.CTrackInfo()

        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' TrackCounter is rebuilt only when the source has one. If the source's TrackCounter
            ' is Nothing, dest keeps whatever TrackCounter it already held.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New V53Param.CTrackCounter()

                With .TrackCounter
                    Dim i As Integer
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each counter list is created empty before it is filled, so a reused dest has
                    ' its counters replaced rather than appended to. Entries keep source order.
                    .TotalCounterList = New V53Param.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New V53Param.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New V53Param.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New V53Param.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New V53Param.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag goes through CCommon.GetEditFlag instead of a direct copy, because the
            ' V322 and V53 flag enums are separate types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the identity, password and limit groups field by field into nested objects that dest
    ''' already holds. It then derives the V53 FunctionLimit strings, which have no direct V322
    ''' field, from the print and send flags.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V322Param.CTrackSetting, ByRef dest As V53Param.CTrackSetting, ByVal IsMonochrome As Boolean) As V53Param.CTrackSetting
        If dest Is Nothing Then dest = New V53Param.CTrackSetting()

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
                If IsMonochrome = False Then
                    ' On a colour device, colour printing allowed gives All whatever the
                    ' black-and-white flag is; black-and-white alone gives BlackOnly; neither
                    ' gives Off. Example: ColorPrint.IsPrint False and BwPrint.IsPrint True sets
                    ' copy, scan and print to BlackOnly.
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

                    ' Fax send and print send depend only on ColorSend.IsSend and are never Off in
                    ' this branch.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device, copy, print and print send are always All, while
                    ' scan and fax send still follow ColorSend.IsSend.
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

            ' Both custom patterns are disabled on every converted setting, whatever the source
            ' holds.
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
    ''' Copies the counter type and count. When dest is Nothing a new object is created, and the
    ''' ByRef parameter also hands it back to the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V322Param.CTypeCounter, ByRef dest As V53Param.CTypeCounter) As V53Param.CTypeCounter
        If dest Is Nothing Then dest = New V53Param.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, but carries the size code instead of a counter
    ''' type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V322Param.CSizeCounter, ByRef dest As V53Param.CSizeCounter) As V53Param.CSizeCounter
        If dest Is Nothing Then dest = New V53Param.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
