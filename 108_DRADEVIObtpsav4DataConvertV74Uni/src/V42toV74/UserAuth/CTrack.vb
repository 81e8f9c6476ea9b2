' Converts user-authentication track records from the V42 data objects to the V74 ones.
' CreateCollection builds a new V74 collection, while MoveCollection writes into Appended entries
' already present in a V74 collection; both pass each record to ConvertItem. ConvertItem rebuilds
' the track setting through ConvertTrackSetting, where IsMonochrome decides how the print and send
' permissions become function-limit strings. It rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. Each of these helpers creates a destination when
' handed Nothing, and every call here passes Nothing, so the nested settings and counters are
' always new objects.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V42toV74.Common

Namespace V42toV74.UserAuth
    Public Class CTrack

#Region "Instance"
#Region "CreateCollection"
        ''' <summary>
        ''' Produces one V74 entry per source entry in the same order, each a new object because
        ''' ConvertItem receives Nothing as its destination. A Nothing source entry becomes a
        ''' Nothing entry in the result. IsMonochrome is passed through unchanged to pick the
        ''' function-limit mapping.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

            Dim item As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
            Dim listItem As New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
            For Each item In sourceList
                listItem.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return listItem

        End Function
#End Region
#Region "MoveCollection"
        ''' <summary>
        ''' Writes flagged source entries over destList entries from intStartIndex onward and
        ''' returns how many were written. Nothing is converted unless intStartIndex lies within
        ''' destList.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim item As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
            Dim EditFlag As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' arrIndex holds the destList positions that may be written, intCnt counts them, and
            ' intArrIndex counts how many have been used so far.
            Dim arrIndex As Integer() = Nothing
            Dim intArrIndex As Integer = 0
            Dim intCnt As Integer = 0
            Dim i As Integer
            Dim listItem As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection = destList
            '保存されているリストの件数を取得する
            If intStartIndex < listItem.Count Then
                ' Only positions from intStartIndex to the end are scanned; entries before it are
                ' never touched.
                For i = intStartIndex To listItem.Count - 1
                    EditFlag = listItem(i).EditFlag
                    ' Records every Appended position in ascending order, growing arrIndex by one
                    ' slot each time. Example: five entries, intStartIndex 2, with entries 2 and 4
                    ' flagged Appended gives arrIndex {2, 4} and intCnt 2.
                    If EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ReDim Preserve arrIndex(intCnt)
                        arrIndex(intCnt) = i
                        intCnt += 1
                    End If
                Next
                '追加されたものがある場合
                If intCnt > 0 Then
                    For Each item In sourceList
                        Select Case item.EditFlag
                            ' Source entries flagged Appended or Deleted are consumed in source
                            ' order; entries with any other flag are skipped and take no slot.
                            Case Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every recorded slot is used. In the example above, a
                                ' third flagged source entry ends the loop, so at most intCnt
                                ' entries are written.
                                If intArrIndex >= intCnt Then Exit For
                                ' The first flagged source goes to position 2, the next to
                                ' position 4. The return value is discarded, so the result depends
                                ' on ConvertItem filling the passed destList entry.
                                ConvertItem(item, listItem(arrIndex(intArrIndex)), IsMonochrome)
                                intArrIndex += 1
                            Case Else
                                '何もしない
                        End Select
                    Next
                End If
            End If

            ' Clears only the local reference; destList itself keeps its entries.
            listItem = Nothing
            ' The number of entries written, which is 0 when intStartIndex is at or past Count or
            ' when no Appended entry was found.
            Return intArrIndex

        End Function
#End Region
#End Region
#Region "Shared"
#Region "ConvertItem"
        ''' <summary>
        ''' Fills dest when one is given, otherwise a new object, and returns that same object. It
        ''' returns Nothing for a Nothing source.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
            Dim item As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
            '値チェック
            If IsNothing(source) Then
                Return Nothing
            End If
            '格納先インスタンス作成
            If IsNothing(dest) Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
            End If
            item = dest
            'ユーザー情報設定
            item.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)
            '累計台数設定
            If Not IsNothing(source.TrackCounter) Then
                item.TrackCounter = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With item.TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    '総累計台数
                    .TotalCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    'コピー累計台数
                    .CopyCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    'プリンタ累計台数
                    .PrintCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    'スキャンFAX累計台数
                    .ScanFaxCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    ' Size counters use ConvertSizeCounter, which copies SizeCode and Count; the
                    ' type lists above use ConvertTypeCounter, which copies CounterType and Count.
                    .TotalSizeCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The flag is converted last so that the V74 entry takes on the source's edit state.
            item.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            item.IsExecuteCounterClear = source.IsExecuteCounterClear
            ' Only the local alias is cleared; dest still holds the filled object that is
            ' returned.
            item = Nothing
            Return dest

        End Function
#End Region
#Region "ConvertTrackSetting"
        ''' <summary>
        ''' Copies identity, password and limit fields as they are, then derives the function-limit
        ''' strings from the print and send switches. The source is used without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

            '格納先インスタンス作成
            If IsNothing(dest) Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    'カラー/ブラック
                    If Not IsMonochrome Then
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send depend only on ColorSend.IsSend. Example: colour
                        ' off, black-and-white on and send off gives "BlackOnly" for all five
                        ' settings.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' Monochrome device: copy, print send and print follow BwPrint.IsPrint
                        ' alone and become "All" or "Off". Scan moves into the ColorSend group
                        ' below, unlike in the colour branch.
                        If source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and scan become "All" when ColorSend.IsSend is set and
                        ' "BlackOnly" otherwise, even on a monochrome device.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Both custom patterns are always disabled, whatever the source contained.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False
            End With
            Return dest

        End Function
#End Region
#Region "ConvertTypeCounter"
        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest first if it is Nothing.
        ''' Because dest is ByRef, the caller's variable also receives the created object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            '格納先インスタンス作成
            If IsNothing(dest) Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function
#End Region
#Region "ConvertSizeCounter"
        ''' <summary>
        ''' Copies the size code and count into dest, creating dest first if it is Nothing. The
        ''' caller's variable also receives the created object because dest is ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            '格納先インスタンス作成
            If IsNothing(dest) Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function
#End Region
#End Region
    End Class
End Namespace
