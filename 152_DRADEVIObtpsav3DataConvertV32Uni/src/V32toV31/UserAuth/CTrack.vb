' Converts V32 track info objects, with their settings and counters, into V31 track info objects.
' CreateCollection builds a new V31 list by running ConvertItem on each source entry.
' MoveCollection instead writes source entries into existing V31 entries, chosen by their edit
' flags. ConvertItem fills a given or new destination, hands settings to ConvertTrackSetting and
' each counter to ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. Each Convert helper creates its destination when handed Nothing and returns
' the object it filled.
Imports System

Namespace V32toV31.UserAuth

    ''' <summary>
    ''' クラス：UserAuth.CTrack
    ''' </summary>
    ''' <remarks>UserAuth.CTrackの変換クラス</remarks>
    Public Class CTrack

#Region "一覧の変換処理"
        ''' <summary>
        '''  一覧を新規作成して取得する
        ''' </summary>
        ''' <param name="sourceList">変換元一覧</param>
        ''' <returns>作成した一覧</returns>
        ''' <remarks>一覧を新規作成して変換を行う</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) _
                        As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection
            ' Source order is kept, with one converted entry appended per source entry. A Nothing
            ' entry appends Nothing, because ConvertItem returns Nothing for it. An empty source
            ' gives an empty list, and a Nothing sourceList throws at the For Each.
            Dim copyList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection

            For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                copyList.Add(ConvertItem(item, Nothing))

            Next item

            Return copyList
        End Function

        ''' <summary>
        ''' 一覧情報の変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元一覧</param>
        ''' <param name="destList">変換後一覧</param>
        ''' <param name="intStartIndex">変換後一覧上の開始インデックス</param>
        ''' <returns>現在の変換後一覧格納数</returns>
        Public Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer

            ' First collects the indexes, from intStartIndex on, of destination entries flagged
            ' Appended or Modified. It then overwrites those entries in order with source entries
            ' flagged Registered, Appended or Modified, and returns how many were written, from 0
            ' up to the number of collected slots. Example: destination flags Registered,
            ' Appended, Modified, Appended with intStartIndex 1 give addList 1, 2, 3. Source flags
            ' Deleted, Registered, Modified then fill indexes 1 and 2, leave index 3 untouched,
            ' and return 2.
            Dim i As Integer
            Dim addList() As Integer = Nothing
            Dim addCount As Integer = 0
            Dim moved As Integer = 0

            ' When intStartIndex is past the last index, which includes an empty destList, nothing
            ' is scanned or written and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then

                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one element per match. addList
                            ' therefore holds exactly addCount indexes in ascending order, and it
                            ' stays Nothing when nothing matches.
                            ReDim Preserve addList(addCount)
                            addList(addCount) = i
                            addCount += 1
                    End Select
                Next

                If addCount > 0 Then
                    ' Source entries are matched to slots by position, not by TrackID. The n-th
                    ' qualifying source entry overwrites the n-th collected slot. Once every
                    ' collected slot is filled, the loop stops.
                    For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The check sits inside the matching case, so entries with other
                                ' flags are skipped without ending the loop. Matching entries
                                ' beyond the last collected slot are dropped.
                                If moved >= addCount Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' change appears in destList without using ConvertItem's return
                                ' value.
                                ConvertItem(item, destList(addList(moved)))
                                moved += 1

                        End Select
                    Next
                End If
            End If

            Return moved

        End Function

#End Region

        ''' <summary>
        ''' UserAuth.TrackInfo情報の変換処理
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換後クラス</param>
        ''' <returns>変換後クラス</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo) _
            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any given destination untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When MoveCollection passes an existing entry, that same object is filled and
            ' returned. Fields this method does not set keep their old values.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' TrackSetting is always replaced by a new object. ConvertTrackSetting reads the
                ' source setting's members without a check, so a Nothing source.TrackSetting
                ' throws.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source TrackCounter, the destination's TrackCounter is left as it was,
                ' which matters when an existing entry is reused. Otherwise a new TrackCounter
                ' replaces it.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'Total
                        Dim i As Integer = 0
                        ' Each counter list is rebuilt rather than merged, and keeps source order.
                        ' Reading Count on a Nothing source list throws.
                        .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next i

                        'Copy
                        .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next i

                        'Print
                        .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        'ScanFax
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        'Size
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i

                    End With
                End If

                ' Source and destination use separate EEditFlag enums, so the flag goes through
                ' CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

#Region "ツール項目ごとの変換処理"
        ''' <summary>
        ''' TrackSetting情報抽出処理
        ''' </summary>
        ''' <param name="objV32TrackSetting">変換元のTrackSetting</param>
        ''' <param name="objV31TrackSetting">変換後のTrackSetting</param>
        ''' <returns>変換されたTrackSettingデータ</returns>
        ''' <remarks>
        ''' ObjectV32.TrackSetting → ObjectV31.TrackSetting　変換処理
        ''' </remarks>
        Public Shared Function ConvertTrackSetting(ByVal objV32TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                ByRef objV31TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) _
            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting

            ' The parameter is ByRef, so a caller passing a variable that holds Nothing gets it
            ' set to the new object. The same object is also returned.
            If objV31TrackSetting Is Nothing Then
                objV31TrackSetting = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            End If

            With objV31TrackSetting
                .TrackID = objV32TrackSetting.TrackID
                .TrackType = objV32TrackSetting.TrackType
                .TrackName = objV32TrackSetting.TrackName
                .TrackInfo = objV32TrackSetting.TrackInfo

                .EnableTrackPassword = objV32TrackSetting.EnableTrackPassword
                .TrackPassword = objV32TrackSetting.TrackPassword

                ' The nested With blocks write into the destination's existing TotalPrint,
                ' BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects without creating them.
                ' Each must be non-Nothing on both the destination and the source, or the
                ' assignment throws.
                With .TotalPrint
                    .Limit = objV32TrackSetting.TotalPrint.Limit
                    .IsLimitOn = objV32TrackSetting.TotalPrint.IsLimitOn
                End With

                'bw
                With .BwPrint
                    .IsLimitOn = objV32TrackSetting.BwPrint.IsLimitOn
                    .IsPrint = objV32TrackSetting.BwPrint.IsPrint
                    .Limit = objV32TrackSetting.BwPrint.Limit
                End With

                'color
                With .ColorPrint
                    .IsLimitOn = objV32TrackSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV32TrackSetting.ColorPrint.IsPrint
                    .Limit = objV32TrackSetting.ColorPrint.Limit
                End With

                'colorSend
                With .ColorSend
                    .IsSend = objV32TrackSetting.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = objV32TrackSetting.BoxNumberLimit.IsLimitOn
                    .Limit = objV32TrackSetting.BoxNumberLimit.Limit
                    .LimitOn = objV32TrackSetting.BoxNumberLimit.LimitOn
                    .LimitValue = objV32TrackSetting.BoxNumberLimit.LimitValue
                End With
            End With

            Return objV31TrackSetting
        End Function

        ''' <summary>
        ''' TypeCounter情報抽出処理
        ''' </summary>
        ''' <param name="objV32TrackTypeCounter">変換元のTypeCounter</param>
        ''' <param name="objV31TrackTypeCounter">変換後のTypeCounter</param>
        ''' <returns>変換されたTypeCounterデータ</returns>
        ''' <remarks>
        ''' ObjectV32.TypeCounter → ObjectV31.TypeCounter　変換処理
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal objV32TrackTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                ByRef objV31TrackTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            ' Copies CounterType and Count as they are and creates the destination only when given
            ' Nothing. A Nothing source throws.
            If objV31TrackTypeCounter Is Nothing Then
                objV31TrackTypeCounter = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            End If

            With objV31TrackTypeCounter
                .CounterType = objV32TrackTypeCounter.CounterType
                .Count = objV32TrackTypeCounter.Count
            End With

            Return objV31TrackTypeCounter
        End Function

        ''' <summary>
        ''' SizeCounter情報抽出処理
        ''' </summary>
        ''' <param name="objV32TrackSizeCounter">変換元のSizeCounter</param>
        ''' <param name="objV31TrackSizeCounter">変換後のSizeCounter</param>
        ''' <returns>変換されたSizeCounterデータ</returns>
        ''' <remarks>
        ''' ObjectV32.SizeCounter → ObjectV31.SizeCounter　変換処理
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal objV32TrackSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                ByRef objV31TrackSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter, for a size code and its count.
            If objV31TrackSizeCounter Is Nothing Then
                objV31TrackSizeCounter = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            End If

            With objV31TrackSizeCounter
                .SizeCode = objV32TrackSizeCounter.SizeCode
                .Count = objV32TrackSizeCounter.Count
            End With

            Return objV31TrackSizeCounter
        End Function
#End Region

    End Class

End Namespace
