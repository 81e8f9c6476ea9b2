' Converts V53 track entries into V34 ones. CreateCollection converts a whole list into new
' objects. MoveCollection writes changed source entries into unchanged slots of an existing V34
' list and reports how many it wrote. Both rely on ConvertItem, which hands the settings to
' ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter, and maps the
' edit flag through CCommon.GetEditFlag.
Imports V53UserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V34UserAuth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports V53Parameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V34Parameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports V53EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports V34EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV34.Common

Namespace V53toV34.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As V53UserAuth.CTrackInfoCollection) As V34UserAuth.CTrackInfoCollection
        Dim destList As New V34UserAuth.CTrackInfoCollection
        ' Each source entry gets a fresh V34 object in the same order; a Nothing entry becomes a
        ' Nothing item because ConvertItem returns Nothing for it.
        For Each value As V53UserAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(value, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Slots are the dest entries from intStartIndex onward whose flag is Registered or
    ''' NotRegistered. Source entries flagged Appended, Modified or Deleted fill them in order, and
    ''' the return value is the number written. Example: dest flags [Registered, Modified,
    ''' NotRegistered] with start 0 give slots 0 and 2. Source [Appended, Registered, Deleted,
    ''' Modified] then writes Appended to slot 0 and Deleted to slot 2, stops at Modified and
    ''' returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V53UserAuth.CTrackInfoCollection, ByRef destList As V34UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim destIndexList() As Integer = Nothing
        Dim destIndexCount As Integer = 0
        With destList
            Dim i As Integer
            Dim destColCount As Integer
            '変更していない行のインデックスを得る
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case V34EnumDefine.EEditFlag.Registered, V34EnumDefine.EEditFlag.NotRegistered
                            ' The slot array grows by one element for each matching dest entry.
                            ReDim Preserve destIndexList(destIndexCount)
                            destIndexList(destIndexCount) = i
                            destIndexCount = destIndexCount + 1
                    End Select
                Next
            End If
            '変更行をコピー先のインデックスにコピー
            If destIndexCount > 0 Then
                For Each value As V53UserAuth.CTrackInfo In sourceList
                    Select Case value.EditFlag
                        Case V53EnumDefine.EEditFlag.Appended, V53EnumDefine.EEditFlag.Modified, V53EnumDefine.EEditFlag.Deleted
                            ' Once every slot is used, the remaining changed source entries are
                            ' not written anywhere.
                            If destColCount >= destIndexCount Then Exit For
                            ' The existing dest object is updated in place, so its position in the
                            ' list does not change.
                            CTrack.ConvertItem(value, destList(destIndexList(destColCount)))
                            destColCount = destColCount + 1
                    End Select
                Next
            End If
            Return destColCount
        End With
    End Function

    ''' <summary>
    ''' dest is updated in place when given and created otherwise, and the returned reference is
    ''' that same object. TrackSetting is always replaced by a new object. The counter lists are
    ''' rebuilt only when source has a TrackCounter; otherwise dest keeps the counter it had.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53UserAuth.CTrackInfo, ByVal dest As V34UserAuth.CTrackInfo) As V34UserAuth.CTrackInfo
        Dim refDest As V34UserAuth.CTrackInfo
        If CObj(source) Is Nothing Then
            Return Nothing
        End If
        If CObj(dest) Is Nothing Then
            dest = New V34UserAuth.CTrackInfo
        End If
        refDest = dest
        With refDest
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
            If Not (CObj(source.TrackCounter) Is Nothing) Then
                refDest.TrackCounter = New V34Parameter.CTrackCounter
                With refDest.TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    ' Each counter list is recreated and filled in source order, so counters
                    ' already on dest are dropped.
                    .TotalCounterList = New V34Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New V34Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New V34Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New V34Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New V34Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' After the one-to-one copy, IsPrint and IsSend are recomputed from the V53 function limit
    ''' strings. Equals is called on the literal, so a Nothing string simply fails to match.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V53Parameter.CTrackSetting, ByRef dest As V34Parameter.CTrackSetting) As V34Parameter.CTrackSetting
        If CObj(dest) Is Nothing Then
            dest = New V34Parameter.CTrackSetting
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
            With source.FunctionLimit
                ' Same priority as for the public user: any "All" among copy, print-send and print
                ' enables both colour and monochrome, otherwise any "BlackOnly" enables monochrome
                ' only, otherwise neither.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' Unlike the public-user rule, send stays on only for an explicit "All" on fax
                ' send or scan. Example: EnableScan2 "BlackOnly" with EnableFaxSend2 "Off" gives
                ' IsSend False here.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Callers in this class pass Nothing, so each call creates a new counter holding the type and
    ''' the count.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V53Parameter.CTypeCounter, ByRef dest As V34Parameter.CTypeCounter) As V34Parameter.CTypeCounter
        If CObj(dest) Is Nothing Then
            dest = New V34Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern for size counters: a new object per call from ConvertItem, holding the size
    ''' code and the count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V53Parameter.CSizeCounter, ByRef dest As V34Parameter.CSizeCounter) As V34Parameter.CSizeCounter
        If CObj(dest) Is Nothing Then
            dest = New V34Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
