' Converts user-authentication track records from the v3.DataObjectV31 object model to the
' v4.DataObjectV62 one. CreateCollection builds a fresh list by converting every source item.
' MoveCollection instead writes flagged source items onto destination entries that are already
' marked as edited. Both go through ConvertItem, which fills one track and hands its setting to
' ConvertTrackSetting and its counter lists to ConvertTypeCounter and ConvertSizeCounter. All
' methods are Shared and keep no state between calls; the item converters fill the destination
' they are given or create one when passed Nothing.
Namespace V31toV62.UserAuth
''' <summary>
''' Track 情報変換クラス
''' </summary>
Public Class CTrack
#Region "Methods"
    ''' <summary>
    ''' コレクション作成処理（Normal)
    ''' </summary>
    ''' <param name="sourceList">元データコレクション</param>
    ''' <returns>変換先コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection

        ' The result holds one entry per source entry, in source order. An empty source gives an
        ' empty list, and a Nothing entry becomes a Nothing entry because ConvertItem returns
        ' Nothing for it.
        Dim list As New v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection

        ' 要素数分ループ
        For Each source As v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem build a new CTrackInfo for each entry.
            list.Add(CTrack.ConvertItem(source, Nothing))
        Next

        Return list
    End Function
    ''' <summary>
    ''' コレクション移送処理
    ''' </summary>
    ''' <param name="sourceList">元データコレクション</param>
    ''' <param name="destList">先データコレクション</param>
    ''' <param name="intStartIndex">移送開始INDEX</param>
    ''' <returns>移送件数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection _
                                        , ByRef destList As v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        ) As Integer

        Dim i As Integer

        ' intIndexs stays Nothing until the first edited destination entry is found; it is only
        ' read when cnt is above zero.
        Dim intIndexs As Integer() = Nothing
        Dim intSourceCount As Integer
        Dim cnt As Integer

        ' メンバー変数初期化
        intSourceCount = 0

        With destList
            ' 編集菜のみ対象にする
            cnt = 0
            ' The scan runs only when intStartIndex is below Count. With 5 entries and start
            ' 2, entries 2 to 4 are scanned. With start 5 or more nothing is scanned and 0 is
            ' returned.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    If .Item(i).EditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended Or _
                        .Item(i).EditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' The array grows by one slot per match and keeps earlier slots, so after
                        ' the scan intIndexs(0 .. cnt-1) holds destination positions in ascending
                        ' order.
                        ReDim Preserve intIndexs(cnt)
                        intIndexs(cnt) = i
                        cnt = cnt + 1
                    End If
                Next

                ' Example: dest has 5 entries, start 1, and entries 1 and 3 are Modified, so
                ' intIndexs = {1, 3} and cnt = 2. Source flags None, Modified, Deleted, Appended
                ' then write Modified to dest(1) and Deleted to dest(3). Appended finds
                ' intSourceCount 2 >= 2 and exits, and 2 is returned.
                If cnt > 0 Then
                    ' 変更前コレクションをループ
                    For Each info As v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                        ' EditFlag判定(add)
                        Select Case info.EditFlag
                            ' Flagged source entries pair up with recorded destination positions
                            ' by order: the nth added, modified or deleted source entry updates
                            ' the entry at intIndexs(n). Flagged entries beyond cnt are not
                            ' written.
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' 変換関数呼出し
                                If intSourceCount >= cnt Then Exit For
                                ' ConvertItem overwrites the existing destination object in place,
                                ' so its return value is not needed. A source entry flagged
                                ' Deleted still consumes a destination slot.
                                CTrack.ConvertItem(info, .Item(intIndexs(intSourceCount)))

                                ' インデックス加算
                                intSourceCount = intSourceCount + 1
                            Case Else
                                ' No Operation'
                        End Select
                    Next
                End If
            End If
        End With

        ' The count is the number of source entries written, at most cnt. It is 0 when no
        ' destination entry from intStartIndex on was Appended or Modified, or when no source
        ' entry was flagged.
        Return intSourceCount
    End Function

#End Region

#Region "Methods - 個別オブジェクト"
    ''' <summary>
    ''' 個別オブジェクト型変換処理
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertItem( _
                            ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo _
                            , ByVal dest As v4.DataObjectV62.Device.UserAuth.CTrackInfo) As v4.DataObjectV62.Device.UserAuth.CTrackInfo

        ' 変換元データなしの場合はNothingを返す
        If source Is Nothing Then
            ' A Nothing source yields Nothing even when dest was supplied, and dest is left
            ' untouched.
            Return Nothing
        End If

        ' 再構築先データなしの場合は作成する
        If dest Is Nothing Then
            dest = New v4.DataObjectV62.Device.UserAuth.CTrackInfo
        End If

        ' TrackSetting is always replaced with a newly built object, since Nothing is passed to
        ' ConvertTrackSetting. TrackCounter is replaced only when the source has one, so otherwise
        ' a reused dest keeps its old counter.
        With dest
            ' ローカル変数初期化
            Dim intIndex As Integer

            ' 小要素処理
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            ' TrackCounter
            If Not source.TrackCounter Is Nothing Then
                ' When TrackCounter is set, its five lists are read without checks, so each must
                ' be present on the source.
                .TrackCounter = New v4.DataObjectV62.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    ' 小要素処理
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' コレクション(TypeCounter)
                    intIndex = 0
                    ' Each list is created anew rather than cleared, so counters from a reused
                    ' dest never mix with converted ones; each converted entry keeps its source
                    ' position.
                    .TotalCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    ' コレクション(TypeCounter)
                    .CopyCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    ' コレクション(TypeCounter)
                    .PrintCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    ' コレクション(TypeCounter)
                    .ScanFaxCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    ' コレクション(SizeCounter)
                    .TotalSizeCounterList = New v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If

            ' 自身の属性
            .EditFlag = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.GetEditFlag(source.EditFlag)
            ' EditFlag is translated through CCommon.GetEditFlag rather than assigned, because the
            ' source and destination EEditFlag enums are different types.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' Returns the supplied dest object when one was given, otherwise the newly created one.
        Return dest
    End Function

    ''' <summary>
    ''' 個別オブジェクト型変換処理
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertTrackSetting( _
                            ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting _
                            , ByRef dest As v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting

        ' 再構築先データなしの場合は作成する
        If dest Is Nothing Then
            ' dest is ByRef, so a new object created here also reaches the caller's variable.
            ' source is read without a Nothing check, as are its TotalPrint, BwPrint, ColorPrint,
            ' ColorSend and BoxNumberLimit members.
            dest = New v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' Nested settings are copied field by field into the sub-objects dest already holds;
            ' none is created here.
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
                '2010.06.30 DataObject側がV5となったため
                '   Print
                '   Copy
                '   PrintSend
                '   FaxSend
                '   Scan
                '   Weight
                'が、全てAll,BlackOnly,Offの形式になった。この為、変換後形式へ変換
                'Trackの場合、ColorPrint,BwPrint,ColorSend,の組み合わせで制限される
                '①ColorPrint=On:BwPrint=ON 　→ Color=Print,Copy (Send,Scanはフラグが残る）
                '②ColorPrint=On:BwPrint=OFF →　Color=Copy (Send,Scanはフラグが残る）
                '③ColorPrint=OFF:BwPrint=ON →　Color=Print, BlackOnly=Copy (Send,Scanはフラグが残る）
                '④ColorPrint=OFF:BwPrint=OFF →　Printのみ、Send,Scanのみ制限
                If source.ColorPrint.IsPrint = True Then
                    ' ColorPrint.IsPrint decides first. When it is True, the three print-side
                    ' flags become All whatever BwPrint is. When it is False, BwPrint True gives
                    ' BlackOnly and BwPrint False gives Off. For example, ColorPrint False with
                    ' BwPrint True sets EnableCopy2, EnablePrintSend2 and EnablePrint2 to
                    ' BlackOnly.
                    If source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else               '②のケース
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    End If
                Else
                    If source.BwPrint.IsPrint = True Then     '③のケース
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    Else                  '④のケース
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                End If
                ' IsSend is Boolean, so exactly one branch runs. True allows fax send and scan as
                ' All, and False limits both to BlackOnly, never Off.
                Select Case source.ColorSend.IsSend
                    Case True
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Case False
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                End Select
            End With
            ' Custom patterns are not read from the source and are always switched off.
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
    ''' 個別オブジェクト型変換処理
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertTypeCounter( _
                            ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter _
                            , ByRef dest As v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        ' 再構築先データなしの場合は作成する
        If dest Is Nothing Then
            ' As with the other converters, a ByRef Nothing dest is replaced by a new object; only
            ' CounterType and Count are copied.
            dest = New v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 個別オブジェクト型変換処理
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertSizeCounter( _
                            ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter _
                            , ByRef dest As v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
        ' 再構築先データなしの場合は作成する
        If dest Is Nothing Then
            ' Only SizeCode and Count are copied, and source must not be Nothing since it is read
            ' directly.
            dest = New v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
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
