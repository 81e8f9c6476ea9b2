' Converts user-auth track data from the V515s data object model into the V66 model.
' CreateCollection builds a new V66 collection from every source item, while MoveCollection writes
' source items over existing V66 items that are marked Appended or Modified. Both go through
' ConvertItem, which uses ConvertTrackSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter for the counter lists. Most fields are copied one to one. The V66
' function-limit strings are derived from the source print and send flags together with
' IsMonochrome.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V515stoV66.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Each source item, whatever its EditFlag, is converted into a fresh V66 object and added in
    ''' source order, so an empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
        Dim srcItem As DataObjectV515s.Device.UserAuth.CTrackInfo
        For Each srcItem In sourceList
            destList.Add(ConvertItem(srcItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Pairs the n-th eligible source item with the n-th eligible destination slot and overwrites
    ''' that slot in place. It returns how many slots were written. Example: destination flags from
    ''' intStartIndex are Registered, Appended, Deleted, Modified, so slots 1 and 3 are collected.
    ''' Source flags are Deleted, Registered, Modified, Appended. Registered fills slot 1, Modified
    ''' fills slot 3, and the loop stops at Appended, so the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        Dim intCount As Integer
        Dim intCounter As Integer
        Dim arrIndex As Integer()
        intCount = 0
        intCounter = 0
        Dim srcItem As DataObjectV515s.Device.UserAuth.CTrackInfo
        With destList
            ' A start index past the last destination item skips all work and returns 0. destList
            ' itself must not be Nothing, because .Count is read before anything else.
            If intStartIndex <= .Count - 1 Then
                For intIndex = intStartIndex To .Count - 1
                    Select Case .Item(intIndex).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' The index array grows by one per eligible slot. It stays Nothing when no
                    ' slot qualifies, which is why the later loop is guarded by intCount > 0.
                    ReDim Preserve arrIndex(intCount)
                    arrIndex(intCount) = intIndex
                    intCount += 1
                Next

                If intCount > 0 Then
                    For Each srcItem In sourceList
                        Select Case srcItem.EditFlag
                            ' Registered source items count as eligible here, although Registered
                            ' destination slots are not eligible targets.
                            Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Eligible source items beyond the number of available slots are
                                ' ignored.
                                If intCounter >= intCount Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' return value is not needed. Its TrackSetting is still replaced
                                ' by a new object inside ConvertItem.
                                ConvertItem(srcItem, .Item(arrIndex(intCounter)), IsMonochrome)
                                intCounter += 1
                            Case Else
                                'EEditFlagがDeleteの場合は何もしない
                        End Select
                    Next
                End If
            End If
        End With
        Return intCounter
    End Function

    ''' <summary>
    ''' A Nothing source yields Nothing, which CreateCollection would add to its list as is. dest is
    ''' passed ByVal, so a newly created object reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new settings object, so any
            ' settings already held by dest are replaced rather than merged.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, dest.TrackCounter is left untouched. A reused
            ' destination therefore keeps its previous counter.
            If source.TrackCounter IsNot Nothing Then
                Dim intIndex As Integer
                .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndex = 0
                    ' Every counter list is rebuilt from an empty collection in source order, so
                    ' none of the old entries survive.
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is copied as is, alongside the mapped edit flag.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' source is not checked for Nothing, and its nested groups (TotalPrint, BwPrint and so on) are
    ''' read directly. No nested group is created on dest; they are written through whatever objects
    ''' dest already holds. Because dest is ByRef, a caller passing a Nothing variable receives the
    ''' new object in it.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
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
                ' For colour models, color printing wins. ColorPrint True gives "All" whatever the
                ' BwPrint value. Only BwPrint True gives "BlackOnly". Neither gives "Off". For
                ' example, ColorPrint False with BwPrint True sets copy, print and print-send to
                ' "BlackOnly".
                If IsMonochrome = False Then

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

                    ' Fax-send and scan depend only on ColorSend.IsSend: True gives "All" and
                    ' False gives "BlackOnly". The same rule is applied in the monochrome branch.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' On monochrome models, copy, print and print-send are always "All", whatever
                    ' the source print flags say.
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
            ' Both custom patterns are always disabled, since no source value is read for them.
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
    ''' Copies the counter type and count. As in ConvertTrackSetting, a Nothing dest variable is
    ''' filled with a new object through ByRef, and source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count with the same ByRef creation rule for dest. source is assumed
    ''' non-null.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
