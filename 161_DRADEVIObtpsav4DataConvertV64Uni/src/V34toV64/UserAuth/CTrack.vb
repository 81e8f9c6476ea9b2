' Converts user-authentication track records from the V34 data objects into their V64
' counterparts. It either builds a new collection or overwrites selected entries of an existing
' V64 collection. Both collection routines go through ConvertItem, which builds or refills one V64
' track. ConvertItem hands the setting to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every converter takes a destination and creates one
' only when it is Nothing, so the same code serves both fresh construction and in-place update.
Namespace V34toV64.UserAuth
Public Class CTrack

#Region "CreateCollection"
    ''' <summary>
    ''' Builds a new V64 collection with one converted entry per source entry, in source order; an
    ''' empty source gives an empty collection, and a Nothing item is converted to Nothing before
    ''' being added.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) _
                            As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection
        'インスタンス
        Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo In sourceList
            retList.Add(ConvertItem(item))
        Next

        Return retList
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' Overwrites, in place, the destination entries from intStartIndex onward whose flag is
    ''' Modified or Deleted, pairing them in order with source entries flagged Registered, Appended
    ''' or Modified, and returns how many were overwritten. Example: with start index 1 and
    ''' destination flags Modified, Registered, Deleted, Modified at positions 1 to 4, positions 1,
    ''' 3 and 4 are recorded; source flags Registered, Deleted, Appended then fill 1, skip, fill 3,
    ''' and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        '変数
        Dim i, intIndex As Integer
        ' arriIndex grows by one slot per match through ReDim Preserve; cnt is both its length and
        ' the next write position.
        Dim arriIndex() As Integer = Nothing
        Dim cnt As Integer = 0

        With destList
            ' Runs only when intStartIndex is at or below the last index, so a start beyond the
            ' final entry changes nothing and returns 0.
            If intStartIndex <= .Count - 1 Then

                '編集の必要なデータの位置を退避する
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve arriIndex(cnt)
                            arriIndex(cnt) = i
                            cnt = cnt + 1
                        Case Else
                    End Select
                Next

                ' With no recorded slots the source is never read and intIndex keeps its default
                ' of 0.
                If cnt > 0 Then
                    intIndex = 0
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            ' Each source item marked NORMAL, INSERT or UPDATE fills the next
                            ' recorded slot in turn. Once every recorded slot is filled, the
                            ' remaining items are not written.
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intIndex >= cnt Then Exit For
                                ' Passing the existing destination entry makes ConvertItem refill
                                ' that object rather than create one, so the collection keeps
                                ' holding the same objects.
                                ConvertItem(item, .Item(arriIndex(intIndex)))
                                intIndex = intIndex + 1
                            Case Else
                        End Select
                    Next
                End If

            End If
        End With

        ' The number of slots written, never more than cnt.
        Return intIndex
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when none is
    ''' given, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, _
                                       Optional ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo = Nothing) _
                        As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo

        Dim intIndex As Integer

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' TrackSetting is always replaced by a freshly created object, because Nothing is
            ' passed as its destination, even when dest already holds one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, the destination's TrackCounter is left as it was, so
            ' a reused destination keeps its old counters.
            If Not (source.TrackCounter Is Nothing) Then

                .TrackCounter = New DataObjectV64.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndex = 0
                    ' Each counter list is rebuilt from scratch, so a reused destination loses its
                    ' previous entries; the source lists must not be Nothing, since reading Count
                    ' on Nothing throws.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With

            End If

            ' The edit flag is mapped across the two enum types by the shared helper rather than
            ' copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    ''' Unlike ConvertItem there is no check on source, so a Nothing source throws on the first
    ''' field read. Because dest is ByRef, a newly created object is also handed back through the
    ''' caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting) _
                        As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' Nested settings are copied member by member into sub-objects the destination already
            ' holds; none are created here.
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
                ' Function limits come from the two print flags: whenever colour printing is
                ' allowed the result is "All", black-and-white alone gives "BlackOnly", and
                ' neither gives "Off". For example ColorPrint.IsPrint False with BwPrint.IsPrint
                ' True sets all three to "BlackOnly".
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                ' Fax sending and scanning are never switched off here; without colour sending
                ' they fall back to "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' Custom patterns have no source field and are always disabled.
            With .CopyCustomPattern
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' Copies type and count; an existing dest is refilled, otherwise a new one is created and
    ''' returned, also through the ByRef argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) _
                        As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) _
                        As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
