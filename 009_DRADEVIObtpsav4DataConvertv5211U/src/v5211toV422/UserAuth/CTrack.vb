' Converts track records in the user-auth data from the DataObjectV5211 model into the
' DataObjectV422 model. CreateCollection builds a new destination list, passing each source item
' through ConvertItem. MoveCollection instead writes source items into destination items that
' already exist, choosing them by edit flag from a start index. ConvertItem rebuilds the track
' setting through ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter
' and ConvertSizeCounter. It then maps the edit flag. Every method is shared and keeps no state
' between calls; a helper with a ByRef dest hands an object it creates back to the caller's
' variable as well.
Imports Microsoft.VisualBasic
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2

Namespace v5211toV422.UserAuth
''' <summary>
''' Contains only shared conversion functions, so callers never need an instance.
''' </summary>
Public Class CTrack
#Region " 参照先：CTrackInfoCollection "

    '-----------------------------------------------------------------
    ' Method       : CreateCollection
    ' Class        : 
    ' Overload     : Single
    ' Argument     : ByVal sourceList As CTrackInfoCollection : 移動元オブジェクトリスト
    ' Return       : CTrackInfoCollection : リスト
    ' Content      : リスト作成
    ' Note         : 
    '-----------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DataObjectV422.Device.UserAuth.CTrackInfoCollection
        ' Each call creates a new list, so no existing destination data is touched, and the items
        ' keep the source order one to one.
        Dim destList As New DataObjectV422.Device.UserAuth.CTrackInfoCollection()
        For Each SourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a fresh CTrackInfo. A Nothing
            ' entry in sourceList gets Nothing back from ConvertItem, and that Nothing is passed
            ' to Add as it is.
            destList.Add(ConvertItem(SourceItem, Nothing))
        Next
        Return destList
    End Function

    '-----------------------------------------------------------------
    ' Method       : MoveCollection
    ' Class        : 
    ' Overload     : Single
    ' Argument     : ByVal sourceList As CTrackInfoCollection  : 移動元オブジェクトリスト
    '              : ByRef destList As CTrackInfoCollection    : 移動先オブジェクトリスト
    '              : ByVal intStartIndex As Integer            : コピー先オブジェクト開始Index
    ' Return       : Integer : コピーを行った数
    ' Content      : Listの値コピー
    ' Note         : 1.Listの容量を超えてコピーすることはない
    '              : 2.コピー先の[開始index, Listの終わり]の領域で編集フラグがNoneの
    '                  オブジェクトに対してコピーを行う
    ' Histroy      : 2012.09.25 [MUIS複合権限情報クローズデバイス稼動]
    '-----------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim i As Integer

        'コピーを行うオブジェクトのIndex格納用配列
        Dim copyTargetArrayIndex() As Integer = Nothing
        'コピーを行うオブジェクト数
        Dim intTargetCount As Integer = 0

        '現在のコピー先オブジェクトのIndex格納用変数
        Dim currentTargetIndex As Integer = 0
        'Listをループ中のコピー元オブジェクト格納用変数
        Dim currentSourceObject As DataObjectV5211.Device.UserAuth.CTrackInfo

        'コピー先オブジェクトをループし、コピーを行う領域を予め求める
        With destList
            ' Slots are only searched when intStartIndex is at most Count - 1. For example, with
            ' Count 5, a start index of 5 or more finds no slots and the method returns 0.
            If intStartIndex <= .Count - 1 Then
                ' Collects, in ascending order, the indices of destination items flagged Appended
                ' or Modified; destination items with any other flag are never overwritten.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The index array grows by one element per slot found, so after the
                            ' loop its length equals intTargetCount.
                            ReDim Preserve copyTargetArrayIndex(intTargetCount)
                            copyTargetArrayIndex(intTargetCount) = i
                            intTargetCount += 1
                        Case Else
                    End Select
                Next

                ' When no slot was found, the source list is not enumerated at all and 0 is
                ' returned.
                If intTargetCount > 0 Then
                    'コピー領域が存在する場合
                    For Each currentSourceObject In sourceList
                        ' Only source items flagged Registered, Appended or Modified are copied; a
                        ' source item with any other flag is skipped and uses up no slot.
                        Select Case currentSourceObject.EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every slot is filled, so extra source items are
                                ' dropped. Example: slots at indices 1, 3 and 4, with source flags
                                ' Registered, other, Modified, Appended, Appended, fill slots 1, 3
                                ' and 4, and the last Appended item exits here, returning 3.
                                If currentTargetIndex >= intTargetCount Then
                                    Exit For
                                End If
                                ' ConvertItem overwrites the destination item in place; its return
                                ' value is ignored because that object is already in the list.
                                ConvertItem(currentSourceObject, .Item(copyTargetArrayIndex(currentTargetIndex)))
                                currentTargetIndex += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' Number of destination items overwritten, never more than the slot count or the number of
        ' qualifying source items.
        Return currentTargetIndex

    End Function

#End Region

#Region " 参照先：CTrackInfo "

    '-----------------------------------------------------------------
    ' Method       : ConvertItem
    ' Class        : 
    ' Overload     : 
    ' Argument     : ByVal source As CTrackInfo  : 移動元オブジェクト
    '              : ByVal dest As CTrackInfo    : 移動先オブジェクト
    ' Return       : CTrackInfo : 結果
    ' Content      : 移動
    ' Note         : 
    '-----------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV422.Device.UserAuth.CTrackInfo) As DataObjectV422.Device.UserAuth.CTrackInfo
        Dim i As Integer

        ' A Nothing source returns Nothing and leaves any dest that was passed in unchanged.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' Passing Nothing builds a new setting object every time, which replaces the one dest
            ' held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' If the source has no track counter, dest keeps its current TrackCounter; otherwise
            ' that counter is replaced by a new object.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV422.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each counter list is a new collection filled in source order, so entries
                    ' from an earlier conversion into the same dest do not remain.
                    .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        ' The = Nothing initializer is required: a Dim in a VB loop body without
                        ' one keeps the previous iteration's value, so the ByRef call would refill
                        ' and re-add the same object instead of creating a new one.
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), target4))
                    Next
                    .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), target4))
                    Next
                    .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), target4))
                    Next
                    .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), target4))
                    Next
                    .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        ' Same rule as the type counters: target5 starts as Nothing on each pass
                        ' so ConvertSizeCounter creates a separate object.
                        Dim target5 As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter = Nothing
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), target5))
                    Next
                End With
            End If
            ' The V5211 edit flag is translated into the V422 enum by the shared CCommon helper.
            .EditFlag = DataConvertv5211.UnityToUnity.v5211toV422.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#End Region

#Region " 参照先：CTrackSetting "

    '-----------------------------------------------------------------
    ' Method       : ConvertTrackSetting
    ' Class        : 
    ' Overload     : 
    ' Argument     : ByVal source As CTrackSetting  : 移動元オブジェクト
    '              : ByVal dest As CTrackSetting    : 移動先オブジェクト
    ' Return       : CTrackSetting : 結果
    ' Content      : 移動
    ' Note         : 
    '-----------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) _
                                               As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting

        ' A new setting is created when dest is Nothing, and because dest is ByRef it also reaches
        ' the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            ' Identity, name, password and account-stop fields are copied value for value.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            With .ColorSend
                ' This copied value is provisional, because the FunctionLimit rules below always
                ' assign ColorSend.IsSend again.
                .IsSend = source.ColorSend.IsSend
            End With
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With source.FunctionLimit
                ' Print permission comes from the copy and print limits. If either is "All",
                ' colour and BwPrint are both allowed. Otherwise, if either is "BlackOnly", only
                ' BwPrint is allowed. Any other value, including Nothing, disables both. Example:
                ' EnableCopy2 "BlackOnly" with EnablePrint2 "All" takes this first branch, giving
                ' True and True. String.Equals compares ordinally and case-sensitively.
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

                ' Colour sending is on only when the fax-send or scan limit is exactly "All"; any
                ' other value turns it off.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With

        Return dest
    End Function

#End Region

#Region " 参照先：CTypeCounter "

    ''' <summary>
    ''' Copies counter type and count into dest, creating dest when Nothing and returning it both
    ''' through ByRef and as the result; a Nothing source throws here.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter()
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

#Region " 参照先：CSizeCounter "

    ''' <summary>
    ''' Copies size code and count the same way, creating dest when Nothing; a Nothing source throws
    ''' here.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter()
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region


End Class
End Namespace
