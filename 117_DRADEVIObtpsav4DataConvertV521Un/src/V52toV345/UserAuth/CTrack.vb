' Converts user-authorization track records into new or existing destination objects, copying
' settings, usage counters and edit state. CreateCollection builds a fresh list by calling
' ConvertItem on each source. MoveCollection instead overwrites existing destination entries that
' are flagged Modified or Deleted, filling them in order. ConvertItem relies on
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts.
' ConvertTrackSetting copies the print and send flags field by field, then overrides them from the
' function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V52toV345.UserAuth
Public Class CTrack


    ''' <summary>
    ''' The result keeps the source order, one item per source. A Nothing entry adds Nothing,
    ''' because ConvertItem returns Nothing for it. An empty source yields an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection

        Dim destList As New CTrackInfoCollection

        For Each source As CTrackInfo In sourceList

            destList.Add(ConvertItem(source, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination slots were overwritten. Items before intStartIndex are never
    ''' touched.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                      ByRef destList As CTrackInfoCollection, _
                                      ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim intCount As Integer = 0
        Dim ary() As Integer = Nothing
        Dim j As Integer = 0
        Dim intLastNum As Integer = 0

        With destList

            ' Nothing is refilled when intStartIndex is Count or
            ' beyond. For example, Count 5 with a start of 5 returns 0.
            If intStartIndex <= .Count - 1 Then

                ' Collects the indexes of slots flagged Modified or Deleted, growing ary by one
                ' for each match.
                For i = intStartIndex To .Count - 1

                    Select Case .Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve ary(intCount)
                            ary(intCount) = i
                            intCount = intCount + 1

                        Case Else
                    End Select

                Next i

                If intCount > 0 Then

                    ' Sources flagged Appended, Registered or Modified are paired in order with
                    ' the collected slots. Any other flag is skipped and uses no slot. Example:
                    ' slots 2 and 4 are flagged and the sources are Appended, Deleted, Modified,
                    ' Registered. The first source goes to slot 2 and the third to slot 4. The
                    ' loop exits at the fourth because j is 2, and 2 is returned.
                    For Each source As CTrackInfo In sourceList

                        Select Case source.EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled, so any extra sources
                                ' are dropped.
                                If j >= intCount Then Exit For
                                ' Converts into the existing object in place, so the list item
                                ' keeps its identity and the return value is not needed. The
                                ' slot's EditFlag is overwritten as well.
                                ConvertItem(source, .Item(ary(j)))
                                j = j + 1
                            Case CEnumDefine.EEditFlag.Deleted
                        End Select

                    Next

                End If

            End If

        End With

        intLastNum = j

        Return intLastNum

    End Function


    ''' <summary>
    ''' When dest is given it is filled and returned as the same object. TrackSetting is always
    ''' replaced by a new object because Nothing is passed. If the source has no TrackCounter, dest
    ''' keeps whatever TrackCounter it already had.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

        Dim i As Integer

        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New CTrackInfo
        End If

        With dest

            'Track Setting
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            'Track Counter
            If source.TrackCounter IsNot Nothing Then

                ' Every counter list is rebuilt from empty, so old entries in a reused dest are
                ' discarded, not merged.
                .TrackCounter = New CTrackCounter
                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType


                    ' Total Counter List
                    i = 0
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next


                    ' Copy Counter List
                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next


                    ' Print Counter List
                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next


                    ' ScanFax Counter List
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next


                    ' Total Size Counter List
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next


                End With
            End If

            ' The edit flag goes through a shared mapping helper instead of being copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' V52 ¨ V34
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting

        ' dest is ByRef, so an object created here also reaches the caller. source and each of its
        ' nested settings are dereferenced without checks and must not be Nothing.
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

            ' These blocks write into dest's existing sub-objects, so each of them must already
            ' exist.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' This copied IsPrint value is overwritten by the function-limit rules below.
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

            Dim dlimit As CFunctionLimit = source.FunctionLimit
            ' "All" in any of copy, print-send or print enables both colour and black-and-white
            ' printing. Failing that, "BlackOnly" in any of them enables black-and-white only, and
            ' any other value disables both. Example: EnableCopy2 "BlackOnly" with EnablePrint2
            ' "All" gives both True, because "All" is tested first. The comparisons are
            ' case-sensitive, and a Nothing field simply does not match.
            If "All".Equals(dlimit.EnableCopy2) OrElse "All".Equals(dlimit.EnablePrintSend2) OrElse "All".Equals(dlimit.EnablePrint2) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(dlimit.EnableCopy2) OrElse "BlackOnly".Equals(dlimit.EnablePrintSend2) OrElse "BlackOnly".Equals(dlimit.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If

            ' Colour sending is on only when fax-send or scan is "All". "BlackOnly" here counts as
            ' off.
            If "All".Equals(dlimit.EnableFaxSend2) OrElse "All".Equals(dlimit.EnableScan2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If

        End With

        Return dest

    End Function

    ''' <summary>
    ''' V52 ¨ V34
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

        ' Same reuse-or-create pattern: copies the counter type and count into dest, which the
        ' caller also sees because dest is ByRef.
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
    ''' V52 ¨ V34
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

        ' Same pattern for size counters: copies the size code and count.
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
