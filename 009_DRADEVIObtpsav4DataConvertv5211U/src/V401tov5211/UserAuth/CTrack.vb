' Converts user-auth track records from the V401 data objects into the V5211 ones, either as a new
' collection or by overwriting chosen entries of an existing one. CreateCollection and
' MoveCollection both pass each record through ConvertItem. ConvertItem rebuilds the track setting
' through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. MoveCollection pairs source and destination records only by their order, so
' the order of both collections decides which entry receives which record. All members are Shared
' and keep no state between calls.
Imports Microsoft.VisualBasic

Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V401tov5211.Common.CCommon

Namespace V401tov5211.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Builds one V5211 entry per source item, in source order. A Nothing source item makes
        ''' ConvertItem return Nothing, so it is added as a Nothing entry rather than skipped.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            Dim oItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            For Each oItem In sourceList
                destList.Add(CTrack.ConvertItem(oItem, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Overwrites existing destination entries instead of adding new ones, and returns how many
        ''' were written. Example: with start index 2 and destination items 2, 3 and 4 flagged
        ''' Appended, other and Modified, the slots are {2, 4}. With source flags Modified, other,
        ''' Registered and Appended, source 0 goes into item 2 and source 2 into item 4. The loop
        ''' then exits at source 3 and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer _
            ) As Integer

            Dim i, j, c As Integer
            ' Holds the destination indexes of writable slots in ascending order. It stays Nothing
            ' until the first match grows it, and j always equals its length.
            Dim intEdit() As Integer = Nothing

            Dim oSource As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo
            Dim oDest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection = destList

            j = 0
            c = 0

            With oDest
                ' When intStartIndex is not below Count, nothing is scanned and 0 is returned.
                ' With Count 5, a start of 5 gives 0.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intEdit(j)
                                intEdit(j) = i
                                j = j + 1
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intEdit(j)
                                intEdit(j) = i
                                j = j + 1
                        End Select
                    Next
                    If j > 0 Then
                        For Each oSource In sourceList
                            ' Stops once every recorded slot is filled, so extra qualifying source
                            ' items are ignored. If the source runs out first, the remaining slots
                            ' keep their old contents and the result is below j.
                            If c >= j Then Exit For
                            Select Case oSource.EditFlag
                                ' Source items with any other flag are skipped and do not use up a
                                ' slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The return value is discarded because the existing
                                    ' destination item is passed as dest and is filled through
                                    ' that reference.
                                    ConvertItem(oSource, .Item(intEdit(c)))
                                    c = c + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return c

        End Function

        ''' <summary>
        ''' Fills dest from source and returns it, creating a new V5211 item when dest is Nothing. A
        ''' Nothing source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer

            With dest
                ' Passing Nothing as the target means the setting is always a freshly built
                ' object, replacing whatever setting dest held.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source counter, dest keeps its existing TrackCounter; otherwise that
                ' counter is replaced by a new one.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each of the five counter lists is a new collection filled in source
                        ' index order, so old entries on dest are discarded, not merged.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The flag goes through GetEditFlag from the imported Common.CCommon because the
                ' two versions use separate enum types.
                .EditFlag = GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies identity, name, password and box limit, and derives the V5211 function limits
        ''' from the V401 print and send flags. Source and its nested members are read without a
        ''' Nothing check. Because dest is ByRef, a Nothing variable passed by a caller also
        ''' receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID

                .TrackType = source.TrackType

                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword

                .TrackPassword = source.TrackPassword

                ' The nested members of dest are written in place and not created here, so they
                ' must already exist on dest.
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
                    ' Copy and print share one outcome. Colour allowed gives "All" whatever the
                    ' black-and-white flag is, black-and-white alone gives "BlackOnly", and
                    ' neither gives "Off". For example, ColorPrint false with BwPrint true yields
                    ' "BlackOnly".
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan depend only on the colour-send flag and are never "Off"
                    ' here: true gives "All" and false gives "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Custom copy and scan patterns are always switched off, whatever dest held
                ' before.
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
        ''' Copies counter type and count, creating dest when it is Nothing. Source is read without
        ''' a Nothing check.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, but copies the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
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
