' Converts user-auth track records from the V72 data model into the V52 model. CreateCollection
' builds a new V52 collection from every source record. MoveCollection instead writes converted
' records into existing destination records that are flagged Appended or Modified, pairing them by
' position. Both routes go through ConvertItem, which rebuilds the track setting through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' app option and the monochrome flag matter only in ConvertTrackSetting, where they decide whether
' colour permissions are lowered to black-only.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV52.Common
Imports DradeVio.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports V72Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports V52Common = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V72toV52.UserAuth
    ''' <summary>
    ''' Has only Shared functions and no fields, so no state carries over from one call to the next.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 全件データに対して変換処理を行い、collectionにして返す
        ''' </summary>
        ''' <param name="sourceList">変換されるcollection</param>
        ''' <returns></returns>
        ''' <remarks>CreateCollection_Special</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V72.CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V52.CTrackInfoCollection
            ' The result keeps the source order, with one output entry per source entry.
            Dim oTrackInfoList As New V52.CTrackInfoCollection

            For Each source As V72.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V52 record for each
                ' source entry, regardless of its edit flag.
                oTrackInfoList.Add(CTrack.ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next

            Return oTrackInfoList
        End Function

        ''' <summary>
        ''' データをdestにコピー（またはマージ）する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>MoveCollection_Special</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V72.CTrackInfoCollection, _
                                              ByRef destList As V52.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            'srcReplaceList:コピー先(変換前)の配列番号格納(新規データは格納しない)
            Dim iSrcReplaceList() As Integer = Nothing
            ' Counts the recorded destination slots and is also the next free index in
            ' iSrcReplaceList.
            Dim intReplaceNdx As Integer = 0
            ' Index of the next unused slot in iSrcReplaceList; after the loop it is the number of
            ' slots filled.
            Dim intCurrentSrcOffset As Integer = 0

            ' Only destination entries from intStartIndex onward are scanned. If intStartIndex is
            ' past the last index, nothing is converted and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only the destination's flag decides whether a slot can take data; entries
                    ' with any other flag are left untouched.
                    Select Case CType(destList.Item(i), V52.CTrackInfo).EditFlag
                        Case V52Common.CEnumDefine.EEditFlag.Appended, V52Common.CEnumDefine.EEditFlag.Modified
                            'デスティネーション(変換先)で、追加・置き換えに設定されているデータのListインデックスを記録する。
                            ReDim Preserve iSrcReplaceList(intReplaceNdx)
                            ' Example: if destList has 5 entries, intStartIndex is 1, and entries
                            ' 1 and 3 are Appended or Modified, the list becomes {1, 3} and
                            ' intReplaceNdx ends at 2.
                            iSrcReplaceList(intReplaceNdx) = i
                            intReplaceNdx += 1
                        Case Else
                            '何もしない。
                    End Select
                Next

                'デスティネーション(変換先)に追加もしくは置換えされる項目がない場合は終了。
                If intReplaceNdx <= 0 Then
                    ' Leaving here returns the Integer default of 0, because no slot was recorded.
                    Exit Function
                End If


                For Each source As V72.CTrackInfo In sourceList

                    'コピー元が削除のものに関しては、処理しない。
                    '最新の処理済み配列番号から調べる。
                    Select Case source.EditFlag

                        ' Registered source entries are converted along with Appended and Modified
                        ' ones. Any other flag is skipped and uses up no destination slot.
                        Case V72Common.CEnumDefine.EEditFlag.Appended, _
                             V72Common.CEnumDefine.EEditFlag.Modified, _
                             V72Common.CEnumDefine.EEditFlag.Registered

                            ' Stops once every recorded slot is filled, so any remaining source
                            ' entries are not converted.
                            If intCurrentSrcOffset >= intReplaceNdx Then Exit For
                            ' The destination record is changed in place and the returned
                            ' reference is ignored. Continuing the example: the first two eligible
                            ' source entries go into destList items 1 and 3, and the function
                            ' returns 2.
                            ConvertItem(source, destList.Item(iSrcReplaceList(intCurrentSrcOffset)), oAppOption, IsMonochrome)
                            intCurrentSrcOffset += 1
                        Case Else

                    End Select
                Next
            End If

            ' Number of destination slots filled, which equals the number of source entries not
            ' marked Delete, up to the number of recorded slots.
            Return intCurrentSrcOffset
        End Function


        ''' <summary>
        ''' 項目を変換する
        ''' </summary>
        ''' <param name="source">変換される項目</param>
        ''' <param name="dest">変換する項目（Nothingの場合は新しいオブジェクトを生成する）</param>
        ''' <returns></returns>
        ''' <remarks>Convert_Special</remarks>
        Public Shared Function ConvertItem(ByVal source As V72.CTrackInfo, _
                                           ByVal dest As V52.CTrackInfo, _
                                           ByVal oAppOption As AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As V52.CTrackInfo

            '返り値を設定
            ConvertItem = Nothing

            ' A missing source yields Nothing and leaves a caller-supplied dest unchanged.
            If source Is Nothing Then
                Exit Function
            End If

            If dest Is Nothing Then
                ' With a caller-supplied dest, the existing object is overwritten field by field
                ' instead of being replaced.
                dest = New V52.CTrackInfo
            End If

            With dest
                ' The track setting is always a newly created V52 object; dest's previous
                ' TrackSetting is not reused.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V52.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim iCount As Integer = 0
                        'Total
                        .TotalCounterList = New V52.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.TotalCounterList.Item(iCount), Nothing))
                        Next
                        'Copy
                        .CopyCounterList = New V52.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.CopyCounterList.Item(iCount), Nothing))
                        Next
                        'Printer
                        .PrintCounterList = New V52.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.PrintCounterList.Item(iCount), Nothing))
                        Next
                        'Scan/Fax
                        .ScanFaxCounterList = New V52.Parameter.CTypeCounterCollection
                        For iCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.ScanFaxCounterList.Item(iCount), Nothing))
                        Next
                        'SizePage
                        .TotalSizeCounterList = New V52.Parameter.CSizeCounterCollection
                        ' Per-size page counts are copied through ConvertSizeCounter, while the
                        ' other four lists use ConvertTypeCounter.
                        For iCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter( _
                                source.TrackCounter.TotalSizeCounterList.Item(iCount), Nothing))
                        Next
                    End With   '.trackcounter
                End If
                ' The V72 edit flag is mapped to the V52 enum through the CCommon helper, so
                ' MoveCollection's later flag checks see V52 values.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' Copies whether a counter clear should run along with the converted record.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ConvertItem = dest

        End Function


        ''' <summary>
        ''' 部署名称[32.A.B.0]を変換する
        ''' </summary>
        ''' <param name="source">変換元項目</param>
        ''' <param name="dest">変換先項目（Nothingの場合は新しいオブジェクトを生成する）</param>
        ''' <returns></returns>
        ''' <remarks>ConvertTrackSetting_Special</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V72.Parameter.CTrackSetting, _
                                                   ByRef dest As V52.Parameter.CTrackSetting, _
                                                   ByVal oAppOption As AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) As V52.Parameter.CTrackSetting

            ' Because dest is ByRef, a caller passing a Nothing variable also gets the new object
            ' back in that variable. ConvertItem passes a literal Nothing, so only the return
            ' value is used there.
            If dest Is Nothing Then
                dest = New V52.Parameter.CTrackSetting
            End If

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
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as
                    ' separate fields.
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
                    ' The rewrite happens only when the device is monochrome and
                    ' BulkFunctionConvertTrueIsColor is False. If either condition fails, the
                    ' three values pass through unchanged.
                    If (IsMonochrome = True AndAlso ((oAppOption.BulkFunctionConvertTrueIsColor = False))) Then
                        'BulkFuncVer72設定コマンドを使用する可能性がある場合でモノクロ機の場合はColor項目をBlack Duplex項目へ変換する
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Example: a V72 copy permission of "All" becomes "BlackOnly" on such
                            ' a device, while "BlackOnly" or any other value is copied as it is.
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
                        'それ以外の場合はそのまま代入
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send permissions are copied unchanged whatever the monochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and its count into dest, creating dest when it is Nothing; the
        ''' ByRef rule is the same as in ConvertTrackSetting.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V72.Parameter.CTypeCounter, _
                                                  ByRef dest As V52.Parameter.CTypeCounter) As V52.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New V52.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the paper size code and its page count into dest, creating dest when it is
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V72.Parameter.CSizeCounter, _
                                                  ByRef dest As V52.Parameter.CSizeCounter) As V52.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V52.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
