' Converts user-authentication track data from the DataObjectV53 model into the DataObjectV521
' model. CreateCollection builds a new destination list from every source item. MoveCollection
' instead writes source items into existing destination items that are flagged Modified or
' Appended, pairing the two sides in order. ConvertItem converts one item, handing the settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. A
' monochrome flag, together with an application option, decides whether "All" permissions are
' narrowed to "BlackOnly".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V53toV521.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so calls share no state and can be made in any
    ''' order.
    ''' </summary>
    Public Class CTrack
        '2014 Implement start
        Public Shared Function CreateCollection(sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, oAppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfoCollection
            ' The result has one entry per source item, in source order, and an empty source gives
            ' an empty list. A source item that is Nothing adds a Nothing entry, because
            ' ConvertItem returns Nothing for it.
            Dim destList As New DataObjectV521.Device.UserAuth.CTrackInfoCollection

            For Each oSourceItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V521 item.
                destList.Add(ConvertItem(oSourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Overwrites destination items in place and returns how many were written. Example:
        ''' destination flags at indexes 0 to 4 are Registered, Modified, Appended, Registered,
        ''' Modified, and intStartIndex is 1, so positions {1, 2, 4} are collected. The source items
        ''' are A (Registered), B (some other flag), C (Modified) and D (Appended). A goes to index
        ''' 1, B is skipped, C goes to 2 and D goes to 4, and the function returns 3.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer, oAppOption As CAppOption, IsMonochrome As Boolean) As Integer
            ' Collects the destination indexes that may receive data, in ascending order. ReDim
            ' Preserve grows it by one slot per match.
            Dim intListNumber() As Integer = Nothing
            Dim intDestIndex As Integer = 0
            Dim intSourceIndex As Integer = 0

            '変更された比較元のパラメータを変更された比較先へセットする
            With destList
                ' When intStartIndex is past the last index of destList, nothing is matched
                ' and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Destination items before intStartIndex are never examined or changed.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag

                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                                '更新されていたら
                                ReDim Preserve intListNumber(intDestIndex)
                                intListNumber(intDestIndex) = i
                                intDestIndex += 1

                            Case Else

                        End Select
                    Next

                    ' If no destination item qualified, the source list is not walked and 0 is
                    ' returned.
                    If intDestIndex > 0 Then
                        For Each oSourceItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                            '比較元の編集フラグごと処理を分ける
                            Select Case oSourceItem.EditFlag
                                ' Only these flags take a slot. Items with any other flag are
                                ' skipped and do not move intSourceIndex. Eligible source items
                                ' beyond the collected positions are left out.
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended

                                    ' Stops once every collected position has been filled, so the
                                    ' return value never exceeds intDestIndex.
                                    If intSourceIndex >= intDestIndex Then Exit For
                                    ' With an existing destination, ConvertItem fills that object
                                    ' directly, so the return value is not needed. Its EditFlag is
                                    ' also replaced by the flag derived from the source.
                                    ConvertItem(oSourceItem, .Item(intListNumber(intSourceIndex)), oAppOption, IsMonochrome)

                                    intSourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Equals the number of source/destination pairs converted, which is the smaller of the
            ' eligible source count and the collected destination count.
            Return intSourceIndex
        End Function
        '2014 Implement end
        ''' <summary> 
        ''' 内部データモデルから内部データモデルへの変換処理
        ''' Ver5.3からVer5.2.1へ変換する
        ''' </summary> 
        ''' <param name="source"></param> 
        ''' <remarks></remarks> 
        ''' <history> 
        '''    2013/08/07  新規作成 
        '''    2014/04/03  デグレード修正(Ver5.5用へ変換するように修正) 
        ''' </history> 
        Public Shared Function ConvertItem(source As DataObjectV53.Device.UserAuth.CTrackInfo, dest As DataObjectV521.Device.UserAuth.CTrackInfo, oAppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfo
            ' A missing source yields Nothing and leaves any supplied destination unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            ' dest is passed ByVal, so an object created here reaches the caller only through the
            ' return value. A supplied object is filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer
            With dest
                ' TrackSetting is always replaced with a newly built object rather than filled
                ' into the destination's existing one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, the destination's TrackCounter is not assigned.
                ' A reused destination therefore keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    ' A fresh counter object and fresh lists are created, so no counts from a
                    ' reused destination survive.
                    .TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        'TrackID
                        .TrackID = source.TrackCounter.TrackID
                        'TrackType
                        .TrackType = source.TrackCounter.TrackType
                        'TotalCounterList
                        '値をそのまま移行する
                        i = 0
                        ' Each list is rebuilt entry by entry in source order. An empty source
                        ' list gives an empty destination list.
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        'CopyCounterList
                        '値をそのまま移行する
                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        'PrintCounterList
                        '値をそのまま移行する
                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        'ScanFaxCounterList
                        '値をそのまま移行する
                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'TotalSizeCounterList
                        '値をそのまま移行する
                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies SizeCode
                            ' and Count.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                'EditFlag  
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '2013/05/31 追加 start
                'IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear
                '2013/05/31 追加 end
            End With

            ' Returns the same object that was passed in as dest, or the newly allocated one.
            Return dest
        End Function
        ''' <summary> 
        ''' TrackSettingの変換を行う 
        ''' </summary>
        '''<param name="source"></param> 
        '''<param name="dest"></param> 
        ''' <remarks></remarks> 
        ''' <history> 
        '''    2013/08/07  新規作成 
        ''' </history> 
        Public Shared Function ConvertTrackSetting(source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, oAppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller's variable that held Nothing receives the new object.
            ' ConvertItem passes a literal Nothing, so only the return value matters there.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' These top-level values are copied one to one with no conversion.
            With dest
                'TrackID
                .TrackID = source.TrackID
                'TrackType
                .TrackType = source.TrackType
                'TrackName
                .TrackName = source.TrackName
                'TrackInfo
                .TrackInfo = source.TrackInfo
                'EnableTrackPassword
                .EnableTrackPassword = source.EnableTrackPassword
                'PassWord
                .TrackPassword = source.TrackPassword
                'AccountStop
                .AccountStop = source.AccountStop

                'TotalPrint
                With .TotalPrint
                    ' The nested limit objects are filled field by field rather than assigned, so
                    ' each one must exist on both the source and the destination.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    ' Black-and-white and color print limits carry three fields each, while
                    ' TotalPrint carries only Limit and IsLimitOn.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    ' Only IsSend is carried over for ColorSend.
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    'IsLimitOn
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    'Limit
                    .Limit = source.BoxNumberLimit.Limit
                    'LimitOn
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    'LimitValue
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    'EnableBox
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    'EnableScanToUsb
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'EnableAddressManualInput
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    'EnableWebBrowser
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    'EnableAuthDevice
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    'IsEnableMobilePrint
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    'IsEnableUsbRead
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' Narrowing happens only when IsMonochrome is True and the option is False.
                    ' Example: EnableCopy2 "All" becomes "BlackOnly", while any other value is
                    ' copied unchanged. Because AndAlso short-circuits, oAppOption is read only
                    ' when IsMonochrome is True.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        'EnableCopy2
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Only the exact value "All" is rewritten; every other value passes
                            ' through as it is.
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        'EnablePrint2
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        'EnablePrintSend2
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        'EnableCopy2
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        'EnablePrint2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        'EnablePrintSend2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    'EnableScan2
                    .EnableScan2 = source.FunctionLimit.EnableScan2


                    'EnableFaxSend2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            ' The same reference is also handed back through the ByRef dest parameter.
            Return dest
        End Function
        ''' <summary> 
        ''' TrackCounterの値をVer5.3をVer5.2へ変換する 
        ''' </summary>
        '''<param name="source"></param> 
        '''<param name="dest"></param> 
        ''' <remarks></remarks> 
        ''' <history> 
        '''    2013/08/07  新規作成 
        ''' </history> 
        Public Shared Function ConvertTypeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            ' Allocates only when the caller supplies Nothing, which is how ConvertItem calls it,
            ' so every list entry gets its own new object.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                ' CounterType and Count are copied without mapping, so V53 counter types are kept
                ' as they are in V521.
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary> 
        ''' TrackCounterの値をVer5.3をVer5.2へ変換する 
        ''' </summary>
        '''<param name="source"></param> 
        '''<param name="dest"></param> 
        ''' <remarks></remarks> 
        ''' <history> 
        '''    2013/08/07  新規作成 
        ''' </history> 
        Public Shared Function ConvertSizeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                ' Follows the same allocate-if-Nothing rule as ConvertTypeCounter.
                dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                ' SizeCode is copied without any mapping between the two models.
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
