' Converts V42 user-auth track records into their V53 equivalents. CreateCollection builds a fresh
' V53 collection, while MoveCollection writes source records into existing destination slots. Both
' go through ConvertItem, which rebuilds the track setting with ConvertTrackSetting and rebuilds
' each counter list with ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed
' down to ConvertTrackSetting, where it changes how print and send permissions are mapped onto the
' V53 function limits.
Namespace V42toV53.UserAuth
    Public Class CTrack

#Region "[Public Data Conversion Method]"

        ''' <summary>
        ''' Converts every source item into a new V53 object in source order. Because ConvertItem
        ''' returns Nothing for a Nothing element, that Nothing is what Add receives for such an
        ''' element.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim o As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
            For Each o In sourceList
                destList.Add(ConvertItem(o, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination items instead of appending and returns how many were
        ''' overwritten. Destination items at or after intStartIndex qualify only if their EditFlag
        ''' is Appended or Modified. These targets are filled in index order by the source items
        ''' whose flag matches the Case list below.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim intTargetIndexes() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intTargetCount As Integer = 0
            Dim inti As Integer

            With destList
                ' A start index past the last item means there is nothing to scan. With no
                ' qualifying slots, nothing is written.
                If intStartIndex > .Count - 1 Then
                    Return 0
                End If

                For inti = intStartIndex To .Count - 1
                    Select Case .Item(inti).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The index array grows by one slot per match, so intCount always
                            ' equals its length.
                            ReDim Preserve intTargetIndexes(intCount)
                            intTargetIndexes(intCount) = inti
                            intCount = intCount + 1
                    End Select
                Next

                If intCount <= 0 Then
                    Return 0
                End If

                Dim o As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
                For Each o In sourceList
                    Select Case o.EditFlag
                        ' Only items with these flags are consumed. Other source items are skipped
                        ' and do not use up a target slot.
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Stops once every target slot is used. For example, targets [2,4]
                            ' with source flags Registered, Modified, Deleted, Registered write
                            ' dest(2) and dest(4), then exit on the fourth item and return 2.
                            If intTargetCount >= intCount Then Exit For
                            ' ConvertItem fills the existing object in place, including its
                            ' EditFlag, so a target slot takes on the converted source flag.
                            ConvertItem(o, .Item(intTargetIndexes(intTargetCount)), IsMonochrome)
                            intTargetCount = intTargetCount + 1
                    End Select
                Next

            End With
            Return intTargetCount
        End Function

        ''' <summary>
        ''' Fills dest if one is given, otherwise a new object, and returns it. A Nothing source
        ''' returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            End If

            Dim inti As Integer

            With dest
                ' Nothing is passed here, so the track setting is always a newly built object that
                ' replaces whatever dest held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)

                ' When the source has no counter, dest keeps its current TrackCounter. Otherwise a
                ' new counter object replaces it.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        inti = 0

                        ' Each list is recreated rather than appended to. Every element is a fresh
                        ' converted copy, and index order is kept.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For inti = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(inti), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For inti = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(inti), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For inti = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(inti), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For inti = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(inti), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For inti = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(inti), Nothing))
                        Next

                    End With
                End If

                ' The flag is translated through CCommon.GetEditFlag rather than assigned
                ' directly, because the V42 and V53 flags are different enum types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V42toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the scalar fields and writes the nested limit values into the sub-objects that
        ''' the V53 setting already holds, without creating new ones. It then derives the V53
        ''' function-limit strings from the V42 print and send flags. ByRef lets a caller's Nothing
        ''' variable receive the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' TotalPrint takes only the limit and its switch. There is no IsPrint copy, unlike
                ' the black-and-white and colour print entries below.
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
                ' Both pairs of limit fields are copied as they stand, with no mapping between
                ' them.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' In colour mode, copy, scan and print share one value taken from the two
                    ' print flags. Both on or colour only gives All, black-and-white only gives
                    ' BlackOnly, and neither gives Off.
                    If Not IsMonochrome Then
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All" '損失がでない限り "Off" ? "BlackOnly" ? "All" の順に判定
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso _
                               source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso _
                               source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"                    '本来はLimit 0時に禁止となる仕様だが
                            .EnableScan2 = "All"                    '優先的に許可する
                            .EnablePrint2 = "All"                   '損失がでない限り "Off" ? "BlackOnly" ? "All" の順に判定

                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' In colour mode, the colour-send flag alone decides fax send and print
                        ' send. It gives All when set and BlackOnly otherwise, never Off.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        '白黒対応
                        If source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If

                End With

                '2006.07.03 コピー/スキャンカスタムパターン追加
                With .CopyCustomPattern
                    ' The custom patterns are always disabled, since no V42 field is read for
                    ' them.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count unchanged. A Nothing dest is replaced by a new object,
        ''' which the caller also receives through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count unchanged, creating dest if it is Nothing, the same way
        ''' as for type counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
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
