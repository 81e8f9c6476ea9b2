' Converts user-auth track records from the v3.0 data model into the v5.0 model. CreateCollection
' builds a fresh v5 collection with one converted element per source element. MoveCollection
' instead writes source records over the Appended or Modified entries already in a v5 collection,
' starting at a given index. Both go through ConvertItem, which fills a track record using
' ConvertTrackSetting for the settings and ConvertTypeCounter or ConvertSizeCounter for each
' counter list. The helpers reuse a supplied destination object or create one when given Nothing,
' and all methods are shared and keep no state.
Option Strict On
Option Explicit On

Imports System

Imports v3_0_0_0 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports v5_0_0_0 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports v4_0_0_0 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V30toV50.UserAuth
''' <summary>
''' CTrack
''' </summary>
''' <remarks></remarks>
Public Class CTrack

#Region "Public Method"
    ''' <summary>
    ''' コレクションオブジェクト生成
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3_0_0_0.Device.UserAuth.CTrackInfoCollection) As v5_0_0_0.Device.UserAuth.CTrackInfoCollection
        Dim returnList As New v5_0_0_0.Device.UserAuth.CTrackInfoCollection
        For Each elem As v3_0_0_0.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new v5 object, so the result
            ' shares no element objects with any existing list. A Nothing source element yields
            ' Nothing, which is passed to Add as is.
            Dim returnElem As v5_0_0_0.Device.UserAuth.CTrackInfo = ConvertItem(elem, Nothing)
            returnList.Add(returnElem)
        Next
        Return returnList
    End Function

    ''' <summary>
    ''' コレクションオブジェクトの移送
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v3_0_0_0.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v5_0_0_0.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' Holds the indices into destList of the Appended or Modified records found from
        ' intStartIndex onward. It stays Nothing when none are found, and the intListCnt check
        ' below guards that case.
        Dim intPosList() As Integer = Nothing
        Dim intListCnt As Integer = 0
        Dim intDestCnt As Integer = 0

        ' destList is ByRef, but only its items are changed here; the reference itself is never
        ' reassigned.
        With destList
            ' Only runs when at least one item lies from intStartIndex to the end of destList. For
            ' example, with Count 5 and intStartIndex 5 nothing is copied and 0 is returned.
            If (intStartIndex < .Count) Then

                '上位バージョンリスト内の追加・変更レコードインデックス位置を確保
                For ii As Integer = intStartIndex To .Count - 1
                    Select Case .Item(ii).EditFlag
                        Case v5_0_0_0.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             v5_0_0_0.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per match and keeps the earlier indices.
                            ' For example, destList flags Registered, Appended, Registered,
                            ' Modified with intStartIndex 1 give intPosList {1, 3} and intListCnt
                            ' 2.
                            ReDim Preserve intPosList(intListCnt)
                            intPosList(intListCnt) = ii
                            intListCnt += 1
                    End Select
                Next

                If (intListCnt > 0) Then
                    '追加・変更レコード情報をコピー
                    For Each elem As v3_0_0_0.Device.UserAuth.CTrackInfo In sourceList
                        ' Source records with any other edit flag are skipped and use up no
                        ' destination slot. With source flags Appended, another flag, then
                        ' Modified, and the slots {1, 3} above, the first fills index 1, the
                        ' second is skipped and the third fills index 3, so 2 is returned.
                        Select Case elem.EditFlag
                            Case v3_0_0_0.Device.Common.CEnumDefine.EEditFlag.Registered _
                                 , v3_0_0_0.Device.Common.CEnumDefine.EEditFlag.Appended _
                                 , v3_0_0_0.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Qualifying source items fill the recorded destination slots in
                                ' order, so the first one goes to the first Add/Update position.
                                ' Once every slot is filled, the remaining items are left out.
                                If intDestCnt >= intListCnt Then Exit For
                                ' The destination record is updated in place, so the return value
                                ' is not needed. Its settings are replaced, while an existing
                                ' TrackCounter stays when the source has none.
                                ConvertItem(elem, .Item(intPosList(intDestCnt)))
                                intDestCnt += 1

                        End Select
                    Next
                End If
            End If
        End With

        ' This is the number of destination records overwritten. It is never more than the number
        ' of recorded slots, and it is 0 when nothing qualified.
        Return intDestCnt
    End Function

    ''' <summary>
    ''' オブジェクトの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3_0_0_0.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v5_0_0_0.Device.UserAuth.CTrackInfo) As v5_0_0_0.Device.UserAuth.CTrackInfo

        ' A Nothing source returns Nothing without creating or touching dest.
        If (source Is Nothing) Then Return Nothing

        ' When dest is supplied, fields are written onto that object, so callers such as
        ' MoveCollection see the changes through their own reference.
        If (dest Is Nothing) Then dest = New v5_0_0_0.Device.UserAuth.CTrackInfo()
        With dest
            ' Nothing is passed here, so the settings are always a new object. Any TrackSetting
            ' already on dest is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New v5_0_0_0.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim ii As Integer = 0
                    ' Each counter list is rebuilt from empty and filled in source order, so the
                    ' v5 lists have the same length and order as the v3 ones. The variable ii is
                    ' reused across the five loops.
                    .TotalCounterList = New v5_0_0_0.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ii), Nothing))
                    Next ii
                    .CopyCounterList = New v5_0_0_0.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ii), Nothing))
                    Next ii
                    .PrintCounterList = New v5_0_0_0.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ii), Nothing))
                    Next ii
                    .ScanFaxCounterList = New v5_0_0_0.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ii), Nothing))
                    Next ii
                    .TotalSizeCounterList = New v5_0_0_0.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For ii = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ii), Nothing))
                    Next ii
                End With

            End If

            ' The edit flag is mapped between the two enum versions by CCommon.GetEditFlag rather
            ' than copied directly.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' オブジェクトの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v3_0_0_0.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v5_0_0_0.Device.UserAuth.Parameter.CTrackSetting) As v5_0_0_0.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller passing a variable gets the new object back in it.
        ' ConvertItem passes Nothing and uses the return value instead.
        If (dest Is Nothing) Then dest = New v5_0_0_0.Device.UserAuth.Parameter.CTrackSetting()

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' The nested blocks write into sub-objects already on dest instead of assigning new
            ' ones. So TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit
            ' and both custom patterns must each be non-Nothing on dest.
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
                ' Copy, print-send and print permissions follow the two print flags. Color allowed
                ' gives "All" whatever the black-and-white flag is, black-and-white alone gives
                ' "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint False with
                ' BwPrint.IsPrint True yields "BlackOnly" for all three.
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf Not (source.ColorPrint.IsPrint) AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso Not (source.BwPrint.IsPrint) Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax send and scan are never set to "Off"; the color-send flag only chooses
                ' between "All" and "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' Custom patterns are not read from the source and are always disabled, overwriting
            ' any value on a reused dest.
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
    ''' オブジェクトの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v3_0_0_0.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v5_0_0_0.Device.UserAuth.Parameter.CTypeCounter) As v5_0_0_0.Device.UserAuth.Parameter.CTypeCounter

        ' Reuses a supplied counter or creates one, then copies the type and count unchanged.
        ' ConvertItem always passes Nothing, so each call there makes a new object.
        If (dest Is Nothing) Then dest = New v5_0_0_0.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 下位→上位のオブジェクト変換（CSizeCounter）
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v3_0_0_0.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v5_0_0_0.Device.UserAuth.Parameter.CSizeCounter) As v5_0_0_0.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same pattern as ConvertTypeCounter, copying the size code and count onto a
        ' reused or new object.
        If (dest Is Nothing) Then dest = New v5_0_0_0.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function


#End Region


End Class
End Namespace
