' Converts user tracking records, each holding settings plus usage counters, from the v5211 data
' objects into the v3.0 data objects. CreateCollection builds a new target collection by passing
' each source item through ConvertItem. MoveCollection instead overwrites existing target items in
' place, pairing edited target slots with qualifying source items in order. ConvertItem hands the
' settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, and maps the edit flag through the common helper. All methods are Shared and
' keep no state between calls.
Namespace v5211toV30.UserAuth
''' <summary>
'''     CTrack - ユーザー数上限、回数上限ユーザー情報変換クラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class CTrack

#Region " public conversion method "

    ''' <summary>
    '''     CreateCollection - ユーザー情報コレクション変換
    ''' </summary>
    ''' <param name="sourceList">変換前ユーザー情報コレクション</param>
    ''' <returns>変換後ユーザー情報コレクション</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) _
    As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        Dim returnList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim srcTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo

        For Each srcTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a fresh target object, so the
            ' result keeps the source's order and count; a Nothing source item yields Nothing, and
            ' that Nothing is handed to Add.
            returnList.Add(ConvertItem(srcTrackInfo, Nothing))

        Next

        Return returnList

    End Function

    ''' <summary>
    '''     MoveCollection - ユーザー情報コレクション移送(変換後コレクションに設定)
    ''' </summary>
    ''' <param name="sourceList">変換前ユーザー情報コレクション</param>
    ''' <param name="destList">変換後ユーザー情報コレクション</param>
    ''' <returns>return list index</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim intLoop As Integer
        Dim intEditCount As Integer = 0
        Dim intReturnIndex As Integer = 0
        ' Holds the destList indexes of items flagged Appended or Modified, at or after
        ' intStartIndex; intEditCount is both its length and the next free slot.
        Dim intEditWithAuthList As Integer() = Nothing

        Dim srcTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo

        ' 変換前 / 変換後 ユーザー情報を取得する

        With destList

            ' 処理前に、更新対象ユーザー情報の indexを取得
            If intStartIndex <= .Count - 1 Then

                ' Example: intStartIndex 2, destList with 5 items where items 2 and 4 are Appended
                ' or Modified, gives intEditWithAuthList {2, 4} and intEditCount 2.
                For intLoop = intStartIndex To .Count - 1

                    ' Items with any other edit flag are not collected and so are never
                    ' overwritten.
                    Select Case .Item(intLoop).EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per hit, keeping earlier indexes.
                            ReDim Preserve intEditWithAuthList(intEditCount)
                            intEditWithAuthList(intEditCount) = intLoop
                            intEditCount = intEditCount + 1

                    End Select

                Next

                ' 有効ユーザー情報が存在する場合、変換後コレクションにユーザー情報を設定する
                If intEditCount <= 0 Then

                Else

                    ' Source items whose flag is not Registered, Appended or Deleted neither fill
                    ' nor use up a slot.
                    For Each srcTrackInfo In sourceList

                        ' EditFlag = 0, 1, 3 do convert only
                        Select Case srcTrackInfo.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Each qualifying source item fills the next collected slot. Once
                                ' the slots are used up, the remaining NoOperation, NewData or
                                ' DeleteData source items are skipped.
                                If intReturnIndex >= intEditCount Then Exit For
                                ' Because dest is an existing item, ConvertItem rewrites that
                                ' object's fields in place; the reference stored in destList stays
                                ' the same.
                                ConvertItem(srcTrackInfo, .Item(intEditWithAuthList(intReturnIndex)))
                                intReturnIndex = intReturnIndex + 1
                        End Select

                    Next

                End If

            End If

        End With

        ' Number of slots filled, and 0 when intStartIndex is past the end or no target item is
        ' edited. Example: slots {2, 4} and three qualifying source items fill 2 and 4, then stop
        ' and return 2.
        Return intReturnIndex

    End Function

    ''' <summary>
    '''     ConvertItem - ユーザー情報変換
    ''' </summary>
    ''' <param name="source">変換前ユーザー情報</param>
    ''' <param name="dest">変換後ユーザ情報</param>
    ''' <returns>変換後ユーザー情報</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem( _
    ByVal source As v4.DataObjectV5211.Device.UserAuth.CTrackInfo, _
    ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) _
    As v3.DataObjectV30.Device.UserAuth.CTrackInfo

        Dim intLoop As Integer

        ' A Nothing source yields Nothing without creating a dest.
        If source Is Nothing = True Then
            Return Nothing
        End If

        ' A supplied dest is mutated and returned, which MoveCollection relies on to update the
        ' collection's own objects.
        If dest Is Nothing = True Then
            dest = New v3.DataObjectV30.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' TrackSetting is rebuilt as a new object on every call, replacing whatever a reused
            ' dest held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counters, dest.TrackCounter is left as it was, so a reused
            ' dest keeps its previous counters.
            If source.TrackCounter Is Nothing = False Then

                ' Replacing the whole counter object starts every list empty, so converting into a
                ' reused dest cannot duplicate entries.
                .TrackCounter = New v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intLoop = 0

                    ' convert Total type counter list
                    .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each entry is converted into a new object in source order; an empty source
                    ' list gives an empty target list. The four lists below follow the same
                    ' pattern.
                    For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intLoop), Nothing))
                    Next

                    ' convert Copy type counter list
                    .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intLoop), Nothing))
                    Next

                    ' convert Printer counter list
                    .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intLoop), Nothing))
                    Next

                    ' convert Fax Scaner counter list
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intLoop), Nothing))
                    Next

                    ' convert Total size counter list
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intLoop), Nothing))
                    Next

                End With
            End If

            ' The v5211 edit flag is translated into the v3.0 enumeration by the shared helper,
            ' not cast directly.
            .EditFlag = v4.DataConvertv5211.UnityToUnity.v5211toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' dest is ByRef, so a created object is written back to a caller's variable; ConvertItem
    ''' passes the literal Nothing and uses only the return value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing = True Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            ' Scalar setting fields, including the password, are copied unchanged.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' The dest's ColorSend and BoxNumberLimit sub-objects are written into, not created.
            ' IsSend set here is replaced later by the value derived from FunctionLimit.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With source.FunctionLimit
                ' The print flags come from the copy and print strings: "All" on either enables
                ' colour and B/W, otherwise "BlackOnly" on either enables B/W only, otherwise both
                ' are off. Example: copy "BlackOnly" with print "All" takes the first branch,
                ' because "All" is tested first. Comparisons are case-sensitive, and Nothing
                ' matches no branch.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour send is on only when fax send or scan is "All"; any other value,
                ' including "BlackOnly" or Nothing, turns it off.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With


        End With


        Return dest

    End Function
        
        ''' <summary>
        '''     Function Name  : ConvertTypeCounter
        '''     Function Outline  : Change Type Counter from v5211 to v3.0
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Create data object instance if not exists
            If dest Is Nothing = True Then
                ' The new object is written back through the ByRef parameter as well as returned.
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' Set parameters
            With dest
                ' Counter type and count are copied without any mapping.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        '''     Function Name  : ConvertSizeCounter
        '''     Function Outline  : Change Size Counter from v5211 to v3.0
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Create data object instance if not exists
            If dest Is Nothing = True Then
                ' The new object is written back through the ByRef parameter as well as returned.
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            End If

            ' Set parameters
            With dest
                ' Size code and count are copied without any mapping.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region


End Class
End Namespace
