' Converts track records, each holding track settings and usage counters, from the V41 data
' objects to the V5211 ones. CreateCollection builds a new list with one converted entry per
' source entry. MoveCollection instead reuses existing destination entries flagged Deleted or
' Modified, and writes Registered or Appended source entries into them in order. Both call
' ConvertItem, which delegates the settings to ConvertTrackSetting and rebuilds every counter list
' through ConvertTypeCounter and ConvertSizeCounter. All members are Shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V41tov5211.Common

Namespace V41tov5211.UserAuth
	''' <summary>クラス概要説明</summary>
	Public Class CTrack
        ''' <summary>
        ''' Entries are converted in source order whatever their EditFlag. A Nothing source entry
        ''' adds a Nothing entry, because ConvertItem returns Nothing for it, so positions stay
        ''' aligned with sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destList entries in place instead of appending, and returns how many
        ''' were overwritten. Example: destList flags [Modified, other, Deleted, Modified] with
        ''' intStartIndex 1 give slots 2 and 3. If sourceList holds three Appended entries, the
        ''' first two are written into slots 2 and 3, the third is skipped, and 2 is returned.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim nIndex As Integer()
            nIndex = Nothing
            Dim nCountUp As Integer = 0
            Dim nCnt As Integer = 0

            With destList
                ' Runs only when intStartIndex is at or below the last index. Otherwise nothing is
                ' touched and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' First pass collects, in ascending order, the indices of entries flagged
                    ' Deleted or Modified. Any other flag moves on to the next index without
                    ' recording it.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Exit Select
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                Exit Select
                            Case Else
                                Continue For
                        End Select

                        ' The array grows by one element per hit. nIndex stays Nothing when
                        ' nothing qualifies, which is why the second pass is guarded by nCountUp >
                        ' 0.
                        ReDim Preserve nIndex(nCountUp)
                        nIndex(nCountUp) = i
                        nCountUp += 1
                    Next

                    If nCountUp > 0 Then
                        ' Once the collected slots are used up, the remaining eligible source
                        ' entries are skipped.
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                            ' Only source entries flagged Registered or Appended are written. The
                            ' slot check sits inside this case, so entries with other flags never
                            ' end the loop early.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If nCnt >= nCountUp Then Exit For
                                    ' The return value is dropped because ConvertItem fills the
                                    ' object already stored at that slot, so destList keeps its
                                    ' count and order.
                                    ConvertItem(item, .Item(nIndex(nCnt)))
                                    nCnt += 1
                                    Exit Select
                            End Select
                        Next
                    End If
                End If
            End With

            Return nCnt
        End Function

		''' <summary> ConvertItem</summary>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves dest untouched. With dest Nothing a new
            ' object is built; otherwise the given object is overwritten in place, which
            ' MoveCollection relies on.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' TrackSetting is always replaced by a freshly built object, even when a reused
                ' dest already had one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source TrackCounter, dest keeps whatever TrackCounter it had. With
                ' one, a new counter replaces it and each list is rebuilt rather than merged, so
                ' old dest counters are dropped. All five source lists are read without Nothing
                ' checks.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim valS As Integer = 0

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(valS), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(valS), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(valS), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(valS), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For valS = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(valS), Nothing))
                        Next
                    End With
                End If

                ' The edit state goes through CCommon.GetEditFlag because the V41 and V5211
                ' EEditFlag enums are separate types.
                .EditFlag = UnityToUnity.V41tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Identity, password and box-limit fields are copied one to one. source and its ColorSend,
        ''' BoxNumberLimit, ColorPrint and BwPrint are read without Nothing checks, and dest must
        ''' already carry its nested objects.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName

                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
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
                    ' Two print flags collapse into one value shared by copy and print. Colour
                    ' allowed gives "All" whatever BwPrint is, black-and-white alone gives
                    ' "BlackOnly", and neither gives "Off". Example: ColorPrint True with BwPrint
                    ' False reaches the third branch and yields "All".
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax and scan are never set to "Off" here. Colour sending alone decides
                    ' between "All" and "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Both custom patterns are disabled on every conversion, whatever dest held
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
        ''' Copies the type and count of one counter entry. When a variable is passed as dest and
        ''' holds Nothing, that variable receives the new entry through ByRef.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by SizeCode instead of CounterType.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
