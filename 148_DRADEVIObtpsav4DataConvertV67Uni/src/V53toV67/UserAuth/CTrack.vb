' Converts user-authentication track (account) data from the V53 object model to the V67 one.
' CreateCollection builds a new V67 collection by converting every source item, while
' MoveCollection writes converted items into existing edited slots of a V67 collection. Both go
' through ConvertItem, which takes the setting from ConvertTrackSetting and rebuilds the counter
' lists item by item with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is
' passed down this chain and changes only the three colour-restriction strings in
' ConvertTrackSetting.
Namespace V53toV67.UserAuth
''' <summary>
''' クラス：トラックデータクラス（Version67用）
''' </summary>
''' <remarks></remarks>
Public Class CTrack
#Region "Public shared Method"
    ''' <summary>
    ''' Builds a fresh V67 collection in source order, with one converted item per source item; an
    ''' empty source gives an empty collection. Each item is newly created because Nothing is passed
    ''' as dest.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV67.Device.UserAuth.CTrackInfoCollection

        For Each TrackItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(TrackItem, Nothing, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Overwrites the existing Insert/Update entries of destList, from intStartIndex on, with
    ''' converted source items, and returns how many were written. Entries are paired by position:
    ''' the nth source item flagged Insert, Update or NON goes into the nth such dest slot. Once
    ''' every slot is filled, the remaining items are not moved.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim intArrayCurrentIndex As Integer
        ' Holds the dest indices of the Appended and Modified entries found from intStartIndex on.
        ' It stays Nothing when none are found, and the intArrayCurrentIndex check below keeps it
        ' from being read in that case.
        Dim intArrayRealIndex() As Integer = Nothing

        intArrayCurrentIndex = 0
        Dim cnt As Integer = 0

        With destList
            ' Nothing is written and 0 is returned unless intStartIndex is at most the last index;
            ' with 5 entries the start must be 4 or less.
            If intStartIndex < destList.Count Then
                ' 実インデックス取得
                For i = intStartIndex To .Count - 1
                    ' Only Appended and Modified entries become target slots. The empty Appended
                    ' case falls out of the Select to the code below, just as Modified does, while
                    ' every other flag skips to the next entry.
                    Select Case .Item(i).EditFlag
                        ' 追加・更新データの場合
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one per slot, so its length equals intArrayCurrentIndex
                    ' after the increment.
                    ReDim Preserve intArrayRealIndex(intArrayCurrentIndex)
                    ' 追加・更新データのインデックス取得
                    intArrayRealIndex(intArrayCurrentIndex) = i
                    intArrayCurrentIndex += 1
                Next

                ' Example: with intStartIndex 1 and dest flags Appended, Deleted, Modified,
                ' Appended at indices 1 to 4, the slots are 1, 3 and 4. With four eligible source
                ' items, the first three are written into those slots, the fourth hits the limit,
                ' and 3 is returned.
                If intArrayCurrentIndex > 0 Then
                    For Each TrackItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items with any other flag are passed over and use up no slot.
                        Select Case TrackItem.EditFlag
                            ' 追加・更新・設定無しデータの場合
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' This is checked before converting, so no item is converted once
                                ' every slot is used.
                                If cnt >= intArrayCurrentIndex Then Exit For
                                ' The return value is ignored because the existing dest object is
                                ' updated in place. Its TrackSetting is replaced by a new object,
                                ' and so is its TrackCounter when the source has one.
                                ConvertItem(TrackItem, .Item(intArrayRealIndex(cnt)), IsMonochrome)
                                cnt += 1

                        End Select
                    Next
                End If
            End If

        End With

        ' cnt is the number of dest entries overwritten, which is at most the number of slots
        ' found.
        Return cnt
    End Function

    ''' <summary>
    ''' Versionの異なるオブジェクトを変換します
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfo

        ' A missing source yields Nothing, which CreateCollection adds to its list unchanged.
        If source Is Nothing Then
            Return Nothing
        End If
        ' When MoveCollection supplies dest, that same object is filled and returned.
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed here, so a new setting object replaces whatever dest held.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest's TrackCounter is left as it was: Nothing for a
            ' new dest, unchanged for an existing one.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV67.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    Dim index As Integer
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    index = 0
                    ' Each counter list is recreated and filled in source order, so each V67 list
                    ' matches its V53 list in length and order.
                    .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))

                    Next

                End With
            End If

            ' The edit flag goes through CCommon.GetEditFlag rather than being copied directly,
            ' because V53 and V67 use separate enum types.
            .EditFlag = UnityToUnity.V53toV67.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the V53 setting field by field into dest, creating it when Nothing. Since dest is
    ''' ByRef, a caller passing a variable receives the new object. Source must not be Nothing,
    ''' because every field is read from it.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting 'V4.4
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            ''''''''''''''''''''''''''''''''''''''
            '
            '   Version 2より下位層から追加されたメンバ（V3）
            '
            ''''''''''''''''''''''''''''''''''''''
            'アカウントID
            .TrackID = source.TrackID
            'アカウントタイプ
            .TrackType = source.TrackType
            'アカウント名
            .TrackName = source.TrackName
            'アカウントに対するコメント
            .TrackInfo = source.TrackInfo
            '印刷制限項目

            'パスワードを設定する
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            '課金停止
            .AccountStop = source.AccountStop

            ' The nested With blocks write into sub-objects that dest already holds. They are not
            ' created here, so they must already be present on dest.
            With .TotalPrint
                '制限
                .Limit = source.TotalPrint.Limit
                '合いPrint制限有効       
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                'B/W制限優先
                .IsLimitOn = source.BwPrint.IsLimitOn
                'B/W Print設定
                .IsPrint = source.BwPrint.IsPrint
                'B/W Print制限
                .Limit = source.BwPrint.Limit
            End With

            With .ColorPrint
                'Color制限優先
                .IsLimitOn = source.ColorPrint.IsLimitOn
                'Color Print設定
                .IsPrint = source.ColorPrint.IsPrint
                'Color Print制限
                .Limit = source.ColorPrint.Limit
            End With


            'ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'アカウントに対するBox生成数制限
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied one for
                ' one.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '機能制限
            With .FunctionLimit
                '機能制限V2より上位バージョン追加（V3）
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                '機能制限Scanより上位バージョン追加（V3）
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                '機能制限V4.1より上位バージョン追加（V4.4:手入力宛先）
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                '機能制限V4.1より上位バージョン追加（V4.4:Webブラウザ）
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                '機能制限V5.2より上位バージョン追加:認証デバイス使用権限
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                '機能制限V5.3より上位バージョン追加:モバイル印刷（AirPrint）
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                '機能制限V5.5より上位バージョン追加:USBメモリー
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'Version6より上位層から追加されたメンバ
                If Not IsMonochrome Then
                    ' For colour devices, the three restriction strings are copied unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device, a "BlackOnly" restriction becomes "All"; for
                    ' example, EnableCopy2 "BlackOnly" becomes "All". Any other value passes
                    ' through as is. The same rule holds for EnablePrint2 and EnablePrintSend2.
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' The scan and fax-send restrictions are copied unchanged whatever IsMonochrome
                ' is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2


            End With


        End With
        Return dest
    End Function


    ''' <summary>
    ''' Copies the counter type and count into dest, creating it when Nothing. ConvertItem passes
    ''' Nothing, so each of its calls yields a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies the size code and count into dest, creating it when Nothing, in the same way as
    ''' ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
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
