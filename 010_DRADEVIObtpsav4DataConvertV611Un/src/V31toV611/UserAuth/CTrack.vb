Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV611.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter

Namespace V31toV611.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Each source item, deleted ones included, becomes a new destination object in the same order,
    ''' because ConvertItem gets Nothing as its target. A Nothing item adds a Nothing entry, and an
    ''' empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection
        Dim destList As New v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection
        Dim destItem As v3.DataObjectV31.Device.UserAuth.CTrackInfo
        For Each destItem In sourceList
            destList.Add(ConvertItem(destItem, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Writes converted source items over existing destination entries and returns how many it
    ''' wrote. Only the items of destList change, not the collection itself. Extra source items
    ''' beyond the available slots are dropped, and extra slots keep their old contents.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection,
                                                                     ByRef destList As v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection,
                                                                     ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Holds the destination indexes to overwrite, in ascending order. It stays Nothing until
        ' the first match and grows by one element per match.
        Dim intEditOrNewIndexList() As Integer = Nothing
        Dim intEditOrNewIndexCount As Integer = 0
        Dim intDestIndex As Integer = 0

        With destList
            ' Nothing is copied unless at least one destination entry remains from intStartIndex
            ' on; otherwise the result is 0.
            If intStartIndex < .Count Then

                '変換先内でEditかNewとなっているインデックスを調べ、リストに入れる
                For i = intStartIndex To .Count - 1
                    ' Only Modified and Appended entries reach the append below. For example, with
                    ' intStartIndex 2 and flags Registered, Modified, Deleted, Appended at indexes
                    ' 2 to 5, the list becomes {3, 5}.
                    Select Case .Item(i).EditFlag
                        Case EEditFlag.Modified
                            ' Do Nothing 
                        Case EEditFlag.Appended
                            ' Do Nothing 
                        Case Else
                            '何もしない
                            Continue For
                    End Select
                    ' ReDim takes an upper bound, so using the current count as the bound grows
                    ' the array to count + 1 elements.
                    ReDim Preserve intEditOrNewIndexList(intEditOrNewIndexCount)
                    intEditOrNewIndexList(intEditOrNewIndexCount) = i
                    intEditOrNewIndexCount = intEditOrNewIndexCount + 1
                Next


                '変換元内でEditかNewとなっているものを順に変換先にコピー
                If intEditOrNewIndexCount > 0 Then
                    Dim sourceItem As v3.DataObjectV31.Device.UserAuth.CTrackInfo
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            ' Source flags are tested against the v3.1 enum, whereas the
                            ' destination scan above uses the v6.11 enum. Deleted source items
                            ' take no slot.
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '何もしない
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified,
                                 v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended,
                                 v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Each non-deleted source item fills the next collected slot in
                                ' order, until the slots run out. For example, with slots 3 and 5
                                ' and source flags New, Delete, Edit, the New item goes into item 3
                                ' and the Edit item into item 5.
                                If intDestIndex >= intEditOrNewIndexCount Then Exit For
                                ' The existing destination object is passed as the target, so it
                                ' is updated inside the collection and the return value can be
                                ' ignored. Its TrackSetting, counter lists and EditFlag are
                                ' replaced with values from the source item.
                                ConvertItem(sourceItem, .Item(intEditOrNewIndexList(intDestIndex)))
                                intDestIndex = intDestIndex + 1
                        End Select
                    Next
                End If
            End If

        End With

        ' Equals the number of slots filled. With slots 3 and 5 and source flags New, Delete,
        ' Edit, it returns 2. It is 0 when the start index is past the end or no entry is flagged.
        Return intDestIndex
    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing and leaves any given dest untouched. TrackSetting is always
    ''' rebuilt as a new object. TrackCounter is replaced only when the source has one; otherwise a
    ''' reused dest keeps its previous counter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo,
                                  ByVal dest As v4.DataObjectV611.Device.UserAuth.CTrackInfo) As v4.DataObjectV611.Device.UserAuth.CTrackInfo

        'コンバート元がNothingの時
        If source Is Nothing Then
            Return Nothing
        End If

        '変換先がNothingの時
        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.UserAuth.CTrackInfo
        End If

        Dim i As Integer

        With dest

            ' ConvertTrackSetting reads the source setting's members without a Nothing check, so
            ' every source item must carry a setting.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New v4.DataObjectV611.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each counter list is created anew, so entries from a reused dest do not mix
                    ' with the converted ones. Entries are converted index by index, keeping their
                    ' order.
                    .TotalCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated from the v3.1 enum by GetEditFlag. In MoveCollection
            ' this replaces the Modified or Appended flag the slot was chosen by.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' dest is ByRef, so an object created here also reaches the caller's variable. The nested
    ''' groups such as TotalPrint are written into the objects dest already holds rather than
    ''' replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting,
                                      ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
        End If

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

            ' Only the two print permissions decide the three print-side limits.
            ' ColorPrint.IsPrint alone gives "All", because the first and third branches agree. Bw
            ' printing without colour gives "BlackOnly", and neither gives "Off". For example,
            ' ColorPrint.IsPrint False with BwPrint.IsPrint True yields "BlackOnly" for copy,
            ' print send and print.
            With .FunctionLimit
                'sourceのカラープリントかつモノクロプリントした場合、destはAll（カラーのみ使用可）
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                    'sourceのカラープリントしない（モノクロのみ）かつモノクロプリントする場合、destはBlackOnly（モノクロプリントのみ可能）
                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                    'sourceのカラープリントかつモノクロプリントしない場合、destはAll（カラーのみ使用可）
                ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                    'sourceのカラープリントしないかつモノクロプリントしない場合、destはOFF（プリントができない）
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                'sourceのカラーセンドした場合、destはAll（カラーのみ使用可）
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                    '上記以外の場合、directはBlackOnly（モノクロのみ使用可）
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' Custom copy and scan patterns are always disabled, whatever the source holds.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count. dest is ByRef and created when Nothing, and source must
    ''' not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter,
                                              ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter for size counters, copying the size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter,
                                              ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
