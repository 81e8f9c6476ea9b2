' Converts user-authentication track records from the V34 device data model into the V60 model.
' CreateCollection builds a new V60 list by passing each source record through ConvertItem.
' MoveCollection instead writes converted records into entries of an existing V60 list that are
' flagged as appended or modified. ConvertItem copies one record, passing its settings to
' ConvertTrackSetting and its counter lists to ConvertTypeCounter and ConvertSizeCounter. Each
' converter takes an existing target or Nothing, creates the target when given Nothing, and
' returns the filled object.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V34toV60.Common

Namespace V34toV60.UserAuth
''' <summary>
''' ユーザー認証:トラック情報のデータ変換.
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' トラック情報認証情報一覧データを作成.
    ''' </summary>
    ''' <param name="sourceList">ソースデータリスト</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V34.UserAuth.CTrackInfoCollection) As V60.UserAuth.CTrackInfoCollection

        Dim destList As New V60.UserAuth.CTrackInfoCollection

        For Each hData As V34.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem create a new V60 record. A Nothing source item
            ' converts to Nothing, and that is what gets passed to Add, so the result has one
            ' entry per source entry, in source order.
            destList.Add(ConvertItem(hData, Nothing))
        Next ' hData

        Return destList

    End Function

    ''' <summary>
    ''' コレクション変換.
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション.</param>
    ''' <param name="destList">変換後コレクション.</param>
    ''' <param name="intStartIndex">処理開始インデックス.</param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V34.UserAuth.CTrackInfoCollection, ByRef destList As V60.UserAuth.CTrackInfoCollection,
                                          ByVal intStartIndex As Integer) As Integer
        Dim ii As Integer
        ' Holds the indices of destination entries waiting to be overwritten, grown by one slot
        ' per match with ReDim Preserve. intCount is its length, and intCountSource is how many
        ' slots have been filled so far.
        Dim intIndexWk() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intCountSource As Integer = 0
        Dim hSourceItem As V34.UserAuth.CTrackInfo

        With destList
            ' Entries before intStartIndex are never examined, and when the start index is
            ' past the last entry nothing is converted and 0 is returned.
            If intStartIndex < .Count Then
                ' 編集対象のin/adでデータを検索し,編集対象のインデックスを記録.
                For ii = intStartIndex To .Count - 1
                    ' Only Appended and Modified destination entries receive data; entries with
                    ' any other edit flag keep their current contents.
                    Select Case .Item(ii).EditFlag
                        Case V60.Common.CEnumDefine.EEditFlag.Appended, V60.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intIndexWk(intCount)
                            intIndexWk(intCount) = ii
                            intCount += 1
                    End Select
                Next ' ii
                ' 編集対象データを変換.
                If intCount > 0 Then
                    ' Pairing is by position: the n-th qualifying source item goes into the n-th
                    ' recorded destination index. For example, with intStartIndex 2 and
                    ' destination flags Appended, another flag, Modified at 2 to 4, the recorded
                    ' indices are {2, 4}. Source flags Registered, another flag, Modified,
                    ' Appended then fill dest(2) from the first item and dest(4) from the third,
                    ' and the result is 2.
                    For Each hSourceItem In sourceList
                        ' Stops once every recorded slot is filled, so any further qualifying
                        ' source items are ignored.
                        If intCountSource >= intCount Then Exit For
                        Select Case hSourceItem.EditFlag
                            ' Source items with any other flag are skipped and do not use up a
                            ' slot.
                            Case V34.Common.CEnumDefine.EEditFlag.Registered, V34.Common.CEnumDefine.EEditFlag.Appended, V34.Common.CEnumDefine.EEditFlag.Modified
                                ' The existing destination object is overwritten in place; the
                                ' list itself is not restructured.
                                ConvertItem(hSourceItem, .Item(intIndexWk(intCountSource)))
                                intCountSource += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' The result is below intCount when the source runs out of qualifying items, and the
        ' recorded entries left over keep their old contents.
        Return intCountSource

    End Function

    ''' <summary>
    ''' 項目値変換を行う.
    ''' </summary>
    ''' <param name="source">変換元設定情報クラス</param>
    ''' <param name="dest">変換後設定情報クラス. <c>Nothing</c>の場合は新規に作成する.</param>
    ''' <returns>変換後設定情報クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V34.UserAuth.CTrackInfo, ByVal dest As V60.UserAuth.CTrackInfo) As V60.UserAuth.CTrackInfo

        ' A missing source yields Nothing even when dest was supplied, and dest is then left
        ' untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New V60.UserAuth.CTrackInfo
        End If

        Dim ii As Integer

        With dest
            ' Nothing is passed here, so a new settings object always replaces whatever
            ' TrackSetting dest already held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest's TrackCounter is not assigned. A reused dest
            ' therefore keeps its previous counter.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New V60.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    ii = 0
                    ' Each counter list is rebuilt from scratch with one converted entry per
                    ' source entry, in the same order. All five source lists must therefore be
                    ' set.
                    .TotalCounterList = New V60.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ii), Nothing))
                    Next
                    .CopyCounterList = New V60.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ii), Nothing))
                    Next
                    .PrintCounterList = New V60.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ii), Nothing))
                    Next
                    .ScanFaxCounterList = New V60.UserAuth.Parameter.CTypeCounterCollection()
                    For ii = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ii), Nothing))
                    Next
                    .TotalSizeCounterList = New V60.UserAuth.Parameter.CSizeCounterCollection()
                    For ii = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ii), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated through CCommon.GetEditFlag rather than copied, because
            ' V34 and V60 each define their own EEditFlag enumeration.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function


    ''' <summary>
    ''' トラック設定情報を変換.
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As V34.UserAuth.Parameter.CTrackSetting, ByRef dest As V60.UserAuth.Parameter.CTrackSetting) As V60.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a setting created here is also written back to the caller's variable.
        If dest Is Nothing Then
            dest = New V60.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            ' source and its TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit members
            ' are read without checks. dest's matching sub-objects are assigned into directly, so
            ' all of them must exist.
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
            ' The two V34 print switches are combined into one V60 level applied to copy,
            ' print-send and print alike. Colour on gives "All" whatever the black-and-white
            ' switch says. Colour off with black-and-white on gives "BlackOnly", and both off
            ' gives "Off".
            With .FunctionLimit
                'コピー
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"                'カラー,白黒ON
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"          'カラーOFF 白黒ON
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"                'カラーON  白黒OFF
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                'FAX・Scan
                If source.ColorSend.IsSend Then
                    ' Colour sending on allows "All" for fax and scan. Otherwise they are set to
                    ' "BlackOnly", so this path never yields "Off".
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
            ' Custom copy and scan patterns are always disabled, whatever the source contains.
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
    ''' カウンター情報を変換.
    ''' </summary>
    ''' <param name="source">変換元カウンタ情報</param>
    ''' <param name="dest">変換後カウンタ情報</param>
    ''' <returns>変換後カウンタ情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V34.UserAuth.Parameter.CTypeCounter, ByRef dest As V60.UserAuth.Parameter.CTypeCounter) As V60.UserAuth.Parameter.CTypeCounter

        ' A counter created here is written back through the ByRef dest. Only the type and count
        ' are copied, and source must not be Nothing.
        If dest Is Nothing Then
            dest = New V60.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' サイズ別カウンタを変換.
    ''' </summary>
    ''' <param name="source">変換元サイズ別カウンタ</param>
    ''' <param name="dest">変換後サイズ別カウンタ</param>
    ''' <returns>変換後サイズ別カウンタ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V34.UserAuth.Parameter.CSizeCounter, ByRef dest As V60.UserAuth.Parameter.CSizeCounter) As V60.UserAuth.Parameter.CSizeCounter

        ' Works like ConvertTypeCounter but keys the count by size code instead of counter type.
        If dest Is Nothing Then
            dest = New V60.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
