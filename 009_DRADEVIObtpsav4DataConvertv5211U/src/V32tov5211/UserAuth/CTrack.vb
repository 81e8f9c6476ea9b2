' Converts tracking records, with their settings and usage counters, from the version 3.2 objects
' to the 5.2.11 objects. CreateCollection builds a new collection by converting each source entry.
' MoveCollection writes source entries over existing destination slots, which it picks by their
' edit flag. Both go through ConvertItem, which builds the settings with ConvertTrackSetting and
' rebuilds every counter list with ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting
' also turns the older colour and black-and-white print and send flags into the newer
' EnablePrint2, EnableCopy2, EnableScan2 and EnableFaxSend2 strings.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace V32tov5211.UserAuth
    ''' <summary>
    ''' ﾃﾞｰﾀｵﾌﾞｼﾞｪｸﾄｸﾗｽ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack


        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            ' Each entry becomes a new object because Nothing is passed as dest, and source order
            ' is kept. A Nothing source entry adds Nothing to the list, since ConvertItem returns
            ' Nothing for it.
            Dim destList As New v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            For Each tmpData As v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList

                destList.Add(ConvertItem(tmpData, Nothing))

            Next

            Return destList

        End Function


        ''' <summary>
        ''' Collectionの変換を行います
        ''' </summary>
        ''' <param name="sourceList">sourceコレクション</param>
        ''' <param name="destList">destコレクション</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns>移動した数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' index_s gathers the destination positions that may be overwritten. It starts as
            ' Nothing and grows by one element with each match.
            Dim index_s() As Integer = Nothing
            Dim index_cnt As Integer = 0
            Dim count As Integer = 0
            With destList
                ' Nothing moves unless intStartIndex is at most the last index. With 5 entries, a
                ' start of 3 scans indices 3 and 4, a start of 4 scans index 4, and 5 returns 0.
                If ((intStartIndex) <= ((.Count) - (1))) Then

                    ' Only slots flagged Registered or Modified qualify. Example: five entries,
                    ' start 1, and flags Registered, Deleted, Modified and NotRegistered at
                    ' indices 1 to 4 give index_s = {1, 3}.
                    For i = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' ReDim Preserve extends the array to index_cnt + 1 elements and
                                ' keeps the positions already gathered.
                                ReDim Preserve index_s(index_cnt)

                                index_s(index_cnt) = i
                                index_cnt += 1

                        End Select
                    Next

                    ' index_cntにデータが存在した場合
                    If (0 < (index_cnt)) Then

                        ' Source entries flagged AllKeep, Update or Add fill the collected slots
                        ' in order, the first match going into the first slot. Once the slots
                        ' are used up, the remaining matching source entries are skipped.
                        For Each destData As v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                            ' Source entries flagged Registered, Modified or Appended are taken.
                            ' Continuing the example, three such entries fill slots 1 and 3, the
                            ' third is ignored, and the method returns 2.
                            Select Case destData.EditFlag
                                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If count >= index_cnt Then Exit For
                                    ' The slot's current entry is passed as dest, so ConvertItem
                                    ' writes the converted fields into it instead of adding a new
                                    ' element. The destination's length never changes.
                                    ConvertItem(destData, destList(index_s(count)))
                                    count += 1
                            End Select
                        Next
                    End If

                End If
            End With

            ' The result counts the overwritten slots. It is at most the number of qualifying
            ' slots, and zero when none qualify or the start index is past the end.
            Return count
        End Function


        ''' <summary>
        ''' インスタンスを作成して返します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV5211.Device.UserAuth.CTrackInfo) As v4.DataObjectV5211.Device.UserAuth.CTrackInfo

            ' A Nothing source gives Nothing even when dest was supplied, and dest is left
            ' untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.CTrackInfo

            Dim topIndex As Integer

            With dest
                ' TrackSetting is always replaced by a newly built object; any settings object
                ' dest already held is not reused.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counters, dest keeps whatever TrackCounter it had.
                ' Otherwise each of the five lists is rebuilt from empty, so earlier destination
                ' counts are dropped, not merged. In that case all five source lists must be
                ' non-null.
                If source.TrackCounter IsNot Nothing Then

                    .TrackCounter = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        topIndex = 0
                        ''TotalCounterList
                        .TotalCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For topIndex = 0 To (source.TrackCounter.TotalCounterList.Count) - 1

                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(topIndex), Nothing))

                        Next

                        ''CopyCounterList
                        .CopyCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For topIndex = 0 To (source.TrackCounter.CopyCounterList.Count) - 1

                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(topIndex), Nothing))

                        Next


                        ''PrintCounterList
                        .PrintCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For topIndex = 0 To (source.TrackCounter.PrintCounterList.Count) - 1

                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(topIndex), Nothing))

                        Next

                        ''ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For topIndex = 0 To (source.TrackCounter.ScanFaxCounterList.Count) - 1

                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(topIndex), Nothing))

                        Next

                        ''TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For topIndex = 0 To (source.TrackCounter.TotalSizeCounterList.Count) - 1

                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(topIndex), Nothing))

                        Next
                    End With

                End If

                ' The edit flag is set after the counters and mapped through GetEditFlag to its v4
                ' namesake.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' TrackSettingインスタンスを作成して返します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            ' source and its ColorSend, BoxNumberLimit, ColorPrint and BwPrint sections must be
            ' non-null. dest is filled in place or created, and because it is ByRef it is also
            ' returned through the argument.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting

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

                'BoxNumberLimit    V3.20新規追加
                With .BoxNumberLimit
                    ' The Boolean and string forms of the limit switch and the limit value are
                    ' copied side by side; none is derived from another.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ''FunctionLimit
                With .FunctionLimit

                    'ColorOnly追加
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

                    'ColorOnly追加
                    If source.ColorSend.IsSend Then

                        .EnableFaxSend2 = "All"

                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"

                        .EnableScan2 = "BlackOnly"
                    End If


                End With


                ''CopyCustomPattern
                With .CopyCustomPattern
                    ' Custom patterns are always switched off, since nothing in the older settings
                    ' is read for them.
                    .IsEnable = False
                End With

                ''ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function


        ''' <summary>
        ''' TypeCounterインスタンスを作成して返します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            ' Creates the counter only when dest is Nothing, then copies the type and count
            ' unchanged. ConvertItem always passes Nothing, so each of its calls yields a new
            ' object.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' SizeCounterインスタンスを作成して返します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but for size-coded counters: SizeCode and Count are
            ' copied as they are.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
