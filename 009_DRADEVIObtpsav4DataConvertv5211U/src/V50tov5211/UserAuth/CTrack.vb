' Converts V50 track records, with their settings and counters, into V5211 track objects, either
' newly built or already present in a list. CreateCollection builds a fresh destination list with
' one converted item per source item. MoveCollection instead writes source items over chosen
' entries of an existing destination list. Both go through ConvertItem, which hands the settings
' to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' IsMonochrome flag is passed down this whole path, and it only changes how the copy and print
' colour limits are mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V50tov5211.UserAuth
    '****************************************************************************
    ''' <summary>
    ''' Class definition related to TrackInfoList
    ''' </summary>
    ''' <remarks></remarks>
    '****************************************************************************
Public Class CTrack
    ''' <summary>
    ''' The result has the same count and order as sourceList, and every item is a new object
    ''' because Nothing is passed as the destination. For a Nothing entry in sourceList, ConvertItem
    ''' returns Nothing, and that value is what gets passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection( _
                           ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection _
                           , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection = _
                New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection()

        For Each orgItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(orgItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Reuses entries of destList, from intStartIndex onward, whose EditFlag is Deleted or
    ''' Appended. It overwrites them in place with converted source items and returns how many were
    ''' overwritten. destList itself is never replaced; only the properties of the chosen items
    ''' change, which is why ConvertItem's return value is not needed here.
    ''' </summary>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection _
                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection _
                            , ByVal intStartIndex As Integer _
                            , ByVal IsMonochrome As Boolean) As Integer

        ' Holds the indices in destList of the reusable slots, grown one element at a time by
        ' ReDim Preserve. It stays Nothing when no slot is found, which is why the cnt check comes
        ' before any use.
        Dim targetIndex() As Integer = Nothing
        Dim cnt As Integer = 0
        ' Declared outside the If so that the single Return at the end yields 0 on every path that
        ' converts nothing.
        Dim ii As Integer = 0

        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If (intStartIndex <= destList.Count - 1) Then
            ' Example: with five items, intStartIndex 1, and flags Deleted, another flag,
            ' Appended, Deleted at indices 1 to 4, targetIndex becomes {1, 3, 4} and cnt is 3.
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                        ReDim Preserve targetIndex(cnt)
                        targetIndex(cnt) = i
                        cnt += 1
                    Case Else
                End Select
            Next

            If (cnt > 0) Then
                ' Source items flagged Non, Mod or Chg_NoDisp fill the collected slots in order,
                ' and any other flag uses no slot. Once the cnt slots are used up, the remaining such
                ' items are skipped.
                For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                    Select Case targetItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            If ii >= cnt Then Exit For
                            ' Continuing the example, the first three matching source items
                            ' overwrite destList(1), destList(3) and destList(4), and 3 is
                            ' returned. If only two match, destList(4) keeps its old contents and
                            ' 2 is returned.
                            ConvertItem(targetItem, destList(targetIndex(ii)), IsMonochrome)
                            ii += 1
                    End Select
                Next
            End If
        End If

        Return ii

    End Function

    ''' <summary>
    ''' Fills dest from source, creating dest first when it is Nothing, and returns it. When source
    ''' is Nothing it returns Nothing and leaves dest untouched. Because dest is a reference, a
    ''' caller that passes an existing item sees it changed even if it ignores the result.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo
        If (source Is Nothing) Then Return Nothing

        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' Nothing is passed, so a fresh setting object always replaces whatever TrackSetting
            ' dest held. ConvertTrackSetting reads source.TrackSetting's members directly, so that
            ' value must not be Nothing.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, dest.TrackCounter is left as it was rather than
            ' cleared.
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    ' Each counter list is rebuilt from scratch, so its count and order match the
                    ' source list. An empty source list gives an empty list, since the loop then
                    ' runs from 0 to -1.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' The flag is translated by CCommon.GetEditFlag because the two versions use separate
            ' EEditFlag enums.
            .EditFlag = DataConvertv5211.UnityToUnity.V50tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    '20090706 TrackSettingを設定 ↓----------------------------------------------

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a new object created here is also written back to the caller's
        ' variable.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            '20090706 AccountStopを設定 ↓----------------------------------------------
            .AccountStop = source.AccountStop
            '20090706 AccountStopを設定 ↑----------------------------------------------

            With .ColorSend
                ' The ColorSend, BoxNumberLimit and FunctionLimit objects already held by dest are
                ' written into field by field; none of them is created here.
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' On a monochrome device, a BlackOnly restriction on copy or print becomes All,
                ' and any other value passes through. For example, EnableCopy2 BlackOnly gives All
                ' when IsMonochrome is True and stays BlackOnly when it is False. The scan and fax
                ' limits below are copied unchanged in both cases.
                If (IsMonochrome = False) Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                Else
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                End If
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            With .CopyCustomPattern
                ' Nothing is read from source for the custom patterns, so the output always has
                ' them disabled.
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With
        Return dest
    End Function

    '20090706 TrackSettingを設定 ↑----------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count the same way; a Nothing dest is replaced by a new object,
    ''' which is returned.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
