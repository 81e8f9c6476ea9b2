' Converts user-authentication tracking records from the V512s data objects into their V65
' counterparts. It can either build a new collection or overwrite selected entries of an existing
' one. CreateCollection and MoveCollection both pass each source record to ConvertItem, which
' rebuilds the track setting through ConvertTrackSetting and the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down from the
' collection methods and only changes how ConvertTrackSetting derives the function-limit values.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V512stoV65.Common

Namespace V512stoV65.UserAuth
Public Class CTrack
    '******************************************************************************
    ' Function      : Collection変換
    '******************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal IsMonochrome As Boolean) As CTrackInfoCollection
        ' Every source record is converted into a fresh item, because Nothing is passed as the
        ' destination, and source order is kept. An empty source gives an empty collection, and a
        ' Nothing entry in the source adds Nothing.
        Dim destList As New CTrackInfoCollection
        For Each List As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(List, Nothing, IsMonochrome))
        Next List

        Return destList
    End Function

    '******************************************************************************
    ' Function      : Collection移送メソッド
    '******************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        '変換先数量のカウント
        Dim i As Integer
        ' tmp holds the indexes of destination slots that may be overwritten and n counts them. z
        ' counts the slots actually filled and is returned to the caller.
        Dim n As Integer = 0
        Dim tmp() As Integer = Nothing
        Dim z As Integer = 0
        ' A start index at or past the end of destList converts nothing and returns 0.
        If intStartIndex < destList.Count Then
            For i = intStartIndex To destList.Count - 1
                ' Only Appended or Modified entries from intStartIndex onward are collected. For
                ' example, a start of 2 with flags Appended, Registered, Modified at indexes 2 to
                ' 4 gives tmp = {2, 4} and n = 2.
                Select Case destList(i).EditFlag
                    Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' ReDim Preserve grows the array by one for each match and keeps the
                        ' indexes already stored.
                        ReDim Preserve tmp(n)
                        tmp(n) = i
                        n = n + 1
                End Select
            Next i

            '変換先数量分ループする
            If n > 0 Then
                ' Source records flagged Registered, Deleted or Modified are paired in order with
                ' the collected slots. Source records with any other flag are skipped and use no
                ' slot.
                For Each List As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                    Select Case List.EditFlag
                        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The loop stops once every collected slot is filled, so surplus
                            ' source records are ignored. If fewer source records qualify, the
                            ' trailing slots stay untouched and z ends below n.
                            If z >= n Then Exit For
                            ' The existing item is passed in, so ConvertItem overwrites it in
                            ' place and the return value can be dropped.
                            CTrack.ConvertItem(List, destList(tmp(z)), IsMonochrome)
                            z = z + 1
                    End Select
                Next List
            End If
        End If

        Return z

    End Function

    '******************************************************************************
    ' Function      : 変換処理
    '******************************************************************************
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As CTrackInfo

        ' A Nothing source returns Nothing and leaves any given destination unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CTrackInfo
        End If

        Dim i As Integer
        With dest
            ' Nothing is passed here, so TrackSetting is always replaced by a new object, even
            ' when a reused destination already had one.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no TrackCounter, the destination keeps whatever TrackCounter it
            ' already had.
            If source.TrackCounter Is Nothing = False Then
                .TrackCounter = New CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each of the five counter lists is created empty and then filled index by
                    ' index. Counters on a reused destination are therefore replaced, not merged,
                    ' and source order is preserved.
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped between the two enum types by CCommon.GetEditFlag.
            ' MoveCollection's slot selection depends on this mapped value in later passes.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    '******************************************************************************
    ' Function      : 変換処理
    '******************************************************************************
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a newly created object is also written back to the caller's variable.
        ' ConvertItem passes a literal Nothing and relies only on the return value.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            ' Scalar values are copied unchanged. The nested objects such as TotalPrint and
            ' BwPrint are not created here; their fields are written into the sub-objects the
            ' destination already holds.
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

                ' With color, copy, print and print-send share one value derived from the two
                ' IsPrint flags. Both true, or only ColorPrint true, gives "All"; only BwPrint
                ' true gives "BlackOnly"; neither gives "Off". For example, ColorPrint.IsPrint
                ' True with BwPrint.IsPrint False yields "All" for all three.
                If IsMonochrome = False Then
                    ' カラー有りの場合
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        ' This block has been added for Bug 20267
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' This block has been added for BUG20460
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' カラー無しの場合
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

            ' 変換先にユーザー定義枠がないので、固定パターンに無効な枠を設定する。
            With .CopyCustomPattern
                ' Both custom patterns are forced off, which also clears any enabled state left on
                ' a reused destination.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    '******************************************************************************
    ' Function      : 変換処理
    '******************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, _
                                  ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        ' Same create-if-Nothing pattern as ConvertTrackSetting. Counter type and count are copied
        ' without any mapping.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    '******************************************************************************
    ' Function      : 変換処理
    '******************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, _
                                  ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        ' Size code and count are copied unchanged, so the size code values must mean the same
        ' thing in both data object versions.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
