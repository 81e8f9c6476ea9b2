' Converts user-authentication track records from the v3 data objects into the v6.2 data objects.
' CreateCollection builds a new destination list by passing each source item through ConvertItem,
' while MoveCollection overwrites entries already present in a destination list. ConvertItem
' copies the setting through ConvertTrackSetting and rebuilds each counter list one element at a
' time with ConvertTypeCounter and ConvertSizeCounter. Every member is Shared and the class keeps
' no state between calls.
Option Strict Off
Option Explicit On
Imports System.Object

Namespace V32toV62.UserAuth
Public Class CTrack

#Region "CToDest"


    ''' <summary>
    ''' Keeps source order and converts each element into a new destination object, so an empty
    ''' source gives an empty list; a Nothing element becomes a Nothing entry because ConvertItem
    ''' returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection
        Dim destList As New v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection

        Dim item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
        For Each item In sourceList
            destList.Add(ConvertItem(item))
        Next item

        Return destList
    End Function

    ''' <summary>
    ''' Runs in two passes. The first pass records the indexes of destination items, from
    ''' intStartIndex on, whose flag is Modified or Appended. The second pass pairs the n-th source
    ''' item flagged Registered, Modified or Appended with the n-th recorded index and overwrites
    ''' that item in place. It returns the number of items written. Example: five destination items,
    ''' start 2, with items 2 and 4 qualifying give {2,4}; three qualifying source items fill items
    ''' 2 and 4, the third is skipped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intSize As Integer
        ' Grows by one slot for each match through ReDim Preserve. It stays Nothing when nothing
        ' matches, which is why the second pass is guarded by intSize.
        Dim intDestFrom As Integer()
        intDestFrom = Nothing
        intSize = 0
        Dim intCount As Integer
        intCount = 0

        Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
        With destList
            ' Nothing is written, and 0 is returned, unless intStartIndex is at or below the last
            ' index of destList.
            If intStartIndex <= (.Count - 1) Then
                'カウント
                For i = intStartIndex To (.Count - 1)
                    ' Destination items with any other flag are not targets and keep their current
                    ' contents.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intDestFrom(intSize)
                            intDestFrom(intSize) = i
                            intSize = intSize + 1
                    End Select
                Next

            If intSize > 0 Then
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every recorded slot is filled, so intDestFrom is
                                ' never indexed past its end and surplus source items are ignored.
                                If intCount >= intSize Then Exit For
                                ' Passes the existing list item as dest, so ConvertItem fills that
                                ' object itself and the list sees the change without reassignment.
                                ' This also replaces the item's EditFlag with the one mapped from
                                ' the source.
                                ConvertItem(sourceItem, destList.Item(intDestFrom(intCount)))
                                intCount = intCount + 1
                        End Select
                Next
                End If
            End If
        End With
        Return intCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when none is given.
    ''' When the source has no TrackCounter, dest's existing TrackCounter is left untouched.
    ''' </summary>
    Public Shared Function ConvertItem( _
                ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                Optional ByVal dest As v4.DataObjectV62.Device.UserAuth.CTrackInfo = Nothing _
            ) As v4.DataObjectV62.Device.UserAuth.CTrackInfo

        Dim index As Integer

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New v4.DataObjectV62.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' No dest is passed here, so a newly built setting object replaces whatever setting
            ' dest already held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting)
            If (Not source.TrackCounter Is Nothing) Then
                ' A fresh counter object replaces any existing one, so the lists below are rebuilt
                ' from scratch rather than appended to. Each list loop runs zero times when its
                ' source list is empty.
                dest.TrackCounter = New DataObjectV62.Device.UserAuth.Parameter.CTrackCounter
                With dest.TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    index = 0
                    .TotalCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index)))
                    Next

                    .CopyCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index)))
                    Next

                    .PrintCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index)))
                    Next

                    .ScanFaxCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index)))
                    Next
                    .TotalSizeCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
                    For index = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index)))
                    Next

                End With
            End If
            ' The two versions use separate enum types, so the flag goes through
            ' CCommon.GetEditFlag instead of being assigned directly.
            .EditFlag = v4.DataConvertV62.UnityToUnity.V32toV62.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the fields one by one. dest is ByRef, so a setting created here is also handed back
    ''' through the argument. The nested groups (TotalPrint, BwPrint and the rest) are written
    ''' through dest's own sub-objects, so those must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, Optional ByRef dest As v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting = Nothing) As v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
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
                '追加項目にPrintが入っているか設定
                '取りあえず全て入り
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf (Not source.ColorPrint.IsPrint) AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso (Not source.BwPrint.IsPrint) Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax send and scan drop to "BlackOnly" when colour sending is off; this pair is
                ' never set to "Off".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With

            ' No source value is read for either custom pattern; both are always disabled.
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
    ''' Copies the counter type and count. dest is ByRef, so a newly created counter also reaches
    ''' the caller through the argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, Optional ByRef dest As v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter = Nothing) As v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count, creating dest when none is supplied, in the same way as
    ''' ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, Optional ByRef dest As v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter = Nothing) As v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region

#Region "CToSource"

#End Region

End Class
End Namespace
