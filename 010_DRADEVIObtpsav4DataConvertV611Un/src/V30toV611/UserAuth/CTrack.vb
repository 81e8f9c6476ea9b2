' Converts user-auth track records from the V30 device data model into the V611 model.
' CreateCollection builds a new V611 collection from every source item, while MoveCollection
' overwrites existing destination items in place during synchronisation. Both go through
' ConvertItem, which rebuilds the track setting through ConvertTrackSetting and, when the source
' has a counter, rebuilds each counter list through ConvertTypeCounter and ConvertSizeCounter. All
' members are shared and the class keeps no state between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon

Imports pv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports pv611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace V30toV611.UserAuth

    ''' <summary>
    ''' CTrackクラスからCTrack_V611  クラスへのコンバート。
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 追加・更新時に呼び出す
        ''' </summary>
        Public Shared Function CreateCollection(
                                ByVal sourceList As pv30.UserAuth.CTrackInfoCollection) _
                                As pv611.UserAuth.CTrackInfoCollection

            ' A new collection is built on each call, in source order, so an empty source list
            ' yields an empty collection.
            Dim work As New pv611.UserAuth.CTrackInfoCollection


            For Each source As pv30.UserAuth.CTrackInfo In sourceList

                ' Passing Nothing makes ConvertItem allocate a fresh item. A Nothing element in
                ' the source is added as Nothing.
                work.Add(ConvertItem(source, Nothing))

            Next

            Return work

        End Function

        ''' <summary>
        ''' 同期時に呼び出す
        ''' </summary>
        Public Shared Function MoveCollection(
                                ByVal sourceList As pv30.UserAuth.CTrackInfoCollection, _
                                ByRef destList As pv611.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer) As Integer

            Dim intCount As Integer
            Dim intLoop As Integer
            ' Holds the destList indexes that may be overwritten. It grows by one element per
            ' match through ReDim Preserve, so it stays Nothing when there is no match.
            Dim intWork() As Integer = Nothing

            intCount = 0
            ' Counts how many destination slots were filled, and is also the return value.
            Dim intIndex As Integer = 0


            ' Only items of destList are changed here. The ByRef reference itself is never
            ' reassigned.
            With destList

                ' Work is done only when intStartIndex is at or below the last index of destList;
                ' otherwise nothing is converted and 0 is returned.
                If (intStartIndex <= (.Count - 1)) Then
                    For intLoop = intStartIndex To (.Count - 1)

                        ' For example, with destList flags at indexes 1 to 4 of Appended, some
                        ' other flag, Modified and Appended, a start of 1 gives intWork = {1, 3,
                        ' 4} and intCount = 3.
                        Select Case .Item(intLoop).EditFlag

                            Case pv611.Common.CEnumDefine.EEditFlag.Appended, _
                                 pv611.Common.CEnumDefine.EEditFlag.Modified

                                ' The upper bound is intCount, so the array is resized to exactly
                                ' one more slot than before.
                                ReDim Preserve intWork(intCount)

                                intWork(intCount) = intLoop
                                intCount = intCount + 1
                        End Select
                    Next


                    ' When there is no editable slot, sourceList is not read at all and 0 is
                    ' returned.
                    If (intCount > 0) Then

                        For Each source As pv30.UserAuth.CTrackInfo In sourceList

                            ' Source items whose flag is not one of these three are skipped and do
                            ' not use up a slot.
                            Select Case source.EditFlag

                                Case pv30.Common.CEnumDefine.EEditFlag.Registered, _
                                     pv30.Common.CEnumDefine.EEditFlag.Appended, _
                                     pv30.Common.CEnumDefine.EEditFlag.Modified

                                    ' Stops once every slot is filled, so any extra source items
                                    ' are ignored. When there are fewer qualifying sources than
                                    ' slots, the remaining slots stay untouched.
                                    If intIndex >= intCount Then Exit For
                                    ' The return value is discarded because ConvertItem writes
                                    ' into the existing destination item. Its TrackSetting and
                                    ' TrackCounter are still replaced with new objects.
                                    ConvertItem(source, .Item(intWork(intIndex)))
                                    intIndex = intIndex + 1
                            End Select

                        Next
                    End If
                End If

            End With

            ' For example, 3 slots and 2 qualifying source items return 2.
            Return intIndex     'Since V3.5
        End Function

        Public Shared Function ConvertItem(ByVal source As pv30.UserAuth.CTrackInfo, _
                                ByVal dest As pv611.UserAuth.CTrackInfo) As pv611.UserAuth.CTrackInfo


            ' A Nothing source produces Nothing, even when a destination was supplied.
            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New pv611.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed as the destination, so a new setting object replaces whatever
                ' dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                'コンバート処理
                If (source.TrackCounter IsNot Nothing) Then

                    ' The counter is rebuilt from scratch. When the source counter is Nothing, a
                    ' reused dest keeps its previous counter.
                    .TrackCounter = New pv611.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = CType(source.TrackCounter.TrackType, String)
                    Dim intTempcount As Integer=0
                    ' Each list is converted element by element in index order. The source counter
                    ' must therefore have all five lists set.
                    .TotalCounterList = New pv611.UserAuth.Parameter.CTypeCounterCollection()
                    For intTempcount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intTempcount), Nothing))
                    Next
                    .CopyCounterList = New pv611.UserAuth.Parameter.CTypeCounterCollection()
                    For intTempcount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intTempcount), Nothing))
                    Next
                    .PrintCounterList = New pv611.UserAuth.Parameter.CTypeCounterCollection()
                    For intTempcount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intTempcount), Nothing))
                    Next
                    .ScanFaxCounterList = New pv611.UserAuth.Parameter.CTypeCounterCollection()
                    For intTempcount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intTempcount), Nothing))
                    Next
                    .TotalSizeCounterList = New pv611.UserAuth.Parameter.CSizeCounterCollection()
                    For intTempcount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intTempcount), Nothing))
                    Next
                    End With


                End If

                'コンバート対象外項目
                .EditFlag = GetEditFlag(source.EditFlag)
                ' This value is copied without conversion. The edit flag above is the only value
                ' mapped through GetEditFlag.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable, that variable receives the
        ''' new object. The nested groups such as TotalPrint are used directly and so must already
        ''' exist on dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As pv30.UserAuth.Parameter.CTrackSetting, ByRef dest As pv611.UserAuth.Parameter.CTrackSetting) As pv611.UserAuth.Parameter.CTrackSetting

            If (dest Is Nothing) Then
                dest = New pv611.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                ' source is read without a Nothing check, so it must be set.
                .TrackID = source.TrackID
                .TrackType = CType(source.TrackType, String)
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
                ' Copy and print become "All" whenever colour printing is allowed, "BlackOnly"
                ' when only black-and-white is allowed, and "Off" when neither is. For example,
                ' ColorPrint.IsPrint = True with BwPrint.IsPrint = False gives "All".
                With .FunctionLimit
                    'コピー
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    'プリント
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    'スキャン/Fax
                    If source.ColorSend.IsSend Then
                        ' Scan and fax are never set to "Off". A false IsSend only restricts them
                        ' to "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                With .CopyCustomPattern
                    ' Custom patterns are always disabled, whatever the source holds.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' As with ConvertTrackSetting, a Nothing ByRef dest is replaced by a new counter, and that
        ''' counter is also returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As pv30.UserAuth.Parameter.CTypeCounter, ByRef dest As pv611.UserAuth.Parameter.CTypeCounter) As pv611.UserAuth.Parameter.CTypeCounter

            If (dest Is Nothing) Then
                dest = New pv611.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' The counter type and Count are copied unchanged.
                .CounterType = CType(source.CounterType, String)
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As pv30.UserAuth.Parameter.CSizeCounter, ByRef dest As pv611.UserAuth.Parameter.CSizeCounter) As pv611.UserAuth.Parameter.CSizeCounter

            If (dest Is Nothing) Then
                dest = New pv611.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code is converted to a string, and the count is copied as is.
                .SizeCode = CType(source.SizeCode, String)
                .Count = source.Count
            End With
            Return dest

        End Function

    End Class

End Namespace
