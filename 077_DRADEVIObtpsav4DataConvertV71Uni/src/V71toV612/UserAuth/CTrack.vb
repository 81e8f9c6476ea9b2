' Converts V71 track entries, each made of a track setting plus usage counters, into their V612
' form. It can either build a new V612 collection or overwrite selected entries of an existing
' one. CreateCollection and MoveCollection both go through ConvertItem, which builds the track
' setting with ConvertTrackSetting, rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. IsMonochrome and the
' application option are passed down unchanged to ConvertTrackSetting, the only place that reads
' them, where they can narrow colour copy and print limits to BlackOnly.
Namespace V71toV612.UserAuth

    ''' <summary>
    ''' ユーザー認証:認証プリセットデータ クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region " コレクション間のデータの移動 "
        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>DataObjectのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                        ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                        ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                        ByVal IsMonochrome As Boolean _
                    ) As v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection


            Dim item As v4.DataObjectV71.Device.UserAuth.CTrackInfo
            Dim Result As New v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection()

            ' Each source entry gets a freshly created destination, so the result has one entry
            ' per source entry in the same order. A Nothing source entry is added as Nothing,
            ' because ConvertItem returns Nothing for it.
            For Each item In sourceList
                Result.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return Result

        End Function

        ''' <summary>
        ''' 選択した認証プリセットデータをコピーする
        ''' </summary>
        ''' <param name="sourceList">     コピー元のコレクション(v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection)</param>
        ''' <param name="destList">     コピー先のコレクション(v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection)</param>
        ''' <param name="intStartIndex">コピー開始位置</param>
        ''' <returns>処理したデータ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
                        ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                        ByRef destList As v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer, _
                        ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                        ByVal IsMonochrome As Boolean _
                    ) As Integer


            Dim item As v4.DataObjectV71.Device.UserAuth.CTrackInfo
            Dim indexDestList() As Integer = Nothing

            Dim idx As Integer = 0
            Dim i As Integer = 0
            Dim cnt As Integer

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' First pass: this collects, in order, the indexes of destination entries from
                    ' intStartIndex onward whose flag is Appended or Modified. Only these slots
                    ' will be overwritten, and i ends as their count.
                    For cnt = intStartIndex To .Count - 1
                        Select Case .Item(cnt).EditFlag
                            Case v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one per match and stays Nothing when
                                ' nothing matches, which the i > 0 test below guards.
                                ReDim Preserve indexDestList(i)
                                indexDestList(i) = cnt
                                i += 1
                        End Select
                    Next
                    If i > 0 Then

                        ' Second pass: each source entry flagged Registered, Appended or Modified
                        ' fills the next collected slot in order, and other entries are skipped
                        ' without using a slot. For example, destination flags Registered,
                        ' Appended, Modified, Deleted with intStartIndex 1 give slots 1 and 2.
                        ' Source flags Deleted, Registered, Appended, Modified then copy source 1
                        ' into destination 1 and source 2 into destination 2, and the loop stops
                        ' with idx 2 when source 3 finds no slot left.
                        For Each item In sourceList

                            Select Case item.EditFlag
                                Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                      v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'コピー先データのインデックス番号を取り出し、データをコピーする
                                    If idx >= i Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' updates it in place and its return value is not needed. This
                                    ' also replaces that slot's edit flag with the one mapped from
                                    ' the source.
                                    ConvertItem(item, .Item(indexDestList(idx)), oAppOption, IsMonochrome)
                                    idx += 1

                            End Select

                        Next

                    End If
                End If
            End With

            ' idx is the number of entries copied: at most the number of collected slots, and 0
            ' when nothing qualified.
            Return idx

        End Function
#End Region

#Region " 各オブジェクト内のデータコピー "

        ''' <summary>
        ''' 認証プリセットデータの設定
        ''' </summary>
        ''' <param name="source" type="v4.DataObjectV71.Device.UserAuth.CTrackInfo">
        '''     <para>コピー元の認証プリセットオブジェクト</para>
        ''' </param>
        ''' <param name="dest" type="v4.DataObjectV612.Device.UserAuth.CTrackInfo">
        '''     <para>コピー先の認証プリセットオブジェクト</para>
        ''' </param>
        ''' <returns>認証プリセットオブジェクト</returns>
        ''' <remarks>
        ''' 【コピー後の値】
        '''     値がある場合は、認証プリセットオブジェクトを返す
        '''     値がない場合は、Nothingを返す
        ''' </remarks>
        Public Shared Function ConvertItem( _
                                ByVal source As v4.DataObjectV71.Device.UserAuth.CTrackInfo, _
                                ByVal dest As v4.DataObjectV612.Device.UserAuth.CTrackInfo, _
                                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                ByVal IsMonochrome As Boolean _
                            ) As v4.DataObjectV612.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing and leaves dest untouched.
            If (source Is Nothing) Then
                Return Nothing
            Else
                ' dest is ByVal here, so a newly created object reaches the caller only through
                ' the return value.
                If (dest Is Nothing) Then
                    dest = New v4.DataObjectV612.Device.UserAuth.CTrackInfo
                End If

                With dest
                    ' Passing Nothing makes ConvertTrackSetting build a new object, so any
                    ' TrackSetting already on dest is replaced rather than updated.
                    ' source.TrackSetting must be present.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                    ' When the source has no counter, the destination's existing TrackCounter, if
                    ' any, is kept as it was.
                    If source.TrackCounter IsNot Nothing Then
                        .TrackCounter = New v4.DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            Dim idx As Integer = 0
                            ' Each counter list is rebuilt from an empty collection, so the
                            ' destination ends with exactly the source's entries in source order,
                            ' and an empty source list gives an empty list.
                            .TotalCounterList = New v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idx), Nothing))
                            Next

                            .CopyCounterList = New v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idx), Nothing))
                            Next

                            .PrintCounterList = New v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idx), Nothing))
                            Next

                            .ScanFaxCounterList = New v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idx), Nothing))
                            Next

                            ' Size counters use their own converter and collection type but are
                            ' rebuilt in the same way.
                            .TotalSizeCounterList = New v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection()
                            For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idx), Nothing))
                            Next
                        End With
                    End If
                    ' The flag goes through the name-by-name mapping in CCommon, so a V71 flag
                    ' with no matching Case comes back as the V612 default value.
                    .EditFlag = v4.DataConvertV71.UnityToUnity.V71toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With

            End If
            Return dest

        End Function

        ''' <summary>
        ''' トラック設定データの設定(Track inheritance)
        ''' </summary>
        ''' <param name="source" type="v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting">
        '''     <para>コピー元のトラック設定オブジェクト</para>
        ''' </param>
        ''' <param name="dest" type="v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting">
        '''     <para>コピー先のトラック設定オブジェクト</para>
        ''' </param>
        ''' <returns>トラック設定オブジェクト</returns>
        ''' <remarks>
        ''' 【コピー後の値】
        '''     トラック設定オブジェクトを返す
        ''' </remarks>
        Public Shared Function ConvertTrackSetting( _
                        ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                        ByRef dest As v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
                        ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                        ByVal IsMonochrome As Boolean) As v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a created object is also written back to the caller's variable.
            ' ConvertItem passes Nothing and uses the return value instead.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' source is read without a Nothing check, and the nested limit objects on dest are
            ' written in place, so all of them must exist.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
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
                    ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are each copied as
                    ' they are, with no adjustment between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' Because of AndAlso, oAppOption is read only when IsMonochrome is True, so it
                    ' may be Nothing otherwise. The narrowing applies only to a monochrome device
                    ' whose option is False: for example, EnableCopy2 All becomes BlackOnly, while
                    ' Off or BlackOnly pass through unchanged.
                    If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' When the device is not monochrome, or the option is True, the three
                        ' values are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send limits have no colour narrowing here and are copied in
                    ' every case.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' タイプカウンターの設定(Type counter)
        ''' </summary>
        ''' <param name="source" type="v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter">
        '''     <para>コピー元のカウンタオブジェクト</para>
        ''' </param>
        ''' <param name="dest" type="v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter">
        '''     <para>コピー先のカウンタオブジェクト</para>
        ''' </param>
        ''' <returns>タイプカウンターオブジェクト</returns>
        ''' <remarks>
        ''' 【コピー後の値】
        '''     タイプカウンターオブジェクトを返す
        ''' </remarks>
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            ' Creates the destination when none is given, and the ByRef parameter then also hands
            ' it back to the caller. Only the counter type and count are copied, and source is
            ' read without a Nothing check.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With


            Return dest

        End Function

        ''' <summary>
        ''' サイズカウンターの設定(TotalSize counter)
        ''' </summary>
        ''' <param name="source" type="v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter">
        '''     <para>コピー元のカウンタオブジェクト</para>
        ''' </param>
        ''' <param name="dest" type="v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter">
        '''     <para>コピー先のカウンタオブジェクト</para>
        ''' </param>
        ''' <returns>サイズカウンターオブジェクト</returns>
        ''' <remarks>
        ''' 【コピー後の値】
        '''     サイズカウンターオブジェクトを返す
        ''' </remarks>
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter: a destination is created when missing and
            ' written back through ByRef, then only the size code and count are copied.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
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
