' Converts user-authentication track data from the V521 data objects into the V53 ones.
' CreateCollection builds a new V53 collection with one converted entry per source entry.
' MoveCollection instead writes the live source entries into chosen existing slots of a V53
' collection, starting at a given index. Both go through ConvertItem, which copies the edit state
' and counters and calls ConvertTrackSetting for the settings; ConvertTypeCounter and
' ConvertSizeCounter copy single counter entries. IsMonochrome is passed down unchanged and only
' ConvertTrackSetting acts on it.
Namespace V521toV53.UserAuth
Public Class CTrack

#Region "Method"
#Region "CreateCollection"
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection _
                              , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        ' Always a new collection, so nothing from an earlier V53 collection is kept.
        Dim objReturn As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

        ' Every source entry is converted whatever its EditFlag, in source order, unlike
        ' MoveCollection, which only takes live entries.
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a fresh V53 object for
            ' each entry.
            objReturn.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next

        Return objReturn
    End Function
#End Region


    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection _
                                        , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        , ByVal IsMonochrome As Boolean) As Integer

        ' Number of destination slots found free for writing; it is also the upper bound of arrIdx
        ' plus one.
        Dim counter As Integer = 0

        ' Destination indexes that may be overwritten, in ascending order; grown by one element
        ' per slot found.
        Dim arrIdx() As Integer = Nothing

        ' Counts source entries written and becomes the return value, so 0 means nothing was
        ' copied.
        Dim readIndex As Integer = 0

        With destList

            ' Nothing is written and 0 is returned unless intStartIndex is at or below the last index.
            ' With five slots, a start of 5 or more leaves destList untouched.
            If intStartIndex <= (.Count - 1) Then

                ' 最大書き込み件数を超えて書き込みは実施できないため存在しているデータ分チェック
                For i As Integer = intStartIndex To .Count - 1
                    ' Slots matching the first two cases are kept as they are; only slots reaching
                    ' the third case are recorded as write targets.
                    Select Case .Item(i).EditFlag

                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' 変更なし

                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            '変更有り

                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' 設定なし項目, 削除
                            ReDim Preserve arrIdx(counter)
                            ' Because i rises, arrIdx stays ascending and slots are later filled
                            ' from the lowest index up.
                            arrIdx(counter) = i
                            counter += 1

                        Case Else
                            ' 該当データ未存在
                            Continue For

                    End Select

                Next

                ' With no free slot the source is not read at all and 0 is returned.
                If counter > 0 Then

                    ' Source entries are consumed in order and paired one-to-one with the recorded
                    ' slots.
                    For Each data As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo In sourceList

                        ' Only Registered, Modified and Appended source entries are copied; other
                        ' flags are skipped without using up a slot.
                        Select Case data.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered _
                                 , DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified _
                                 , DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended

                                ' Stops once every recorded slot is used, so arrIdx is never read
                                ' past its end. With free slots 3 and 4 and three live source
                                ' entries, the first two go to slots 3 and 4, the third is
                                ' dropped, and 2 is returned.
                                If readIndex >= counter Then Exit For
                                ' The existing slot object is filled in place, so the return value
                                ' is not needed; fields ConvertItem does not set, such as a
                                ' TrackCounter when the source has none, keep the slot's old
                                ' values.
                                ConvertItem(data, .Item(arrIdx(readIndex)), IsMonochrome)

                                readIndex += 1

                            Case Else
                                ' 削除, 設定なし項目
                                Continue For
                        End Select
                    Next

                End If

            End If

        End With

        ' Equals the number of slots overwritten, never more than counter.
        Return readIndex
    End Function

#Region "ConvertItem"
    ''' <summary>1件コピー処理</summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo _
                             , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo _
                             , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

        ' A missing source yields Nothing, and dest is left untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            ' Only reached when the caller supplies no target, as CreateCollection does; otherwise
            ' the caller's object is updated and returned.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' Settings are always rebuilt as a new object because Nothing is passed, so any
            ' settings object already on dest is replaced, not merged.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter block, dest.TrackCounter is not assigned and keeps
            ' whatever it held.
            If Not source.TrackCounter Is Nothing Then

                'カウント情報
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' Shared index for the five copy loops below; each loop restarts it from 0.
                    Dim idx As Integer = 0

                    '---------------------------------------------------------------------------------
                    ' 合計値
                    '---------------------------------------------------------------------------------
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is replaced by a new collection of element-wise copies in
                    ' the same order, so old entries on dest never mix with the source's.
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idx), Nothing))
                    Next

                    '---------------------------------------------------------------------------------
                    ' コピー
                    '---------------------------------------------------------------------------------
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idx), Nothing))
                    Next

                    '---------------------------------------------------------------------------------
                    ' プリンター
                    '---------------------------------------------------------------------------------
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idx), Nothing))
                    Next

                    '---------------------------------------------------------------------------------
                    ' ScanFax
                    '---------------------------------------------------------------------------------
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idx), Nothing))
                    Next


                    '---------------------------------------------------------------------------------
                    ' 合計用用紙サイズ
                    '---------------------------------------------------------------------------------
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idx), Nothing))
                    Next


                End With
            End If


            ' EditFlag belongs to a different enum type in each version, so it is mapped through
            ' the common helper rather than assigned directly.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V521toV53.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    ''' The source is read without a null check, so the caller must pass a settings object with all
    ''' nested parts present.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a newly created object also replaces the caller's variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest


            ' Identity, name, password and stop flag are copied unchanged.
            .TrackID = source.TrackID
            .TrackType = source.TrackType

            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' These With blocks write into dest's existing nested objects, so they rely on dest
            ' already holding them.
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

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                ' On colour devices the three restrictions are copied as they are.
                If IsMonochrome = False Then

                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device a "BlackOnly" restriction becomes "All", and any
                    ' other value passes through. For example, EnableCopy2 "BlackOnly" with
                    ' IsMonochrome True gives "All".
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
                ' Scan and fax restrictions are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            ' Custom patterns are always disabled; nothing from the source is read for them.
            With .CopyCustomPattern
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With
        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter"
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        ' Call sites here pass Nothing, so only the returned new object is used.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest

            ' Two fields are copied, type and count; no range or value check is made.
            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter _
                                                 , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        ' As with the type counters, callers here pass Nothing and use only the return value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest

            ' Size code and count are copied as they are, so size codes must mean the same thing
            ' in both versions.
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
