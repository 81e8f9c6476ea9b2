Option Strict Off
Option Explicit On


Namespace V421toV53.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Converts every record in source order into a new object, so the result matches the source in
    ''' count and order.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV53.Device.UserAuth.CTrackInfoCollection()
        For Each source As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Two passes. First, the indexes of destination slots from intStartIndex onward flagged
    ''' Modified or Deleted are recorded in ascending order. Then source records flagged Registered,
    ''' Appended or Deleted fill those slots in turn. Example: slots {1, 3} are found, and the
    ''' source has three matching records, so the first two fill slots 1 and 3, the third ends the
    ''' loop, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim intCounter As Integer
        Dim intChangedCount As Integer
        Dim intChnageIndex() As Integer = Nothing
        intChangedCount = 0
        Dim intExecICount As Integer = 0
        Dim trackinfo As DataObjectV421.Device.UserAuth.CTrackInfo

        With destList

            ' Nothing is converted, and 0 is returned, unless at least one item lies from
            ' intStartIndex to the end of destList.
            If intStartIndex < .Count Then

                '開始インデックス～末尾のTrackを追加した順番に検索
                For intCounter = intStartIndex To .Count - 1
                    '編集フラグから変更の必要があるTrackのみリストアップする
                    Select Case .Item(intCounter).EditFlag
                        ' The array grows by one element per match with ReDim Preserve. It stays
                        ' Nothing when nothing matches, which the intChangedCount check guards.
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intChnageIndex(intChangedCount)
                            intChnageIndex(intChangedCount) = intCounter
                            intChangedCount = intChangedCount + 1
                    End Select
                Next

                If intChangedCount > 0 Then
                    '変更の必要があるTrackのみ処理する
                    For Each trackinfo In sourceList
                        Select Case trackinfo.EditFlag

                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every recorded slot is used; non-matching source
                                ' records use no slot.
                                If intExecICount >= intChangedCount Then Exit For
                                ConvertItem(trackinfo, .Item(intChnageIndex(intExecICount)), IsMonochrome)
                                intExecICount = intExecICount + 1
                        End Select
                    Next
                End If

            End If
        End With
        Return intExecICount

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest is
    ''' Nothing, and returns it. Because dest is ByVal here, a newly created object reaches the
    ''' caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, _
                                        ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo

        ' NullCheck
        If source Is Nothing Then Return Nothing

        ' Create Instance
        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo()
        Dim trackInfo As DataObjectV53.Device.UserAuth.CTrackInfo = dest

        'Copy
        With trackInfo

            ' ConvertTrackSetting receives Nothing, so dest always gets a newly created settings
            ' object instead of having its existing one filled.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' Counters are converted only when the source has them; otherwise dest keeps its
            ' existing TrackCounter. Each of the five counter lists is rebuilt as a new collection
            ' in source order, and each entry is converted into a new object.
            If source.TrackCounter Is Nothing = False Then
                .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim intIndex As Integer = 0

                    .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next

                End With
            End If

            ' The edit flag is mapped to its V5.3 value, not copied.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Copies the identity, password and limit fields, then derives the function limits. The source
    ''' and each of its nested groups are read without a Nothing check.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByVal IsMonochrome As Boolean) _
     As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            With .TotalPrint
                '21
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
                'default設定:6.53統合刷新後に他に特別な機能の設定は無いため、ここで一律default設定してしまって問題ない
                If IsMonochrome = False Then
                    If (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If

                Else
                    ' On a monochrome device, copy, print and print send are always "All"; fax
                    ' send and scan follow ColorSend.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"      '61追加
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"	'61追加
                    End If
                End If

            End With

            '54追加
            With .CopyCustomPattern
                ' Custom patterns are always disabled, whatever the source holds.
                .IsEnable = False
            End With

            '59追加
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Assigns the counter type and count. When dest is Nothing, a new object is created, and
    ''' because dest is ByRef, the caller's variable receives it.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Assigns the size code and count, creating dest when it is Nothing, in the same way as
    ''' ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
