' Converts user-authentication track records from the V5211 data objects into the V401 data
' objects, either into a new collection or by overwriting chosen entries of an existing one.
' CreateCollection and MoveCollection both hand each record to ConvertItem. ConvertItem builds or
' fills a V401 track, rebuilds its setting through ConvertTrackSetting and its counter lists
' through ConvertTypeCounter and ConvertSizeCounter. Every method is Shared and keeps no state of
' its own, writing only into the destination objects it is given or creates. The setting
' conversion derives the V401 print and send permissions from the V5211 function-limit strings
' instead of copying them field for field.
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV401.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DataObjectJalnevo = DRADEVIO.bt.psa.v4.DataObjectV401
Imports CNS = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports CParamV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports CParamJalnevo = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace v5211toV401.UserAuth
''' <summary>
''' Holds only Shared functions, so callers use it without creating an instance.
''' </summary>
Public Class CTrack

#Region " Create Collection "
    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' コレクションを1件づつ変換します.
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DataObjectJalnevo.Device.UserAuth.CTrackInfoCollection
        ' コレクション変換
        Dim destCollection As New DataObjectJalnevo.Device.UserAuth.CTrackInfoCollection
        ' Source order is kept: element n of the result comes from element n of the source. A
        ' Nothing element makes ConvertItem return Nothing, and that Nothing is added as it is.
        For Each ElementSource As CTrackInfo In sourceList
            destCollection.Add(ConvertItem(ElementSource, Nothing))
        Next

        Return destCollection
    End Function
#End Region

#Region " Move Collection "
    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' コレクションを移送します.
    ''' </summary>
    ''' <param name="sourceList">移送元</param>
    ''' <param name="destList">移送先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>処理した件数</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                          ByRef destList As DataObjectJalnevo.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim intSort As Integer
        Dim intWork As Integer
        ' Stays Nothing until the first receiving slot is found; it is read only when intWork is
        ' above zero.
        Dim intIndexes() As Integer = Nothing

        intWork = 0
        Dim intCount As Integer = 0

        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                'インデックス退避
                For intSort = intStartIndex To .Count - 1
                    ' Only destination entries flagged Appended or Modified become slots to
                    ' receive data, and their positions are saved in ascending order. Example:
                    ' start index 0 and destination flags Registered, Appended, Modified give the
                    ' slots 1 and 2.
                    Select Case .Item(intSort).EditFlag
                        Case DataObjectJalnevo.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectJalnevo.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one element per slot while keeping the positions
                            ' already saved.
                            ReDim Preserve intIndexes(intWork)
                            intIndexes(intWork) = intSort
                            intWork += 1
                        Case Else
                    End Select
                Next

                ' With no slot found the source is never read and 0 is returned.
                If intWork > 0 Then
                    'ソースから対象インデックスへコピー
                    For Each ElementSource As CTrackInfo In sourceList
                        ' Source entries flagged Appended, Registered or Modified are taken in
                        ' source order; any other flag is skipped and uses up no slot.
                        Select Case ElementSource.EditFlag
                            Case CNS.EEditFlag.Appended, CNS.EEditFlag.Registered, CNS.EEditFlag.Modified
                                ' Stops once every slot is filled, so extra source entries are
                                ' dropped. With the slots 1 and 2 above and three eligible source
                                ' entries, the first two are written to 1 and 2 and 2 is returned.
                                If intCount >= intWork Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' the change is visible through destList; its EditFlag is
                                ' overwritten from the source flag.
                                ConvertItem(ElementSource, .Item(intIndexes(intCount)))
                                intCount += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' Equals the number of slots filled, so it never exceeds intWork.
        Return intCount
    End Function
#End Region

#Region " Convert Item "
    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' パラメータを移送します.
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectJalnevo.Device.UserAuth.CTrackInfo) As DataObjectJalnevo.Device.UserAuth.CTrackInfo
        Dim intIndex As Integer

        ' A Nothing source yields Nothing, which CreateCollection then adds unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectJalnevo.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed, so a new setting object always replaces any setting already on
            ' dest and none of its old values are kept.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' Without a source counter, the TrackCounter of dest is left as it was; with one, a
            ' fresh counter with new lists replaces it, so no entries of an earlier counter
            ' survive.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectJalnevo.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndex = 0
                    .TotalCounterList = New DataObjectJalnevo.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is copied element by element in source order, and an empty source
                    ' list gives an empty list. The source lists are read without a Nothing check,
                    ' so they must exist.
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DataObjectJalnevo.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DataObjectJalnevo.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectJalnevo.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectJalnevo.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next
                End With
            End If
            ' GetEditFlag comes from the imported CCommon module and maps the V5211 flag onto the
            ' V401 flag type.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' パラメータを移送する.
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011.08.02 Create
    ''' </history>
    ''' -------------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As CParamV5211.CTrackSetting, ByRef dest As CParamJalnevo.CTrackSetting) As CParamJalnevo.CTrackSetting
        Dim functionLimit As CParamV5211.CFunctionLimit

        ' dest is ByRef, so the caller's variable receives the object created here.
        If dest Is Nothing Then
            dest = New CParamJalnevo.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' ColorSend, BoxNumberLimit, ColorPrint and BwPrint on dest are used without being
            ' created here, so they must already exist on the object. The final IsSend comes from
            ' the FunctionLimit check below, which overwrites this copy.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'ColorPrint判定
            functionLimit = source.FunctionLimit
            ' "All" for either copy or print grants both color and black-and-white; failing that,
            ' "BlackOnly" for either grants black-and-white only; anything else grants neither.
            ' Example: copy "BlackOnly" with print "All" takes the first branch and sets both to
            ' True. The comparison is case-sensitive, and a Nothing value matches neither string.
            If "All".Equals(functionLimit.EnableCopy2) _
               OrElse "All".Equals(functionLimit.EnablePrint2) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(functionLimit.EnableCopy2) _
                   OrElse "BlackOnly".Equals(functionLimit.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If

            'ColorSend判定
            If "All".Equals(functionLimit.EnableFaxSend2) _
               OrElse "All".Equals(functionLimit.EnableScan2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
        End With

        Return dest
    End Function
#End Region

#Region " Convert Type Counter "
    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' タイプ別カウンタ(実績)を移送する.
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011.08.02 Create
    ''' </history>
    ''' -------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As CParamV5211.CTypeCounter, ByRef dest As CParamJalnevo.CTypeCounter) As CParamJalnevo.CTypeCounter

        ' Unlike ConvertItem there is no Nothing check on source, so a Nothing source raises a
        ' NullReferenceException when CounterType is read.
        If dest Is Nothing Then
            dest = New CParamJalnevo.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region " Convert Size Counter "
    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' サイズ別カウンタ(実績)を移送する.
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011.08.02 Create
    ''' </history>
    ''' -------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As CParamV5211.CSizeCounter, ByRef dest As CParamJalnevo.CSizeCounter) As CParamJalnevo.CSizeCounter

        ' As with type counters, a Nothing source raises a NullReferenceException here, and dest
        ' is ByRef so the caller's variable receives any object created.
        If dest Is Nothing Then
            dest = New CParamJalnevo.CSizeCounter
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
