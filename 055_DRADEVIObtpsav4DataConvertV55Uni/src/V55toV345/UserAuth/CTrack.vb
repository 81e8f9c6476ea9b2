' Converts track records and their counters from the V55 data objects into the V345 ones.
' CreateCollection builds a new V345 collection, while MoveCollection writes into slots that an
' existing V345 collection already holds. Both pass each record through ConvertItem, which hands
' the setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Every member is Shared and keeps no state between calls, working only on its
' arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Common

Namespace V55toV345.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Items keep the source order. A Nothing item in the source becomes a Nothing entry in the
        ''' result, because ConvertItem returns Nothing for it. sourceList itself must not be
        ''' Nothing, since For Each reads it directly.
        ''' </summary>
        Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection) As DataObjectV345.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV345.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' Reuses existing destination slots instead of adding items. From intStartIndex on, slots
        ''' flagged UPDATE or CREATE are collected in order. Then each source item flagged NONE,
        ''' DELETE or LOCAL_DELETE is written into the next collected slot. Nothing happens unless
        ''' intStartIndex is at or below Count - 1, and 0 is returned.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
                                       ByRef destList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal intStartIndex As Integer) As Integer

            Dim intDestIndex As Integer
            Dim intDestListCount As Integer
            ' arr holds the indices of destination slots that may be overwritten and grows by one
            ' element per match. i counts those indices, and j counts the slots already filled.
            Dim arr() As Integer = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0

            With destList

                If intStartIndex <= .Count - 1 Then

                    For intDestIndex = intStartIndex To .Count - 1

                        ' The empty Case lets Modified and Appended slots fall through to be
                        ' recorded; any other flag skips the slot.
                        Select Case .Item(intDestIndex).EditFlag
                            Case EEditFlag.Modified, EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve arr(i)
                        arr(i) = intDestIndex
                        i += 1

                    Next

                    ' Matching source items beyond the collected slots are left
                    ' out.
                    If i > 0 Then

                        ' Example: dest flags from intStartIndex 1 are Modified, Registered,
                        ' Appended, Modified, so arr is {1, 3, 4}. Source flags Registered,
                        ' Modified, Deleted write the first item into slot 1 and the third into
                        ' slot 3, skip the Modified one, and leave j at 2.
                        For Each sourceInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceInfo.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Deleted, EEditFlag.Deleted
                                    ' Stops once every collected slot has been used, so j never
                                    ' exceeds i.
                                    If j >= i Then Exit For
                                    ' ConvertItem updates the existing slot object in place and
                                    ' returns that same object, so the return value is not needed
                                    ' here.
                                    ConvertItem(sourceInfo, .Item(arr(j)))
                                    j += 1
                            End Select
                        Next

                    End If

                End If

            End With

            ' Returns the number of slots actually written, from 0 up to the number collected.
            Return j

        End Function

        ''' <summary>
        ''' When dest is Nothing a new object is created; otherwise the given object is updated and
        ''' returned, which is how MoveCollection reuses slots. TrackSetting is always replaced by a
        ''' fresh object. TrackCounter is replaced only when the source has one, so a reused dest
        ''' otherwise keeps its old counter.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, _
                                    ByVal dest As DataObjectV345.Device.UserAuth.CTrackInfo) As DataObjectV345.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.CTrackInfo()
            End If

            With dest

                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                If source.TrackCounter IsNot Nothing Then

                    .TrackCounter = New DataObjectV345.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCounter As Integer = 0
                        ' Each counter list is rebuilt from scratch, so entries a reused dest held
                        ' before are dropped. Once TrackCounter exists, its five source lists are
                        ' read without a Nothing check.
                        .TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCounter), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCounter), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCounter), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCounter), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCounter), Nothing))
                        Next

                    End With

                End If

                ' The flag is passed through CCommon.GetEditFlag instead of being copied, while
                ' IsExecuteCounterClear below is copied as it is.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' source and its nested objects are read without Nothing checks. dest's TotalPrint,
        ''' BwPrint, ColorPrint, ColorSend and BoxNumberLimit are written through With, so they must
        ''' already exist on dest. Callers here pass Nothing, so a new setting is always built.
        ''' </summary>
        Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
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
                'v3.5
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This IsPrint copy, like the ColorPrint and ColorSend ones below, is replaced
                    ' by the FunctionLimit rules at the end of the method.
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

                ' The checks run in order, so "All" on any one of the three print settings wins
                ' over "BlackOnly" on another. For example, EnableCopy2 "BlackOnly" with
                ' EnablePrint2 "All" sets both IsPrint to True. The comparisons are
                ' case-sensitive, and a Nothing setting simply fails to match.
                With source.FunctionLimit
                    'フルカラープリント可
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnablePrintSend2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                        'モノクロプリントのみ可、カラープリント不可
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                       "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                       "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                        'モノクロプリント・カラープリント不可
                    Else
                        ' Any other value, including Nothing or differently cased text, turns off
                        ' both black-and-white and colour printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending depends only on the fax-send and scan settings. Any value
                    ' other than "All" there, "BlackOnly" included, sets IsSend to False.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because
        ''' dest is ByRef, a caller's Nothing variable receives the new object. Callers here pass
        ''' Nothing, so each entry is a new object.
        ''' </summary>
        Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but copies a size code with its count. source must not be
        ''' Nothing.
        ''' </summary>
        Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
