' Converts user-authentication track data from the V74 data objects to the V70 ones. It either
' builds a fresh collection or overwrites chosen entries of an existing one. CreateCollection and
' MoveCollection hand each track to ConvertItem, which rebuilds the track setting through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' oAppOption and IsMonochrome arguments travel down unchanged to ConvertTrackSetting, the only
' place they are read, where they decide whether full-colour copy and print permissions are
' narrowed to black-only. Every method is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV70.Common

Namespace V74toV70.UserAuth

    ''' <summary>
    ''' CTrack間の変換を行うクラス.
    ''' </summary>
    Public Class CTrack

#Region " Method "

        ''' <summary>
        ''' CTrackInfoCollectionの変換を行います.
        ''' </summary>
        ''' <param name="sourceList">変換元CTrackInfoCollection</param>
        ''' <param name="oAppOption">誘導システムオプション、資格フラグを保持するクラス</param>
        ''' <param name="IsMonochrome">誘導モノクロ可否</param>
        ''' <returns>変換後CTrackInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection _
                                                , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                , ByVal IsMonochrome As Boolean) As CTrackInfoCollection

            'nullだったら作る
            Dim destList As CTrackInfoCollection = New CTrackInfoCollection

            ' Each source element gives one Add call in source order, so an empty sourceList
            ' returns an empty collection rather than Nothing. A Nothing element is passed to Add
            ' as Nothing because ConvertItem returns Nothing for it.
            For Each source As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next source

            Return destList
        End Function

        ''' <summary>
        ''' CTrackInfoCollectionの変換を行います.
        ''' </summary>
        ''' <param name="sourceList">変換元CTrackInfoCollection</param>
        ''' <param name="destList">変換後CTrackInfoCollection</param>
        ''' <param name="intStartIndex">変換後CTrackInfoCollectionへの挿入インデックス</param>
        ''' <param name="oAppOption">誘導システムオプション、資格フラグを保持するクラス</param>
        ''' <param name="IsMonochrome">誘導モノクロ可否</param>
        ''' <returns>変換した個数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                      ByRef destList As DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
                                      ByVal intStartIndex As Integer, _
                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                      , ByVal IsMonochrome As Boolean) As Integer

            '変換する配列（重複分は除く）
            Dim targetIndex As Integer() = Nothing
            '変換する配列の個数
            Dim targetCount As Integer = 0
            '変換元のカウント
            Dim sourceCount As Integer = 0
            'forの変数
            Dim i As Integer

            '円滑にコーディングする為のダミー
            With destList

                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    'EditFlag = AddもしくはUpdateのTrackIDを探す
                    For i = intStartIndex To .Count - 1
                        'EditFlagの分岐
                        Select Case .Item(i).EditFlag
                            ' Only Appended and Modified entries at or after intStartIndex become
                            ' slots to overwrite. For example, with five entries flagged
                            ' Registered, Appended, Registered, Modified, Appended and
                            ' intStartIndex 1, targetIndex becomes {1, 3, 4} and targetCount 3.
                            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified

                                'EditFlag = AddもしくはUpdateだった場合、インデックスを配列に格納
                                ReDim Preserve targetIndex(targetCount)
                                ' ReDim Preserve grows the array by one slot per match, so its
                                ' length equals targetCount after the increment below. It stays
                                ' Nothing when nothing matches, which the targetCount check
                                ' further down guards against.
                                targetIndex(targetCount) = i

                                targetCount += 1
                            Case Else
                        End Select
                    Next

                    '変換する対象があった場合
                    If targetCount > 0 Then
                        '変換元のEditFlagを見て変換する
                        For Each source As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList

                            ' Source tracks flagged Registered or Appended are paired in order
                            ' with the recorded slots, so the n-th qualifying source overwrites
                            ' destList at targetIndex(n). Sources with other flags are skipped and
                            ' use no slot.
                            Select Case source.EditFlag
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered _
                                        , DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered _
                                        , DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended

                                    '一個変換
                                    If sourceCount >= targetCount Then Exit For
                                    ' Because dest is non-Nothing, ConvertItem writes into the
                                    ' existing entry and its return value is not needed. In the
                                    ' example, four qualifying sources fill slots 1, 3 and 4, and
                                    ' the fourth one reaches Exit For.
                                    ConvertItem(source, .Item(targetIndex(sourceCount)), oAppOption, IsMonochrome)

                                    sourceCount += 1
                                Case Else
                            End Select
                        Next source
                    End If

                End If

            End With

            ' The result is the number of slots written, at most targetCount. It is 0 when
            ' intStartIndex is past the end or no slot matched, and smaller than targetCount when
            ' fewer sources qualify, in which case the remaining slots are left as they were.
            Return sourceCount

        End Function

        ''' <summary>
        ''' CTrackInfoの変換を行います.
        ''' </summary>
        ''' <param name="source">変換元CTrackInfo</param>
        ''' <param name="dest">変換後CTrackInfo</param>
        ''' <param name="oAppOption">誘導システムオプション、資格フラグを保持するクラス</param>
        ''' <param name="IsMonochrome">誘導モノクロ可否</param>
        ''' <returns>変換後CTrackInfo</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV70.Device.UserAuth.CTrackInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean _
                                          ) As DataObjectV70.Device.UserAuth.CTrackInfo

            ' A Nothing source gives Nothing even when dest is supplied, and that dest is then
            ' left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            'nullだったら作る
            If dest Is Nothing Then
                ' Callers passing Nothing get a fresh V70 track, while MoveCollection passes an
                ' existing entry so that it is updated in place.
                dest = New DataObjectV70.Device.UserAuth.CTrackInfo
            End If


            ' TrackSetting is converted with Nothing as dest, so a new setting object always
            ' replaces any existing one. source.TrackSetting must not be Nothing, since
            ' ConvertTrackSetting reads its members without a check.
            With dest
                'TrackSetting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                'CounterInfo
                If source.TrackCounter IsNot Nothing Then
                    ' When the source has no counter, dest keeps whatever TrackCounter it already
                    ' had, which is Nothing for a freshly created dest. Otherwise a new counter
                    ' replaces the old one, so earlier counter lists are never merged with the new
                    ' ones.
                    .TrackCounter = New CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        'TypeCounterTotal
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each list is rebuilt element by element in source order with new V70
                        ' counter objects. Every source list must be non-Nothing because its Count
                        ' is read directly.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        'TypeCounterCopy
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        'TypeCounterPrint
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        'TypeCounter Scan Fax
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'SizeCounterTotal
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count for each element.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                        'SizeCounterCopy SizeCounterPrintはClearologue4.5までは受け取れる。

                    End With

                End If

                ' The two versions use separate EEditFlag enum types, so the flag is mapped
                ' through CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '2019.9.24 履歴/ユーザー情報統計クリア追加
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            ' When a dest was supplied, the same object is returned after being filled in.
            Return dest
        End Function

        ''' <summary>
        ''' TrackSetting変換を行います.
        ''' </summary>
        ''' <param name="source">変換元TrackSetting</param>
        ''' <param name="dest">変換後TrackSetting</param>
        ''' <param name="oAppOption">オプション情報</param>
        ''' <param name="IsMonochrome">誘導モノクロ可否</param>
        ''' <returns>変換後TrackSetting</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean _
                                                   ) As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting

            'nullだったら作る
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a variable that holds Nothing receives the
                ' new object in that variable as well as through the return value.
                dest = New DataObjectV70.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                ' Scalar fields, the track password included, are copied as they are with no
                ' conversion between versions.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                'TotalPrint
                With .TotalPrint
                    ' The nested With blocks write into the sub-objects dest already holds instead
                    ' of creating them. TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit
                    ' and FunctionLimit on both dest and source must therefore be non-Nothing.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the V70 object receives both forms exactly as given.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'FunctionLimit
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

                    ' AndAlso means oAppOption is only dereferenced when IsMonochrome is True. On
                    ' a monochrome device with the option flag False, an "All" permission is
                    ' narrowed to "BlackOnly": EnableCopy2 "All" becomes "BlackOnly", while
                    ' "BlackOnly" or any other value passes through unchanged.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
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
                        ' Without the monochrome narrowing, the three permissions are copied
                        ' verbatim, "All" included.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send permissions are copied the same way in either branch and
                    ' are never narrowed.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' TypeCounter変換を行います.
        ''' </summary>
        ''' <param name="source">変換元TypeCounter</param>
        ''' <param name="dest">変換後TypeCounter</param>
        ''' <returns>変換後TypeCounter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter

            'nullだったら作る
            If dest Is Nothing Then
                ' A supplied dest is overwritten in place and returned; otherwise a new V70
                ' counter is created and also handed back through the ByRef parameter.
                dest = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only CounterType and Count are carried over, and Count is assigned without any
                ' range change.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' SizeCounter変換を行います.
        ''' </summary>
        ''' <param name="source">変換元SizeCounter</param>
        ''' <param name="dest">変換後SizeCounter</param>
        ''' <returns>変換後SizeCounter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter

            'nullだったら作る
            If dest Is Nothing Then
                ' This follows the same pattern as ConvertTypeCounter: a supplied dest is reused,
                ' and otherwise a new V70 size counter is created and returned through both the
                ' ByRef parameter and the result.
                dest = New DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Entries are identified by SizeCode instead of CounterType, and only SizeCode and
                ' Count are copied.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region '### Method ###############################################################################################

    End Class
End Namespace
