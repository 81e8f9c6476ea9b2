' Converts user-authentication track data from the V40 data objects into their V66 counterparts.
' CreateCollection builds a fresh V66 collection by converting every source entry. MoveCollection
' writes source entries over selected existing entries of a V66 collection. Both go through
' ConvertItem, which rebuilds the track setting with ConvertTrackSetting and the counter lists
' with ConvertTypeCounter and ConvertSizeCounter. Each converter takes an optional destination and
' creates one when it is Nothing, so the same code serves both creating and overwriting.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Namespace V40toV66.UserAuth
    ''' <summary>
    ''' All members are Shared and the class holds no fields, so calls share no state and need no
    ''' particular order.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        '''  CTrackInfoCollectionの新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元情報</param>
        ''' <remarks>DataConvertV40toV51より流用</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim oResult As New CTrackInfoCollection

            For Each iSrc As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                ' Each entry is converted into a new V66 object because dest is passed as Nothing,
                ' so the result keeps the source's order and count while the source collection is
                ' only read.
                oResult.Add(ConvertItem(iSrc, Nothing))
            Next

            Return oResult
        End Function

        ''' <summary>
        '''  CTrackInfoCollectionの一部の要素を移動する
        ''' </summary>
        ''' <param name="sourceList">コピー元情報</param>
        ''' <param name="destList">入れ先情報</param>
        ''' <param name="intStartIndex">コピー先の開始位置</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Overwrites chosen items of destList in place and returns how many were overwritten;
            ' no items are added to or removed from destList.
            Dim i As Integer
            Dim intOffset As Integer
            Dim intIndex As Integer()
            Dim intCount As Integer

            intCount = 0
            intOffset = 0

            With destList
                ' An empty destList, or a start index past its last item, moves nothing and
                ' returns 0.
                If intStartIndex > .Count - 1 Then
                    Return intOffset
                End If

                ' DestListの変更・新規の件数をカウント
                For i = intStartIndex To .Count - 1
                    ' Only destination items at or after intStartIndex whose flag is Modified or
                    ' Appended become candidates, and their positions are recorded in ascending
                    ' order.
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended

                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element per candidate, so it stays Nothing when none
                    ' is found; the check below returns before it would be read.
                    ReDim Preserve intIndex(intCount)
                    intIndex(intCount) = i
                    intCount += 1
                Next

                If intCount <= 0 Then
                    Return intOffset
                End If

                ' SourceListの情報をDestListの情報に反映
                For Each iSrc As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                    ' Source items with None, Delete or Move are written, in order, over the
                    ' collected positions: the nth such item overwrites the item at the nth Modify
                    ' or Add position. Once every slot is filled, the remaining items are not
                    ' moved.
                    Select Case iSrc.EditFlag
                        ' Source items flagged Registered or Deleted take part; a source item with
                        ' any other flag is skipped and uses no slot.
                        Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' Example: with candidates at positions 1, 3 and 4 and source flags
                            ' Registered, other, Deleted, Registered, Deleted, the first, third
                            ' and fourth source items go to positions 1, 3 and 4, the loop stops
                            ' at the fifth, and 3 is returned.
                            If intOffset >= intCount Then Exit For
                            ' Because a non-Nothing dest is reused, ConvertItem fills the existing
                            ' object, so its return value is not needed; the item's EditFlag is
                            ' also replaced with the mapped source flag.
                            ConvertItem(iSrc, .Item(intIndex(intOffset)))
                            intOffset += 1
                    End Select
                Next
            End With

            ' Equals the number of overwritten items, never more than the candidate count.
            Return intOffset
        End Function

        ''' <summary>
        ''' CTrackInfoの新規作成
        ''' </summary>
        ''' <param name="source">コピー元情報（CTrackInfo）</param>
        ''' <param name="dest">コピー先情報(CTrackInfo)</param>
        ''' <returns>コピー先情報(CTrackInfo)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' コピー元が存在しなければ何も行わない
            If source Is Nothing Then
                Return Nothing
            End If

            ' A supplied dest is filled in place and returned, which lets MoveCollection update
            ' items without replacing them in the collection.
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If

            With dest
                ' The setting is always rebuilt as a new object rather than written into dest's
                ' current one. source.TrackSetting must be set, because ConvertTrackSetting reads
                ' its members without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest's TrackCounter keeps whatever it held
                ' before.
                If Not source.TrackCounter Is Nothing Then
                    ' Any existing counter is replaced and every list is recreated, so each list
                    ' ends up with exactly the source's entries in the same order.
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The V40 flag is translated into the V66 enum by Common.CCommon.GetEditFlag
                ' rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTrackSettingの新規作成
        ''' </summary>
        ''' <param name="source">コピー元情報(CTrackSetting)</param>
        ''' <param name="dest">コピー先情報(CTrackSetting)</param>
        ''' <returns> コピー先情報(CTrackSetting)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a Nothing variable receives the new object both
            ' in that variable and as the return value.
            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword


                ' Values are written into the sub-objects dest already holds, so TotalPrint,
                ' BwPrint and the others must already exist on dest and on source.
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
                'ColorSendSetting（カラー送信許可）
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BOX Login Number LimitSetting
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With


                ' Copy, print-send and print share one level derived from the two print
                ' permissions. Colour allowed gives All, whatever the black-and-white flag is.
                ' Black-and-white alone gives BlackOnly, and neither gives Off. For example,
                ' ColorPrint.IsPrint True with BwPrint.IsPrint False still yields All.
                With .FunctionLimit
                    'True: 黒白カラー許可 出力 Print Send
                    'False: 黒白限定出力 出力 Print Send
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'ブラック含むカラー読込 POPUP表示 COPY
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"

                        'ブラック含むカラー読込 POPUP表示 出力
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        '黒白限定出力(True)
                        'ブラック含むカラー読込 POPUP表示 COPY
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"

                        'ブラック含むカラー読込 POPUP表示 出力
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        '黒白限定出力(False)
                        'ブラック含むカラー読込 POPUP表示 COPY
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"

                        'ブラック含むカラー読込 POPUP表示 出力
                        .EnablePrint2 = "All"
                    Else
                        'ブラック含むカラー読込 POPUP表示 COPY
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"

                        'ブラック含むカラー読込 POPUP表示 出力
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax and scan depend only on ColorSend.IsSend and are never set to Off: True
                    ' gives All, and False gives BlackOnly.
                    If (source.ColorSend.IsSend) Then
                        'カラー送信設定（True）
                        'ブラック含むカラー読込 POPUP表示 FAX送信/SCN送信
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        'カラー送信設定（False）
                        'ブラック含むカラー読込 POPUP表示 FAX送信/SCN送信
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'COPY USER CUSTOM PATTERNは未仕様のため無効
                With .CopyCustomPattern
                    ' Disabled whatever the source holds; nothing from V40 is copied into either
                    ' custom pattern.
                    .IsEnable = False
                End With
                'SCAN/FAX USER CUSTOM PATTERNは未仕様のため無効
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounterの新規作成
        ''' </summary>
        ''' <param name="source">コピー元情報(CTypeCounter)</param>
        ''' <param name="dest">コピー先情報(CTypeCounter)</param>
        ''' <returns> コピー先情報(CTypeCounter)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Uses the same create-or-fill pattern as ConvertTrackSetting, carrying over only the
            ' counter type and count; source must not be Nothing.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounter型の新規作成
        ''' </summary>
        ''' <param name="source">コピー元情報(CSizeCounter)</param>
        ''' <param name="dest">コピー先情報(CSizeCounter)</param>
        ''' <returns> コピー先情報(CSizeCounter)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the size code and count into dest, overwriting a supplied dest in place;
            ' source must not be Nothing.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
