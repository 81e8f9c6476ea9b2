' Converts user-authentication track data from the V345 data objects to the V613 ones.
' CreateCollection builds a fresh V613 collection from a V345 one. MoveCollection instead writes
' V345 items over existing V613 items that are flagged Appended or Modified, from a start index
' on. Both go through ConvertItem, which calls ConvertTrackSetting for the settings and
' ConvertTypeCounter or ConvertSizeCounter for each counter list entry. The IsMonochrome flag is
' passed down to ConvertTrackSetting, where it changes how the V613 function limits are derived
' from the V345 print and send permissions.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V345toV613.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Namespace V345toV613.UserAuth


    ''' <summary>
    ''' Holds only Shared conversion functions and no fields, so calls share no state and need no
    ''' set order.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
      ''' ListからListを作成
      ''' </summary>
      ''' <param name="sourceList"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                             ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection _
                            , ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CTrackInfoCollection

            ' A new collection is made on each call, so the caller owns it, and the source list is
            ' only read.
            Dim destList = New DataObjectV613.Device.UserAuth.CTrackInfoCollection

            For Each aInfo As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem build a new V613 item. A Nothing entry
                ' in sourceList comes back as Nothing and is handed to Add as is.
                destList.Add(ConvertItem(aInfo, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Listの内容を指定配列を元にListに転記
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(
                              ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection _
                            , ByRef destList As DataObjectV613.Device.UserAuth.CTrackInfoCollection _
                            , ByVal intStartIndex As Integer _
                            , ByVal IsMonochrome As Boolean) As Integer

            ' Positions in destList that may be overwritten, in ascending order. The array stays
            ' unallocated until the first match.
            Dim listIndex As Integer()
            Dim intCopyCount As Integer = 0
            Dim ii As Integer
            ' Next slot of listIndex to fill. At the end it holds the number of items written,
            ' which is what the function returns.
            Dim destIndex As Integer = 0

            With destList
                ' Nothing is copied unless intStartIndex is at or below the last index. With Count 4
                ' and intStartIndex 3 the test is true, and the last item is still checked.
                If intStartIndex <= .Count - 1 Then
                    For ii = intStartIndex To .Count - 1
                        ' 編集フラグが追加/編集以外なら飛ばす。
                        Select Case .Item(ii).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The array grows by one on each match, and Preserve keeps the
                                ' positions recorded so far.
                                ReDim Preserve listIndex(intCopyCount)
                                listIndex(intCopyCount) = ii
                                intCopyCount += 1

                            Case Else

                        End Select
                    Next

                    ' Example: with Count 5 and intStartIndex 2, flags Modified, another flag and
                    ' Appended at positions 2 to 4 give listIndex {2, 4} and intCopyCount 2.
                    If intCopyCount > 0 Then

                        ' 指定位置に転記
                        For Each aInfo As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList

                            ' Source items flagged None, Add or Edit fill the recorded positions
                            ' in order, and other flags are skipped. Such items beyond the
                            ' recorded positions are not written.
                            Select Case aInfo.EditFlag

                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Continuing the example, take source flags Registered,
                                    ' another flag, Appended and Modified. The first goes to
                                    ' position 2 and the third to position 4. The fourth reaches
                                    ' this exit, so 2 is returned.
                                    If destIndex >= intCopyCount Then Exit For
                                    ' ConvertItem fills the existing V613 item in place, so its
                                    ' return value can be ignored here. The item's TrackSetting is
                                    ' replaced by a new object.
                                    ConvertItem(aInfo, .Item(listIndex(destIndex)), IsMonochrome)
                                    destIndex += 1

                                Case Else

                            End Select
                        Next
                    End If
                End If
            End With

            ' This is zero when intStartIndex is past the end, when no destination item from there
            ' on is Appended or Modified, or when no source item carries one of the three accepted
            ' flags.
            Return destIndex
        End Function

        Public Shared Function ConvertItem( _
          ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo _
         , ByVal dest As DataObjectV613.Device.UserAuth.CTrackInfo _
         , ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CTrackInfo

            Dim ci As Integer

            ' A Nothing source gives Nothing and leaves any passed dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is given, the fields below are overwritten on that same object, so any
            ' holder of a reference to it sees the change.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed, so TrackSetting is always a new object, even when dest
                ' already had one.
                .TrackSetting = UserAuth.CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, _
                                                                    IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it had. For a
                ' newly made dest that is its default.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV613.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Total Counter List
                        .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt from scratch, so earlier entries in dest
                        ' are dropped. Items keep the source order, and an empty source list gives
                        ' an empty list.
                        For ci = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.TotalCounterList.Item(ci), Nothing))
                        Next

                        ' Copy Counter List
                        .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ci = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.CopyCounterList.Item(ci), Nothing))
                        Next

                        ' Print Counter List
                        .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ci = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.PrintCounterList.Item(ci), Nothing))
                        Next

                        ' Scan/Fax Counter List
                        .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ci = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.ScanFaxCounterList.Item(ci), Nothing))
                        Next

                        ' Total Size Counter List
                        .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ci = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                UserAuth.CTrack.ConvertSizeCounter( _
                                    source.TrackCounter.TotalSizeCounterList.Item(ci), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped between the two enum types by the shared helper rather
                ' than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertTrackSetting( _
          ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting _
         , ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting _
         , ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a new object made here is also stored in the caller's variable.
            ' ConvertItem passes Nothing, so it always gets a new one.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                ' Identity, name, info and password fields are copied unchanged.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' 全印刷
                With .TotalPrint
                    ' Limit values and on flags are copied one to one for total, monochrome and
                    ' color printing.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' モノカラー印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' カラー送信
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' ボックス番号制限
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' is.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' 機能制限
                With .FunctionLimit
                    ' In color mode, copy, scan and print all get All whenever color printing is
                    ' allowed, BlackOnly when only monochrome printing is, and Off when neither
                    ' is. For example, ColorPrint.IsPrint False with BwPrint.IsPrint True gives
                    ' BlackOnly for all three. Fax send and print send follow only the color send
                    ' flag.
                    If Not IsMonochrome Then
                        ' 「カラー印刷」「モノカラー印刷」の設定に基づき、
                        ' All か BlackOnly と、
                        ' 「カラー送信」「モノカラー送信（Scan共通）」の設定に
                        ' に基づき、All か BlackOnlyのどれか
                        If source.ColorPrint.IsPrint AndAlso _
                           source.BwPrint.IsPrint Then
                            ' カラー印刷可且つモノカラー印刷可
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso _
                               source.BwPrint.IsPrint Then
                            ' カラー印刷不可且つモノカラー印刷可
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso _
                               Not source.BwPrint.IsPrint Then
                            ' カラー印刷可 且つモノ印刷不可
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            ' カラー印刷不可 且つモノ印刷不可 
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        If source.ColorSend.IsSend Then
                            ' カラー送信可
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            ' カラー送信不可
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' Monochrome
                        .EnableCopy2 = "All"
                        ' Copy, print and print send are All whatever the V345 print permissions
                        ' say. In this branch, scan is set below from the color send flag together
                        ' with fax send.
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        If source.ColorSend.IsSend Then
                            ' カラー送信可
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            ' カラー送信不可
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Custom patterns are disabled on every conversion.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False
            End With

            Return dest
        End Function

        Public Shared Function ConvertTypeCounter( _
          ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter _
         , ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter

            ' Every caller in this class passes Nothing, so a new counter is made each time.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                ' Only the counter type and the count are carried over.
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter( _
          ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter _
         , ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter

            ' As with the type counters, a new size counter is made when dest is Nothing, and only
            ' the size code and count are copied.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class

End Namespace
