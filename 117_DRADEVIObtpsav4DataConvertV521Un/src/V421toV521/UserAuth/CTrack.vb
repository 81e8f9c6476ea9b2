' Converts user-authentication track records from the V42.1 data objects into the V52.1 ones.
' CreateCollection builds a new V52.1 collection from every source item. MoveCollection instead
' writes source items into destination slots whose edit flag is Modified or Appended. Both go
' through ConvertItem, which rebuilds the track setting with ConvertTrackSetting and the counter
' lists with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down from
' the collection methods to ConvertTrackSetting, where it decides how the V52.1 function limits
' are derived from the V42.1 print and send permissions.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V421toV521.Common

Namespace V421toV521.UserAuth
Public Class CTrack

#Region " Method "

#Region " Convert Method "

#Region " Collection Method "

    ''' <summary>
    ''' Convert CTrackInfoCollection Class Version V42.1 To Version V52.1
    ''' </summary>
    ''' <param name="sourceList">CTrackInfoCollection Class Data (V42.1)</param>
    ''' <param name="IsMonochrome">True: 白黒モデル, False: カラーモデル</param>
    ''' <returns>CTrackInfoCollection Class Data (V52.1)</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfoCollection

        ' A new collection is always returned, so an empty source gives an empty collection, and
        ' the source items are only read.
        Dim trackinfolist As New DataObjectV521.Device.UserAuth.CTrackInfoCollection

        For Each trackinfo As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a new V52.1 item. A
            ' Nothing source item comes back as Nothing and is handed to Add as such.
            trackinfolist.Add(ConvertItem(trackinfo, Nothing, IsMonochrome))
        Next

        Return trackinfolist
    End Function

    ''' <summary>
    ''' Move CTrackInfoCollection Class V42.1 Data
    ''' </summary>
    ''' <param name="sourceList">CTrackInfoCollection Class Data (V42.1)</param>
    ''' <param name="destList">CTrackInfoCollection Class Data (V52.1)</param>
    ''' <param name="intStartIndex">Start Number (If Overwrite Copy, Start Number)</param>
    ''' <param name="IsMonochrome">True: 白黒モデル, False: カラーモデル</param>
    ''' <returns>Repeat Count</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer

        ' Holds the destList indices of the slots that may be overwritten. It stays Nothing when
        ' no slot qualifies, which is why its use below is guarded by intPointCount.
        Dim aryPointList() As Integer = Nothing
        Dim intPointCount As Integer = 0
        ' Counts the source items written so far. It is both the next position in aryPointList and
        ' the method's return value.
        Dim intSourceCount As Integer = 0

        ' destList itself is never replaced. Only items it already holds are updated, so no items
        ' are added or removed.
        With destList

            ' Nothing is moved unless the start index is within the list. With a start
            ' index of Count or more, the method returns 0.
            If intStartIndex < .Count Then
                ' The first pass collects the indices of Modified or Appended items from
                ' intStartIndex to the end. Example: with Count 5, start 1, and flags Modified,
                ' any other flag, Appended and any other flag at indices 1 to 4, the list becomes
                ' {1, 3}.
                For intCount As Integer = intStartIndex To .Count - 1
                    Select Case .Item(intCount).EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element per qualifying slot and keeps the earlier
                    ' entries. After the loop it holds exactly intPointCount indices in ascending
                    ' order.
                    ReDim Preserve aryPointList(intPointCount)
                    aryPointList(intPointCount) = intCount
                    intPointCount += 1
                Next

                ' The second pass runs only when at least one slot was found.
                If intPointCount > 0 Then
                    ' Source items flagged Add, AddOverwrite or NotChanged fill the collected
                    ' slots in order. Once the slots are used up, the remaining items are not
                    ' written.
                    For Each trackinfo As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                        Select Case trackinfo.EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The check runs before writing, so the loop stops once every slot
                                ' holds a source item. With slots {1, 3} and three qualifying
                                ' source items, the first two go to indices 1 and 3, the third is
                                ' skipped and 2 is returned.
                                If intSourceCount >= intPointCount Then Exit For
                                ' The existing destination item is passed in, so ConvertItem
                                ' overwrites its fields in place and the returned reference is not
                                ' needed. The item keeps its position in destList.
                                ConvertItem(trackinfo, .Item(aryPointList(intSourceCount)), IsMonochrome)
                                intSourceCount += 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End If
        End With

        ' The result is 0 when the start index is out of range, when no slot qualifies, or when no
        ' source item has a matching flag.
        Return intSourceCount
    End Function

#End Region 'Collection Method

#Region " ItemCopy Method "

    ''' <summary>
    ''' Convert CTrackInfo Class Version V42.1 To Version V52.1
    ''' </summary>
    ''' <param name="source">CTrackInfo Class Data (V42.1)</param>
    ''' <param name="dest">CTrackInfo Class Data (V52.1)</param>
    ''' <param name="IsMonochrome">True: 白黒モデル, False: カラーモデル</param>
    ''' <returns>CTrackInfo Class Data (V52.1)</returns>
    ''' <remarks>     カラーマシンでは TrackSetting.ColorSend.IsSend は常に True なので注意
    '''               白黒マシンでは TrackSetting.ColorPrint.IsPrint, TrackSetting.ColorSend.IsSend は常に False なので注意
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV521.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfo

        ' A Nothing source gives Nothing even when a destination was supplied, and that
        ' destination is left untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When dest is given, as MoveCollection does, its fields are overwritten in place and the
        ' same object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed as the destination, so the item always gets a newly built setting
            ' object rather than an update of its current one. source.TrackSetting must not be
            ' Nothing, since ConvertTrackSetting reads its fields directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, the destination's current TrackCounter is kept as it
            ' is. For an item reused by MoveCollection, this means its old counters survive.
            If source.TrackCounter IsNot Nothing Then
                ' Otherwise a new counter object replaces the old one, and each of its five lists
                ' is rebuilt from scratch in source order. Every source list must be non-Nothing,
                ' but an empty one just gives an empty list.
                .TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim intCount As Integer = 0

                    '[TotalCounterList]
                    .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount), Nothing))
                    Next

                    '[CopyCounterList]
                    .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount), Nothing))
                    Next

                    '[PrintCounterList]
                    .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount), Nothing))
                    Next

                    '[ScanFaxCounterList]
                    .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount), Nothing))
                    Next

                    '[TotalSizeCounterList]
                    .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intCount = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped from the V42.1 enumeration to the V52.1 one through
            ' CCommon.GetEditFlag rather than assigned directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert CTrackSetting Class Version V42.1 To Version V52.1
    ''' </summary>
    ''' <param name="source">CTrackSetting Class Data (V42.1)</param>
    ''' <param name="dest">CTrackSetting Class Data (V52.1)</param>
    ''' <param name="IsMonochrome">True: 白黒モデル, False: カラーモデル</param>
    ''' <returns>CTrackSetting Class Data (V52.1)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting

        ' ConvertItem passes Nothing, so in that path a new setting is always created. A supplied
        ' destination would be updated in place and, being ByRef, stays the caller's object.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' The nested groups are written through With blocks on the destination's existing
            ' sub-objects. TotalPrint, BwPrint and the others must therefore already be
            ' non-Nothing on dest, since this method does not create them.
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
                If IsMonochrome = False Then

                    ' For colour models, the copy, scan and print limits come from the two print
                    ' permissions. Any colour permission gives All, black-and-white only gives
                    ' BlackOnly, and neither gives Off. Example: ColorPrint.IsPrint True with
                    ' BwPrint.IsPrint False still yields All.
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

                    ' Fax send and print send are never Off here. They are All when colour send is
                    ' allowed and BlackOnly otherwise, whatever the print permissions say.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"

                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"

                    End If

                Else
                    '白黒の場合
                    .EnableCopy2 = "All"
                    ' On monochrome models the BwPrint and ColorPrint permissions are not
                    ' consulted for the function limits. Copy, print and print send are always
                    ' All.
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    ' Only scan and fax send depend on ColorSend.IsSend here: they are All when it
                    ' is True and BlackOnly otherwise.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"

                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"

                    End If

                End If
            End With

            ' Both custom patterns are always disabled, whatever the source held, because no
            ' source field is read for them.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    '''<summary>
    '''CTypeCounter Class Version V42.1 To Version V52.1
    '''</summary>
    '''<param name="source">CTypeCounter Class Data (V42.1)</param>
    '''<param name="dest">CTypeCounter Class Data (V52.1)</param>
    '''<returns>CTypeCounter Class Data (V52.1)</returns>
    '''<remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
        ' ConvertItem calls this with a Nothing literal, so a new counter is built each time.
        ' source must not be Nothing, as its fields are read without a check.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest
    End Function

    ''' <summary>
    ''' CSizeCounter Class Version V42.1 To Version V52.1
    ''' </summary>
    ''' <param name="source">CSizeCounter Class Data (V42.1)</param>
    ''' <param name="dest">CSizeCounter Class Data (V52.1)</param>
    ''' <returns>CSizeCounter Class Data (V52.1)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
        ' This follows the same pattern as ConvertTypeCounter: a new object is created unless one
        ' is supplied, and then the size code and count are copied unchanged.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function

#End Region 'ItemCopy Method

#End Region 'Convert Method

#End Region 'Method

End Class
End Namespace
