' Converts CTrackInfo objects, which carry a track's settings, its usage counters and an edit
' flag, into new or existing CTrackInfo objects. CreateCollection builds a fresh collection with
' one converted item per source item. MoveCollection instead overwrites, in place, the destination
' items flagged Appended or Deleted from a start index onward, using source items flagged
' Registered, Appended or Modified. Both go through ConvertItem, which delegates the setting to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. All
' methods are Shared and keep no state between calls.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV401.Common
Namespace V52toV401.UserAuth
    Public Class CTrack

#Region "Collection Method"

        Public Shared Function CreateCollection(
            ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection

            'Set default return value.
            Dim retValue As CTrackInfoCollection = New CTrackInfoCollection

            '****************************************************
            'Create new collection.
            '****************************************************

            For Each sourceItem As CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source item, so such an entry becomes
                ' a Nothing entry here and the result always has the same count as sourceList.
                retValue.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return retValue

        End Function
        ''' <summary>
        ''' Returns how many destination slots were overwritten. destList is passed ByRef, but only
        ''' the items it holds are changed; the list object itself is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(
            ByVal sourceList As CTrackInfoCollection,
            ByRef destList As CTrackInfoCollection,
            ByVal intStartIndex As Integer) As Integer

            'Declare variables.
            Dim i As Integer
            Dim intDestCount As Integer = 0
            ' Holds the indices of the destination slots that may be reused, grown one element at
            ' a time with ReDim Preserve.
            Dim intTempArray() As Integer = Nothing
            Dim intTempCount As Integer = 0
            Dim intTempArrayIndex As Integer = 0

            '****************************************************
            'Count dest list.
            '****************************************************
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If (intStartIndex <= (.Count - 1)) Then
                    For i = intStartIndex To (.Count - 1)
                        ' The empty Appended and Deleted cases fall through to the code after End
                        ' Select; every other flag skips the slot.
                        Select Case destList(i).EditFlag
                            Case CEnumDefine.EEditFlag.Appended
                            Case CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' Example: with destination flags [Registered, Deleted, Modified,
                        ' Appended] and intStartIndex 0, this records {1, 3} and intTempCount ends
                        ' at 2.
                        ReDim Preserve intTempArray(intTempCount)
                        intTempArray(intTempCount) = i
                        intTempCount += 1
                    Next

                    '****************************************************
                    'Replace dest item in dest list with source item.
                    '****************************************************

                    If (intTempCount > 0) Then
                        For Each sourceTrackInfo As CTrackInfo In sourceList
                            ' Stops once every recorded slot has been filled, so extra qualifying
                            ' source items are ignored. Source items with other flags, such as
                            ' Deleted, never use up a slot.
                            If (intTempArrayIndex >= intTempCount) Then Exit For
                            Select Case sourceTrackInfo.EditFlag
                                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                    ' Writes into the existing destination object and ignores the
                                    ' return value. Continuing the example, source flags [Deleted,
                                    ' Modified, Registered] put source(1) into dest(1) and
                                    ' source(2) into dest(3), and 2 is returned.
                                    ConvertItem(sourceTrackInfo, destList(intTempArray(intTempArrayIndex)))
                                    intTempArrayIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This count can be smaller than intTempCount when too few source items qualify;
            ' recorded slots left unfilled keep their old contents and flags.
            Return intTempArrayIndex

        End Function

#End Region

#Region "Item Method"

        ''' <summary>
        ''' When dest is given, its fields are overwritten and the same object is returned. When the
        ''' source has no TrackCounter, any TrackCounter already on dest is left untouched.
        ''' </summary>
        Public Shared Function ConvertItem(
            ByVal source As CTrackInfo,
            ByVal dest As CTrackInfo) As CTrackInfo

            Dim retValue As CTrackInfo
            Dim i As Integer

            If (source Is Nothing) Then
                'Set default return value.
                retValue = Nothing
            Else
                If (dest Is Nothing) Then
                    dest = New CTrackInfo
                End If

                With dest
                    ' The setting is always rebuilt as a new object rather than reusing dest's.
                    ' source.TrackSetting must not be Nothing, because ConvertTrackSetting reads
                    ' its members directly.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                    If (Not source.TrackCounter Is Nothing) Then
                        .TrackCounter = New CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            i = 0
                            ' Each counter list is a new collection, so entries previously held by
                            ' dest are dropped rather than merged. Every source counter list must
                            ' be non-Nothing for its Count to be read.
                            .TotalCounterList = New CTypeCounterCollection
                            For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                            Next

                            .CopyCounterList = New CTypeCounterCollection
                            For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                            Next

                            .PrintCounterList = New CTypeCounterCollection
                            For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                            Next

                            .ScanFaxCounterList = New CTypeCounterCollection
                            For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                            Next

                            .TotalSizeCounterList = New CSizeCounterCollection
                            For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                            Next
                        End With
                    End If

                    ' The flag is mapped through CCommon.GetEditFlag rather than assigned as is.
                    .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With
                retValue = dest
            End If

            Return retValue

        End Function
        ''' <summary>
        ''' dest is ByRef, so a Nothing argument is replaced by the new object in the caller's
        ''' variable too. The nested parts (TotalPrint, BwPrint, ColorPrint, ColorSend,
        ''' BoxNumberLimit) are written through With blocks and never created here, so the code
        ''' relies on dest already holding them.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting

            'Set default return value.
            If (dest Is Nothing) Then
                dest = New CTrackSetting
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

                'Convert the data to compatibility.
                With source.FunctionLimit
                    'Copy & Print&Send & Fax&File
                    If (("All".Equals(.EnableCopy2)) OrElse
                        ("All".Equals(.EnablePrintSend2)) OrElse
                        ("All".Equals(.EnablePrint2))) Then
                        ' The IsPrint and IsSend values copied above are always overwritten by
                        ' this block. An "All" in any of the three fields wins even if another
                        ' field says "BlackOnly"; for example, EnableCopy2 "BlackOnly" with
                        ' EnablePrint2 "All" gives both flags True. The match is exact and
                        ' case-sensitive, so Nothing or any other text falls to the last branch.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf (("BlackOnly".Equals(.EnableCopy2)) OrElse
                            ("BlackOnly".Equals(.EnablePrintSend2)) OrElse
                            ("BlackOnly".Equals(.EnablePrint2))) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Only "All" in fax send or scan enables colour sending; "BlackOnly" or any
                    ' other value gives False.
                    If (("All".Equals(.EnableFaxSend2)) OrElse _
                            ("All".Equals(.EnableScan2))) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With

            End With

            ConvertTrackSetting = dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count, creating dest when it is Nothing and returning it
        ''' through both the ByRef argument and the result.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            'Set default return value.
            If (dest Is Nothing) Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ConvertTypeCounter = dest
        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by SizeCode instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            'Set default return value.
            If (dest Is Nothing) Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ConvertSizeCounter = dest
        End Function

#End Region

    End Class
End Namespace
