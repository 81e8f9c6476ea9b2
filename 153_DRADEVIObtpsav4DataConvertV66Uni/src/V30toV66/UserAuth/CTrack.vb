' Converts user-auth track data from the v3 data objects into the v4 ones, covering settings,
' counters and edit state. CreateCollection builds a new destination list by converting every
' source item in order. MoveCollection instead overwrites entries already in a destination list:
' the Nth appended or modified source item is paired with the Nth appended or modified destination
' item found at or after a start index. ConvertItem hands the settings to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each of those helpers fills the
' destination it is given, or a new one when passed Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth

Imports v3_Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v3_UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports v3_Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports v4_Common = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.Common.CCommon

Namespace V30toV66.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Each source item becomes a newly created CTrackInfo, in the same order, so an empty source
    ''' gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v3_UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        Dim destList As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
        Dim s As v3_UserAuth.CTrackInfo
        For Each s In sourceList
            destList.Add(ConvertItem(s, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many source items were written. Example: destList has 5 items, intStartIndex is
    ''' 2, and items 2 and 4 are Appended or Modified, so arrIndex becomes {2,4} and cnt is 2. The
    ''' first two appended or modified source items then overwrite items 2 and 4, and 2 is returned.
    ''' A start index past the end, or no flagged destination items, returns 0 and changes nothing.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v3_UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Grows by one slot per match through ReDim Preserve and stays Nothing when nothing
        ' matches, which the cnt > 0 check guards against.
        Dim arrIndex As Integer() = Nothing
        Dim cnt As Integer = 0
        Dim sourceIndex As Integer = 0
        Dim v3 As v3_UserAuth.CTrackInfo
        Dim i As Integer
        With destList
            '※UI上、UI移行対象は並べ替え処理が無いため作成順で比較する。
            If intStartIndex <= .Count - 1 Then
                'UI移行対象をindex配列に格納する
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrIndex(cnt)
                            arrIndex(cnt) = i
                            cnt += 1
                    End Select
                Next
                If cnt > 0 Then
                    For Each v3 In sourceList
                        Select Case v3.EditFlag
                            Case v3_Device.Common.CEnumDefine.EEditFlag.Appended, v3_Device.Common.CEnumDefine.EEditFlag.Modified, v3_Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected destination slot is filled, so extra
                                ' source items are ignored and the result never exceeds cnt.
                                If sourceIndex >= cnt Then Exit For
                                ' Fills the existing destination object in place, so the return
                                ' value is not needed here and the list keeps the same object.
                                ConvertItem(v3, .Item(arrIndex(sourceIndex)))
                                sourceIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        Return sourceIndex
    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing and leaves dest untouched. A Nothing dest gets a new
    ''' CTrackInfo, and otherwise the given object is filled and returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3_UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New CTrackInfo
        End If

        Dim i As Integer

        With dest
            ' Passing Nothing creates a fresh CTrackSetting on every call, so a reused dest has
            ' its setting replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' Without a source counter, dest keeps whatever TrackCounter it already had, which is
            ' the default for a new object.
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each of the five counter lists is rebuilt as a new collection, one converted
                    ' entry per source entry; the source lists are read through Count without a
                    ' Nothing check.
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated by the shared GetEditFlag mapping, while the
            ' counter-clear flag is copied as is.
            .EditFlag = v4_Common.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' source is dereferenced without a check, so it must not be Nothing. Because dest is ByRef, a
    ''' newly created setting is also assigned back to the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v3_Parameter.CTrackSetting, _
                                               ByRef dest As CTrackSetting) As CTrackSetting
        If dest Is Nothing Then
            dest = New CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' The nested groups on dest, such as TotalPrint, are written into directly and are
            ' expected to exist already.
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
                ' Copy, print-send and print become "All" whenever color printing is allowed,
                ' "BlackOnly" when only black-and-white is allowed, and "Off" when neither is. For
                ' example, ColorPrint.IsPrint False with BwPrint.IsPrint True gives "BlackOnly"
                ' for all three.
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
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

                ' Fax send and scan are never "Off": they are "All" when color send is allowed and
                ' "BlackOnly" otherwise.
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' Both custom patterns are always disabled, whatever the source holds.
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
    ''' Copies the counter type and count into the given object, or into a new one that the ByRef
    ''' parameter also passes back.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v3_Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but for counters keyed by SizeCode.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v3_Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
