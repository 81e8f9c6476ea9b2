' Converts V53 track info into V42 track info. CreateCollection builds new V42 items, while
' MoveCollection writes over selected existing V42 items in place. Both rely on ConvertItem, which
' uses ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter and maps edit flags through
' CCommon.GetEditFlag. ConvertTrackSetting copies the limits and then derives the print and send
' permissions from the V53 FunctionLimit strings, replacing the copied IsPrint and IsSend values.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace V53toV42.UserAuth

Public Class CTrack

    ''' <summary>
    ''' Keeps source order. A Nothing item in the source becomes a Nothing entry, because
    ''' ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV42.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DataObjectV42.Device.UserAuth.CTrackInfoCollection

        For Each item As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(item, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Pairs, in order, the V42 items from intStartIndex onward flagged Registered or Modified with
    ''' the V53 items flagged Registered, Deleted or Modified. It overwrites each paired V42 item in
    ''' place and returns how many were written, which is the smaller of the two counts. Example:
    ''' dest has 5 items, the start index is 2, and items 2 to 4 are Registered, Appended, Modified;
    ''' slots 2 and 4 are picked, and three qualifying sources fill those two slots, giving 2. A
    ''' start index at or past Count returns 0.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' Holds the indices of the dest slots to overwrite, grown by one per match with ReDim
        ' Preserve.
        Dim SourceIndexList() As Integer = Nothing

        Dim counter As Integer = 0
        Dim count As Integer = 0

        With destList
            If intStartIndex < .Count Then
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve SourceIndexList(counter)
                            SourceIndexList(counter) = i
                            counter += 1
                    End Select
                Next

                If counter > 0 Then
                    For Each item As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every collected slot is filled, any further qualifying
                                ' source items are ignored.
                                If count >= counter Then Exit For
                                ' Passing an existing item makes ConvertItem fill it in place, so
                                ' the return value is not needed here.
                                ConvertItem(item, .Item(SourceIndexList(count)))
                                count += 1
                        End Select
                    Next
                End If

            End If

        End With

        Return count
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating one when dest is
    ''' Nothing, and returns it. If the source has no TrackCounter, the TrackCounter already on a
    ''' supplied dest is left untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV42.Device.UserAuth.CTrackInfo) As DataObjectV42.Device.UserAuth.CTrackInfo

        Dim i As Integer

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' Nothing as dest means TrackSetting is always replaced by a new object, even when
            ' this dest is being reused.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If Not source.TrackCounter Is Nothing Then

                .TrackCounter = New DataObjectV42.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'TotalCounterList
                    i = 0
                    ' Each counter list is a new collection, so converting into a reused dest does
                    ' not append to its old entries.
                    .TotalCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    'CopyCounterList
                    .CopyCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    'PrintCounterList
                    .PrintCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'TotalSizeCounterList
                    .TotalSizeCounterList = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection

                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' The edit flag and counter-clear flag are copied whether or not a TrackCounter was
            ' present.
            .EditFlag = DataConvertV42.UnityToUnity.V53toV42.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Creates dest when it is Nothing, and because dest is ByRef the caller's variable receives
    ''' it. The sub-blocks TotalPrint, BwPrint and the rest are written into the objects dest
    ''' already holds rather than newly created.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            'TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' This IsPrint, and the ColorPrint IsPrint and ColorSend IsSend below, are
                ' overwritten by the FunctionLimit rules at the end.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'BoxNumberLimit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'FunctionLimit
            With source.FunctionLimit
                '	FF6022:レベルスケール機能ONの場合、データ変換処理の資料13ページのIsPrint設定ルール
                ' 	FF6022:レベルスケール機能ONの場合、FunctionLimitパラメータの設定（13ページ１～３行）
                If ( _
                         ("All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2)) _
                    OrElse _
                         "All".Equals(.EnablePrint2) _
                    ) Then

                    ' "All" in any of the three copy or print fields enables both colour and
                    ' black-and-white printing. Otherwise, "BlackOnly" in any of them enables
                    ' black-and-white only, and anything else disables both. Example: EnableCopy2
                    ' "BlackOnly" with EnablePrint2 "All" takes this first branch, so both are
                    ' True. Calling Equals on the literal means a Nothing field just compares
                    ' False.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                    '	FF6022:レベルスケール機能ONの場合、FunctionLimitパラメータの設定（13ページ４～６行）
                ElseIf ( _
                              ("BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2)) _
                         OrElse _
                              "BlackOnly".Equals(.EnablePrint2) _
                    ) Then

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                    '	FF6022:レベルスケール機能ONの場合、FunctionLimitパラメータの設定（13ページ７～９行）
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Only "All" in the fax or scan field allows colour sending, so "BlackOnly" there
                ' gives False.
                If ("All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2)) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If

            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the type and count into dest, creating dest when it is Nothing. ConvertItem always
    ''' passes Nothing, so each call there yields a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter but copies the size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class

End Namespace
