' Converts user-authentication track records, meaning their settings and usage counters, from the
' V345 device data objects into the V63 ones. CreateCollection builds a new V63 list, and
' MoveCollection writes converted items into the edited slots of an existing V63 list. Both go
' item by item through ConvertItem, which hands the settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. Every converter takes an optional
' destination and allocates a new one when it is Nothing. All members are Shared and hold no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V345toV63.Common

Namespace V345toV63.UserAuth

''' <summary>
''' Stateless converter class; the IsMonochrome flag passed down every path only affects how the
''' function limits are derived in ConvertTrackSetting.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' Produces one V63 item per source item, in source order, each converted into a freshly
    ''' allocated destination; source edit flags do not filter anything here.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection
        Dim collection As New DataObjectV63.Device.UserAuth.CTrackInfoCollection

        For Each item As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
            collection.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return collection
    End Function

    ''' <summary>
    ''' Returns how many source items were converted into destList, which is never more than the
    ''' number of Modified or Appended slots found from intStartIndex onward.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection _
                                          , ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection _
                                          , ByVal intStartIndex As Integer _
                                          , ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim updateIndex() As Integer = Nothing
        Dim updateCount As Integer = 0
        Dim readCount As Integer = 0

        'リストサイズ(要素数)が1より長い場合、対象があるかチェック
        With destList
            ' Nothing is touched and 0 is returned unless intStartIndex is at or below the last index.
            ' For example, with 5 entries, only start indexes up to 4 lead to a scan.
            If intStartIndex <= .Count - 1 Then
                ' Collects, in ascending order, the indexes of destination entries whose flag
                ' marks them as edited; entries with any other flag keep their contents.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Grows the index array by one slot per match, so after k matches it
                            ' holds exactly k indexes.
                            ReDim Preserve updateIndex(updateCount)
                            updateIndex(updateCount) = i
                            updateCount += 1
                        Case Else
                            '対象外
                    End Select
                Next

                '対象があればリストを更新する
                If updateCount > 0 Then
                    ' Pairs qualifying source items with recorded slots in order. Example: slots
                    ' {2, 4}; source flags Registered, then another flag, then Appended; the
                    ' Registered item goes into dest(2), the second item is skipped, and the
                    ' Appended item goes into dest(4), giving a result of 2.
                    For Each item As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified _
                                , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Stops once every recorded slot is filled, so surplus qualifying
                                ' source items are ignored; if there are too few, the remaining
                                ' slots keep their old contents.
                                If readCount >= updateCount Then Exit For
                                ' The return value is not needed because ConvertItem fills the
                                ' existing destination object in place.
                                ConvertItem(item, .Item(updateIndex(readCount)), IsMonochrome)
                                'リストアイテムをコピー
                                readCount += 1
                            Case Else
                                '対象外
                        End Select
                    Next
                End If
            End If
        End With

        ' When no slot qualified or the start index was past the end, this is still 0.
        Return readCount
    End Function

    ''' <summary>
    ''' A Nothing source yields Nothing and leaves dest untouched; otherwise the given dest, or a
    ''' new item, is filled and returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV63.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfo
        Dim i As Integer

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CTrackInfo

        With dest
            ' Nothing is passed, so the setting is always a new V63 object that replaces whatever
            ' dest held.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, dest keeps its existing TrackCounter; for a reused
            ' destination that means stale counts survive.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV63.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each counter list is rebuilt from scratch rather than merged, so the
                    ' destination ends with exactly the source's entries in the same order.
                    .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped through CCommon.GetEditFlag rather than copied, because
            ' source and destination use different enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Because dest is ByRef, a caller passing a Nothing variable gets it set to the new object.
    ''' The nested groups such as TotalPrint and BwPrint are written through dest's existing
    ''' members, so those must already be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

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
                ' On colour models, copy, scan and print follow the print permissions: "All"
                ' whenever colour printing is allowed, whatever the black-and-white flag says.
                ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True gives "BlackOnly".
                If (Not IsMonochrome) Then
                    'Copy
                    If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint AndAlso (Not source.BwPrint.IsPrint)) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        '2013/07/29 Wプロジェクト非対象
                        .EnableCopy2 = "Off"
                        ' Reached only when neither colour nor black-and-white printing is
                        ' permitted.
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    '--------------------------------------------------
                    '2014/06/17 v62 INS------------------------------------------------------START
                    '送信
                    If (source.ColorSend.IsSend) Then
                        ' Fax and print sending drop to "BlackOnly" rather than "Off" when colour
                        ' sending is not permitted.
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                    '2014/06/17 v62 INS--------------------------------------------------------END
                    '--------------------------------------------------
                Else
                    'Copy/Print/PrintSend
                    '2013/07/29 Wプロジェクト非対象
                    .EnableCopy2 = "All"
                    ' On monochrome models, copy, print and print send are always "All" and the
                    ' print permission flags are not consulted.
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    'Send
                    If (source.ColorSend.IsSend) Then
                        ' Here scan follows the colour-send flag instead of the print flags,
                        ' unlike the colour-model branch.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            With .CopyCustomPattern
                ' Both custom patterns are switched off whatever the source holds.
                .IsEnable = False
                'デフォルト生成した値を使用するためコンバート必要な項目無し
            End With

            With .ScanCustomPattern
                .IsEnable = False
                'デフォルト生成した値を使用するためコンバート必要な項目無し
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count unchanged; like the other converters, it allocates dest
    ''' when Nothing and writes it back through ByRef.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count unchanged into dest, which is allocated when Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
