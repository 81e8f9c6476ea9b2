' Converts v3.0 user-authentication records into their v5.2.11 counterparts, either into a fresh
' collection or by overwriting selected items of an existing one. CreateCollection and
' MoveCollection both hand items to ConvertItem. ConvertItem builds the nested user setting with
' ConvertAuthUserSetting and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. The CAppOption given at the top is carried down unchanged to
' ConvertAuthUserSetting, where it decides how boolean function permissions become string values.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3

Namespace V30tov5211.UserAuth
Public Class CUser
    ''' <summary>
    ''' CollectionIIメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection


        ' Each source entry gets a brand-new destination item, because ConvertItem is handed
        ' Nothing as dest, and source order is kept one to one. A Nothing entry makes ConvertItem
        ' return Nothing, and that is what gets added.
        Dim dest As New bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection

        For Each source As DataObjectV30.Device.UserAuth.CUserInfo In sourceList
            dest.Add(ConvertItem(source, Nothing, oAppOption))
        Next

        Return dest

    End Function
    ''' <summary>
    ''' CollectionIIメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        Dim i As Integer
        Dim n As Integer
        ' intEditIndex collects the destList positions that may be overwritten and grows one slot
        ' at a time with ReDim Preserve. If none qualify it stays Nothing and the source loop is
        ' never entered.
        Dim intEditIndex() As Integer = Nothing

        Dim intEditCount As Integer
        intEditCount = 0

        Dim index As Integer = 0

        With destList
            ' When intStartIndex is at or past the end of destList, nothing is scanned or changed
            ' and 0 is returned.
            If intStartIndex < .Count Then
                'データ項目数分インデックス番号を採番する
                For I = intStartIndex To .Count - 1
                    ' Only destination items flagged Modified or Registered become targets.
                    ' Example: Count 5, intStartIndex 1, with flags at positions 1 to 4 of
                    ' Modified, other, Registered, Modified, gives intEditIndex {1, 3, 4} and
                    ' intEditCount 3.
                    Select Case .Item(I).EditFlag
                        Case bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve intEditIndex(intEditCount)
                            intEditIndex(intEditCount) = I
                            intEditCount = intEditCount + 1
                        Case Else

                    End Select
                Next
                '編集対象が存在する場合
                If intEditCount > 0 Then
                    ' Qualifying source entries (eEdit, eNone, eNew) fill the collected slots one
                    ' by one in source order. Once the slots are used up, the remaining
                    ' qualifying sources are skipped.
                    For Each source As DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                        ' Continuing the example, source flags Appended, other, Modified,
                        ' Registered, Modified fill slots 1, 3 and 4 in turn. The second source is
                        ' passed over, and the fifth exits because index has reached 3.
                        Select Case source.EditFlag
                            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                                'ポインタを設定する
                                'DestがEditObjectの場合は処理を行わない。
                                If index >= intEditCount Then Exit For
                                n = intEditIndex(index)
                                ' The existing destination object is passed in, so its properties
                                ' are overwritten in place and the collection slot itself is not
                                ' replaced.
                                ConvertItem(source, .Item(n), oAppOption)
                                index = index + 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End If
        End With

        ' index counts the destination items actually overwritten, which is never more than
        ' intEditCount; it is 3 in the example above.
        Return index
    End Function

    ''' <summary>
    ''' ConvertItemメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo

        ' A Nothing source yields Nothing and leaves any supplied dest untouched. Otherwise the
        ' supplied object is filled and returned, or a new one is created when dest is Nothing.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo

        With dest
            'CUserInfo
            If Not source.AuthUserSetting Is Nothing Then
                ' Passing Nothing as dest means a new setting object replaces any AuthUserSetting
                ' already on a reused dest. A source without one leaves the dest's value as it
                ' was.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If
            If Not source.AuthCounter Is Nothing Then
                ' The counter block is replaced wholesale and its lists are rebuilt rather than
                ' merged. Once AuthCounter is present, all five source lists must be non-Nothing,
                ' because their Count is read directly.
                .AuthCounter = New bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    'CTypeCounterCollection

                    Dim i As Integer : i = 0
                    .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Counters are copied in index order into new objects, so an empty source list
                    ' gives an empty but non-Nothing destination list.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1

                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))

                    Next
                    .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1

                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))

                    Next
                    .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1

                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))

                    Next
                    .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1

                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))

                    Next

                    'CSizeCounterCollection
                    .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Only the total list has a size breakdown, and it goes through
                    ' ConvertSizeCounter.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1

                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))

                    Next

                End With

            End If

            'EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' This flag is copied whether or not AuthCounter was present.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ConvertItem(UserInfo.AuthUserSetting)
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                        ByVal oAppOption As CAppOption) As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
        ' Source, its FunctionLimit and its ColorSend must be non-Nothing, since they are read
        ' without checks. Because dest is ByRef, a caller passing a Nothing variable receives the
        ' created object in it.
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

        With dest
            'CAuthUserSetting
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName

            'SynchronizedTrack
            If String.IsNullOrEmpty(.TrackName) Then
                ' SynchronizedTrack is derived rather than copied. An empty or Nothing TrackName
                ' gives "Off", and any other name, such as "Sales", gives "On".
                .SynchronizedTrack = "Off"
            Else
                .SynchronizedTrack = "On"
            End If

            'CFunctionLimit
            With .FunctionLimit
                ' The values are written into the FunctionLimit object that dest already holds, so
                ' that object must exist on a new setting. IsEnablePrintSend is copied but gets no
                ' string counterpart below.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                'EnablePrint2"
                If source.FunctionLimit.IsEnablePrint = True Then
                    ' An enabled flag becomes "All" or "BlackOnly" depending on
                    ' BulkFunctionConvertTrueIsColor, and a disabled flag becomes "Off" without
                    ' consulting the option. Example: IsEnablePrint True with the option False
                    ' gives "BlackOnly". oAppOption must be non-Nothing whenever any of the four
                    ' flags is True.
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                'EnableScan2"
                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                'EnableCopy2"
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If


                'EnableFaxSend2"
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With

            With .ColorSend
                ' Only IsSend is taken from the source, and it is written into the ColorSend
                ' object that dest already holds.
                .IsSend = source.ColorSend.IsSend
            End With

        End With


        Return dest
    End Function

    ''' <summary>
    ''' TypeCounterメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        ' A new counter is created when dest is Nothing, and being ByRef the caller's variable
        ' receives it too. ConvertItem always passes Nothing, so each counter it gets is a
        ' separate object.
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' SizeCounter
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        ' This works like ConvertTypeCounter, copying SizeCode and Count.
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function

End Class
End Namespace
