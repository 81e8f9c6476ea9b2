' Converts user-authentication tracking records from the V70 data objects into V74 data objects,
' either by building a new V74 list or by writing into entries already held in a V74 list.
' CreateCollection and MoveCollection both send each record through ConvertItem. ConvertItem
' copies the setting through ConvertTrackSetting and each counter list through ConvertTypeCounter
' or ConvertSizeCounter. The IsMonochrome flag is passed down every path, and it only changes the
' copy, print and print-send restriction values. MoveCollection expects the destination list to
' already hold entries whose edit flags mark them as slots, and it overwrites those entries in
' place.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V70toV74.Common.CCommon

Namespace V70toV74.UserAuth

    ''' <summary>
    ''' All members are Shared and keep no state, so the conversions can be called in any order.
    ''' </summary>
    Public Class CTrack

#Region "CreateCollection"

        ''' <summary>
        ''' 追跡情報リストの新規作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection

            Dim value As DataObjectV70.Device.UserAuth.CTrackInfo
            ' The result is always a new collection, and the source list is never changed.
            Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection

            For Each value In sourceList
                ' ConvertItem gets Nothing as its target, so every element is a new V74 object. A
                ' Nothing source element makes ConvertItem return Nothing, and that Nothing is
                ' passed to Add as it is.
                destList.Add(ConvertItem(value, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

#End Region

#Region "MoveCollection"

        ''' <summary>
        ''' 追跡情報リストの反映
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal IsMonochrome As Boolean) As Integer

            Dim value As DataObjectV70.Device.UserAuth.CTrackInfo
            ' This array stays Nothing until a slot is found. It is read only when intAddIndex is
            ' above zero.
            Dim arrAddIndex() As Integer = Nothing
            Dim intAddIndex As Integer = 0
            Dim intSourceIndex As Integer = 0
            Dim i As Integer

            ' destList is passed ByRef but never reassigned. Only the items it already holds are
            ' changed.
            With destList
                '押し出されるレコードがある場合
                If intStartIndex <= .Count - 1 Then
                    '押し出された数を求める
                    For i = intStartIndex To .Count - 1
                        ' Only targets from intStartIndex onward with an Appended or Registered
                        ' flag count as slots. Example: Count 5, intStartIndex 2, and items 2 to 4
                        ' flagged Appended, another flag, and Registered. That gives arrAddIndex =
                        ' {2, 4} and intAddIndex = 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' The array grows by one element for each slot found, so its
                                ' length always equals intAddIndex after the increment.
                                ReDim Preserve arrAddIndex(intAddIndex)
                                arrAddIndex(intAddIndex) = i

                                '追加数アップ
                                intAddIndex += 1
                        End Select
                    Next

                    '追加がある場合
                    If intAddIndex > 0 Then
                        For Each value In sourceList
                            ' The source order decides the target. With slots {2, 4} and three
                            ' qualifying source items, the first goes to 2 and the second to 4,
                            ' the third triggers the Exit For, and the function returns 2.
                            Select Case value.EditFlag
                                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Slots are filled in ascending index order, one per
                                    ' qualifying source record. Qualifying items beyond the last
                                    ' slot are not converted.
                                    If intSourceIndex >= intAddIndex Then Exit For
                                    ' Passing the existing target item makes ConvertItem overwrite
                                    ' that object in place, so the list keeps the same item at
                                    ' that index. The return value is not needed.
                                    ConvertItem(value, .Item(arrAddIndex(intSourceIndex)), IsMonochrome)
                                    '追加インデックスアップ
                                    intSourceIndex = intSourceIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of source records written into target slots. It is 0 when no
            ' Add/Copy slot was found or intStartIndex is not below Count.
            Return intSourceIndex
        End Function

#End Region
#Region "ConvertItem"

        ''' <summary>
        ''' 追跡情報の反映
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo

            ' A missing source gives Nothing back, and a supplied dest is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When a dest is supplied, it is modified and returned, so the caller's object
            ' reflects the conversion.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed instead of the current .TrackSetting, so the setting is always
                ' replaced by a new object, even when dest already had one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                If source.TrackCounter IsNot Nothing Then

                    ' The counter block is rebuilt only when the source has one. Otherwise any
                    ' TrackCounter that dest already holds stays as it was.
                    .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Each of the five lists is a new collection filled in source order, so
                        ' earlier counters on dest are dropped, not merged. An empty source list
                        ' gives an empty target list.
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection

                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The V70 flag is mapped through GetEditFlag, not copied directly, because the two
                ' versions use separate EEditFlag enums.
                .EditFlag = GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over unchanged, so a pending clear survives
                ' the conversion.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

#End Region
#Region "ConvertSetting"

        ''' <summary>
        ''' 追跡設定情報の反映
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a new object created here is also seen by the caller's variable,
            ' as well as being returned.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The nested groups are written into sub-objects that dest already holds. These
                ' sub-objects must exist on the V74 object, because none are created here.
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
                ' Only the IsSend value of the color-send group is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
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
                    ' For a color device, the three restriction values are copied unchanged.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device, a "BlackOnly" value is widened to "All", and any
                        ' other value is copied as it is. Example: EnableCopy2 = "BlackOnly" with
                        ' IsMonochrome True becomes "All". The same rule applies separately to
                        ' print and print-send.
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
                    ' Scan and fax-send restrictions are copied unchanged whatever the
                    ' IsMonochrome value.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

#End Region
#Region "ConvertCounter"

        ''' <summary>
        ''' タイプカウンターの反映
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            ' This follows the same reuse-or-create pattern as ConvertTrackSetting. ByRef lets a
            ' caller that passes a variable receive the new object.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' The type and count are copied exactly, so the counter totals are preserved
                ' one-to-one in the converted list.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' サイズカウンターの反映
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            ' If dest is Nothing, a new counter is created. Otherwise the caller's counter is
            ' overwritten with the source size code and count.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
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
